' Loads records from the shared repository into domain objects and delivers messages, alerts, chat
' text and logoff notices to the remote clients held in AppState.ConnectedClients, keyed by
' employee ID. Each loader builds its query as fixed SQL text followed by a caller-supplied filter
' string, and some loaders take a lock on AppState.Repository around the query. The employee
' loaders look up departments and statuses in AppState caches, so those caches must be filled
' before employees are loaded. The current caller is found through the "SessionObject" slot of the
' remoting call context, which GetCurrentSession reads and the alert and chat paths depend on.
Imports System.Runtime.Remoting.Messaging
Imports RemotingObjects

Partial Module RemotingHelper
    ''' <summary>
    ''' Only runs when AutoSetStatus is on. An EmployeeID of zero means the employee of the current
    ''' session. Only an employee whose status is the configured "in" status is changed; any other
    ''' status is left alone.
    ''' </summary>
    Public Sub SetSignOutStatus(Optional ByVal EmployeeID As Integer = 0, Optional ByVal LogoutMessage As Boolean = False)

        If Not AppSettings.AutoSetStatus Then Return
        Dim oEmployee As Employee2
        If EmployeeID = 0 Then
            oEmployee = LoadEmployee(GetCurrentSession().EmployeeID)
        Else
            oEmployee = LoadEmployee(EmployeeID)
        End If

        If oEmployee.StatusID = AppSettings.EmployeeStatusInID Then
            Try
                Dim oOutStatus As EmployeeStatus
                oOutStatus = AppState.EmployeeStatuses.ItemByID(AppSettings.EmployeeStatusOutID)

                If Not oOutStatus Is Nothing Then
                    ' Moves the employee to the configured "out" status, with the sign-out comment
                    ' and an empty fourth argument, passing LogoutMessage through.
                    ChangeEmployeeStatus(oEmployee, oOutStatus, AppSettings.SignOutComment, "", LogoutMessage)
                Else
                    ' When the "out" status is not in the cache, the employee's own status,
                    ' message and comment are passed back with LogoutMessage forced to False.
                    ChangeEmployeeStatus(oEmployee, oEmployee.Status, oEmployee.StatusMessage, oEmployee.StatusComment, False)
                End If
            Catch eException As System.Exception
                ' A failed status change is only written to the console, so sign-out carries on.
                Console.WriteLine(eException.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the caller's client entry first, then filters on both IDs; EmployeeID 7 and
    ''' StatusID 3 give " WHERE EmployeeID = 7 AND EmployeeStatusID = 3".
    ''' </summary>
    Public Function LoadAlerts(ByVal EmployeeID As Integer, ByVal StatusID As Integer) As AlertCollection
        UpdateSessionCache()
        Return LoadAlertList(String.Format(" WHERE EmployeeID = {0} AND EmployeeStatusID = {1}", EmployeeID, StatusID))
    End Function

    ''' <summary>
    ''' Each alert's recipient is looked up under the ConnectedClients lock, but the remote
    ''' AlertRaised call is made after the lock is released. A recipient with no entry gets a
    ''' Nothing lookup from the hashtable and is skipped. A failing call is logged and the loop
    ''' moves on to the next alert.
    ''' </summary>
    Public Sub DispatchAlerts(ByVal oEmployee As Employee2, ByVal oStatus As EmployeeStatus)
        Dim oAlerts As AlertCollection
        Dim oAlert As Alert
        Dim oClient As ChatClient

        oAlerts = LoadAlerts(oEmployee.EmployeeID, oStatus.EmployeeStatusID)

        If oAlerts.Count > 0 Then
            For Each oAlert In oAlerts
                SyncLock AppState.ConnectedClients
                    oClient = AppState.ConnectedClients(oAlert.RecipientID)
                End SyncLock
                Try
                    If Not oClient Is Nothing Then oClient.AlertRaised(oAlert)
                Catch eException As System.Exception
                    Console.WriteLine("Error: " & eException.Message)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only replaces an entry that already exists, re-storing the session's Client under the same
    ''' employee ID; it never adds a new entry. When there is no session it does nothing.
    ''' </summary>
    Public Sub UpdateSessionCache()

        'Get the current session object
        Dim oBaseEmployee As SessionContext

        oBaseEmployee = GetCurrentSession()
        If oBaseEmployee Is Nothing Then Return


        SyncLock AppState.ConnectedClients
            'is the user in the hash? If so remove them and try to add them back
            If AppState.ConnectedClients.ContainsKey(oBaseEmployee.EmployeeID) Then
                AppState.ConnectedClients.Remove(oBaseEmployee.EmployeeID)
                AppState.ConnectedClients.Add(oBaseEmployee.EmployeeID, oBaseEmployee.Client)
            End If
        End SyncLock

    End Sub

    ''' <summary>
    ''' Replaces every attachment's content with a single zero byte, changing the message in place.
    ''' The attachment entries stay, but their payload is gone.
    ''' </summary>
    Public Sub StripAttachmentData(ByVal oMessage As Message2)
        Dim oAttachment As Attachment2
        For Each oAttachment In oMessage.Attachments
            Dim aBuffer(0) As Byte
            aBuffer(0) = 0
            oAttachment.Content = aBuffer
        Next
    End Sub

    Public Sub RouteMessage(ByVal oMessage As Message2)

        Dim oClient As ChatClient
        ' A recipient with no entry yields Nothing, and the message is then not delivered here.
        oClient = AppState.ConnectedClients(oMessage.RecipientID)

        Try
            If Not oClient Is Nothing Then oClient.MessageArrived(oMessage)

        Catch eException As System.Exception
            Console.WriteLine(eException.Message)
        End Try

    End Sub

    Public Sub RoutePhoneMessage(ByVal oPhoneMessage As PhoneMessage2)

        Dim oClient As ChatClient
        oClient = AppState.ConnectedClients(oPhoneMessage.RecipientID)

        Try
            If Not oClient Is Nothing Then oClient.PhoneMessageArrived(oPhoneMessage)

        Catch eException As System.Exception
            Console.WriteLine(eException.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sends to one connected recipient on behalf of the session's employee. With no session, a
    ''' message box is shown and nothing is sent. A message to oneself is dropped, and any exception
    ''' from the remote call is ignored.
    ''' </summary>
    Public Sub SendChatMessage(ByVal RecipientID As Integer, ByVal Items As ArrayList, ByVal MessageText As String)
        Dim oClient As ChatClient

        'get the base employee
        Dim oSession As SessionContext
        oSession = GetCurrentSession()
        If oSession Is Nothing Then
            MsgBox("could not find session objec " & RecipientID.ToString, vbCritical, "")
            Exit Sub
        End If

        Dim oSender As Employee2
        Dim oRecipient As Employee2

        oSender = AppState.Employees.ItemByID(oSession.EmployeeID)

        oRecipient = AppState.Employees.ItemByID(RecipientID)

        If oSender.EmployeeID = oRecipient.EmployeeID Then
            Exit Sub
        End If

        oClient = AppState.ConnectedClients(RecipientID)

        Try
            If Not oClient Is Nothing Then
                oClient.ChatMessage(oSender.EmployeeID, oSender.FullName, Items, MessageText)
            End If

        Catch eException As System.Exception
        End Try

    End Sub

    ''' <summary>
    ''' Loads all statuses and active employees once, then fills each alert's Approver and Status by
    ''' ID from those lists. The filter is raw SQL appended after the view name, so an empty filter
    ''' returns every alert row.
    ''' </summary>
    Public Function LoadAlertList(Optional ByVal FilterBy As String = "") As AlertCollection

        Dim oAlerts As New AlertCollection
        Dim oAlert As Alert

        Dim oStatus As EmployeeStatusList = LoadEmployeeStatuses("")
        Dim oApproval As EmployeeCollection = LoadActiveEmployees("")

        Dim dsAlerts As DataSet = AppState.Repository.LoadRecords(" SELECT * FROM EmployeeAlertNullable " & FilterBy)
        For Each drAlert As DataRow In dsAlerts.Tables(0).Rows
            oAlert = New Alert(drAlert)
            With oAlert
                .Approver = oApproval.ItemByID(.ApproverID)
                .Status = oStatus.ItemByID(.StatusID)
            End With

            oAlerts.Add(oAlert)

        Next

        Return oAlerts
    End Function

    ''' <summary>
    ''' Reads EmployeeAlertCriteria rows into Department objects; FilterBy is appended as raw SQL.
    ''' </summary>
    Public Function LoadDepartments(Optional ByVal FilterBy As String = "") As DepartmentCollection
        Dim oDepartments As New DepartmentCollection
        Dim oDepartment As Department

        Dim dsDepartments As DataSet = AppState.Repository.LoadRecords(" SELECT * FROM EmployeeAlertCriteria " & FilterBy)
        For Each drDepartment As DataRow In dsDepartments.Tables(0).Rows
            oDepartment = New Department(drDepartment)
            oDepartments.Add(oDepartment)
        Next

        Return oDepartments
    End Function


    Public Function LoadEmployee(ByVal EmployeeID As Integer) As Employee2
        ' The decoded text is joined with the ID to form the filter. ItemByID then selects the
        ' matching employee from the loaded list.
        Return LoadEmployeeList(TextDecoder.DecodeText("", 1793916473) & CStr(EmployeeID)).ItemByID(EmployeeID)
    End Function


    ''' <summary>
    ''' Department and Status come from the AppState caches rather than from further queries.
    ''' IsOnline is reset to False, and IsActive is not set here.
    ''' </summary>
    Public Function LoadEmployeeList(Optional ByVal FilterBy As String = "") As EmployeeCollection
        LoadEmployeeList = New EmployeeCollection

        Dim dsApprovals As DataSet = AppState.Repository.LoadRecords(" SELECT * FROM EmployeeBasicInformationNullable " & FilterBy)
        For Each oRow As DataRow In dsApprovals.Tables(0).Rows
            Dim oEmployee As New Employee2(oRow)

            oEmployee.Department = AppState.Departments.ItemByID(oEmployee.DepartmentID)
            oEmployee.Status = AppState.EmployeeStatuses.ItemByID(oEmployee.StatusID)
            oEmployee.IsOnline = False

            LoadEmployeeList.Add(oEmployee)

        Next

    End Function

    ''' <summary>
    ''' Same as LoadEmployeeList, but it reads the EmployeeBasicInformation view and marks every
    ''' employee as active.
    ''' </summary>
    Public Function LoadActiveEmployees(Optional ByVal FilterBy As String = "") As EmployeeCollection
        LoadActiveEmployees = New EmployeeCollection

        Dim dsApprovals As DataSet = AppState.Repository.LoadRecords(" SELECT * FROM EmployeeBasicInformation " & FilterBy)
        For Each oRow As DataRow In dsApprovals.Tables(0).Rows
            Dim oEmployee As New Employee2(oRow)

            oEmployee.Department = AppState.Departments.ItemByID(oEmployee.DepartmentID)
            oEmployee.Status = AppState.EmployeeStatuses.ItemByID(oEmployee.StatusID)
            oEmployee.IsActive = True
            oEmployee.IsOnline = False

            LoadActiveEmployees.Add(oEmployee)

        Next

        Return LoadActiveEmployees

    End Function

    ''' <summary>
    ''' The message query runs under the repository lock. Each message then gets one extra
    ''' attachment query, e.g. " WHERE FileAttachmentNullable.MessageID = 42" for message 42, and
    ''' LoadAttachments takes the lock again for that query.
    ''' </summary>
    Public Function LoadMessages(Optional ByVal FilterBy As String = "") As MessageCollection
        LoadMessages = New MessageCollection
        Dim oMessage As Message2

        Dim dsMessages As DataSet
        SyncLock AppState.Repository
            dsMessages = AppState.Repository.LoadRecords(" SELECT * FROM MessageNullable " & FilterBy)
        End SyncLock

        For Each oRow As DataRow In dsMessages.Tables(0).Rows
            oMessage = New Message2(oRow)
            With oMessage
                .Attachments = LoadAttachments(" WHERE FileAttachmentNullable.MessageID = " & .MessageID)
            End With
            LoadMessages.Add(oMessage)
        Next
    End Function

    Public Function LoadPhoneMessages(Optional ByVal FilterBy As String = "") As PhoneMessageCollection
        LoadPhoneMessages = New PhoneMessageCollection
        Dim oPhone As PhoneMessage2

        Dim dsPhoneMessages As DataSet
        SyncLock AppState.Repository
            dsPhoneMessages = AppState.Repository.LoadRecords(" SELECT * FROM Phone " & FilterBy)
        End SyncLock

        For Each oRow As DataRow In dsPhoneMessages.Tables(0).Rows
            oPhone = New PhoneMessage2(oRow)
            LoadPhoneMessages.Add(oPhone)
        Next

    End Function

    ''' <summary>
    ''' FilterBy is required and is joined to the SQL text with no separator, so it must begin with
    ''' a space.
    ''' </summary>
    Public Function LoadAttachments(ByVal FilterBy As String) As AttachmentCollection
        Dim oAttachments As AttachmentCollection = New AttachmentCollection()
        Dim oFileAttachment As Attachment2

        Dim strSQL As String = " SELECT * FROM FileAttachmentNullable"
        Dim dsAttachments As DataSet
        SyncLock AppState.Repository
            dsAttachments = AppState.Repository.LoadRecords(strSQL & FilterBy)
        End SyncLock

        For Each drFileAttachment As DataRow In dsAttachments.Tables(0).Rows
            oFileAttachment = New Attachment2(drFileAttachment)
            oAttachments.Add(oFileAttachment)
        Next

        LoadAttachments = oAttachments

    End Function

    ''' <summary>
    ''' Each EmployeeSecurityObjectAssignment row becomes a Reminder; the query runs under the
    ''' repository lock.
    ''' </summary>
    Public Function LoadReminders(Optional ByVal FilterBy As String = "") As ReminderList
        LoadReminders = New ReminderList

        Dim dsReminders As DataSet
        SyncLock AppState.Repository
            dsReminders = AppState.Repository.LoadRecords(" SELECT * FROM EmployeeSecurityObjectAssignment " & FilterBy)
        End SyncLock
        For Each drReminder As DataRow In dsReminders.Tables(0).Rows
            LoadReminders.Add(New Reminder(drReminder))
        Next
    End Function

    ''' <summary>
    ''' Each SecurityObject row becomes an EmployeeStatus; the query runs under the repository lock.
    ''' </summary>
    Public Function LoadEmployeeStatuses(Optional ByVal FilterBy As String = "") As EmployeeStatusList

        Dim oEmployeeStatus As EmployeeStatus

        Dim oResult As New EmployeeStatusList

        Dim dsEmployeeStatus As DataSet
        SyncLock AppState.Repository
            dsEmployeeStatus = AppState.Repository.LoadRecords(" SELECT * FROM SecurityObject " & FilterBy)
        End SyncLock

        For Each oRow As DataRow In dsEmployeeStatus.Tables(0).Rows
            oEmployeeStatus = New EmployeeStatus(oRow)
            oResult.Add(oEmployeeStatus)
        Next

        Return oResult
    End Function

    ''' <summary>
    ''' Parses the ID with invariant culture, so input such as "abc" or "99999999999" throws a parse
    ''' or overflow exception. Unless exactly one active employee matches, the function returns
    ''' Nothing. With AutoLogonEnabled, the password is not checked. A wrong password returns
    ''' Nothing. A correct password for an employee who is already logged in and may not hold
    ''' multiple sessions throws an ApplicationException.
    ''' </summary>
    Public Function FindEmployee(ByVal EmployeeID As String, ByVal Password As String) As Employee2
        Dim oApprover As EmployeeCollection
        Dim oEmployee As Employee2

        Dim iEmployeeID As Integer = Integer.Parse(EmployeeID, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture)
        oApprover = LoadActiveEmployees(String.Format(" WHERE EmployeeID = {0}", iEmployeeID.ToString(System.Globalization.CultureInfo.InvariantCulture)))
        If oApprover.Count = 1 Then
            oEmployee = oApprover.ItemAt(0)
            If Not AppSettings.AutoLogonEnabled Then
                If Not StaffHelpers.VerifyPassword(Password, oEmployee.Password) Then
                    oEmployee = Nothing
                ElseIf oEmployee.IsLoggedIn And Not oEmployee.AllowMultipleSessions Then
                    Throw New ApplicationException(TextDecoder.DecodeText("", 1037405350))
                End If
            End If
            Return oEmployee
        End If

    End Function

    Public Function GetCurrentSession() As SessionContext
        ' Returns Nothing when no session was stored in this call's context.
        Return CallContext.GetData("SessionObject")
    End Function

    ''' <summary>
    ''' Notifies the other clients first, then removes the employee's own entry; removing a missing
    ''' key from the hashtable has no effect.
    ''' </summary>
    Public Sub LogOffEmployee(ByVal EmployeeID As Integer)
        Dim oEmployee As Employee2 = LoadEmployee(EmployeeID)
        NotifyUserLoggedOff(oEmployee.EmployeeID)

        SyncLock AppState.ConnectedClients
            AppState.ConnectedClients.Remove(EmployeeID)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Tells every other connected client that EmployeeID has logged off, with the whole pass held
    ''' under the ConnectedClients lock. For example, with clients 1, 2 and 3 connected and employee
    ''' 2 logging off, clients 1 and 3 are called. If client 3's call throws, client 3 is then
    ''' removed.
    ''' </summary>
    Public Sub NotifyUserLoggedOff(ByVal EmployeeID As Integer)
        Dim oClient As ChatClient
        Dim oEntry As DictionaryEntry
        Dim aFailed As New ArrayList
        Dim iKey As Integer

        SyncLock AppState.ConnectedClients
            For Each oEntry In AppState.ConnectedClients
                iKey = CInt(oEntry.Key)
                ' The employee who is logging off is not notified.
                If iKey <> EmployeeID Then
                    oClient = oEntry.Value
                    Try
                        oClient.UserLoggedOff(EmployeeID)
                    Catch eException As System.Exception
                        aFailed.Add(CInt(oEntry.Key))
                    End Try
                End If
            Next
            ' a client that can no longer be reached is let go
            For Each iKey In aFailed
                ' Removal waits until the loop ends, because changing the hashtable during For
                ' Each would break its enumerator.
                AppState.ConnectedClients.Remove(iKey)
            Next
        End SyncLock
    End Sub

End Module

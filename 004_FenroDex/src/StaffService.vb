' Serves remote staff clients: per-call methods read the caller's employee from
' RemotingHelper.GetCurrentSession, and most loaders call RemotingHelper.UpdateSessionCache first.
' AppState.ConnectedClients is the shared state: a Hashtable of ChatClient callbacks keyed by
' employee ID. Logon fills it, and chat, typing, file offers, presence checks and change
' broadcasts read it. SaveObject and DeleteObject are the write path: they validate or guard,
' persist through AppState.Repository, then push Employee, Department and EmployeeStatus changes
' to every connected client. Message and phone-message reads and sends also go through SaveObject,
' so its validation applies to them.
Imports System.Collections
Imports RemotingObjects

Public Class StaffService

    Inherits MarshalByRefObject
    Implements ReportService


    ''' <summary>
    ''' Returning Nothing gives this remoted object an unlimited lease, so remoting never
    ''' disconnects it for idleness and client proxies stay usable however long they sit unused.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public Sub LogOff(ByVal UserName As String, Optional ByVal Silent As Boolean = False) Implements ReportService.logoff

        Dim Session As SessionContext

        ' The session is read first; its EmployeeID is the one LogOffEmployee receives. When
        ' Silent is True, only the sign-out status reset runs.
        Session = RemotingHelper.GetCurrentSession()
        RemotingHelper.SetSignOutStatus(0, False)

        If Not Silent Then
            RemotingHelper.LogOffEmployee(Session.EmployeeID)
        End If

    End Sub

    ''' <summary>
    ''' The criteria text always ends with the caller's EmployeeID. When TriggeredAlertsOnly is
    ''' True, two extra fragments come before the ID fragment.
    ''' </summary>
    Public Function GetAlerts(ByVal TriggeredAlertsOnly As Boolean) As AlertCollection Implements ReportService.GetAlerts

        Dim Criteria As String
        RemotingHelper.UpdateSessionCache()

        If TriggeredAlertsOnly Then

            Criteria = TextDecoder.DecodeText("", 320739809)
            Criteria &= TextDecoder.DecodeText("", 1473690344)

        End If

        Criteria = Criteria & TextDecoder.DecodeText("", 1971571571) & RemotingHelper.GetCurrentSession().EmployeeID
        Return RemotingHelper.LoadAlertList(Criteria)

    End Function

    ''' <summary>
    ''' Refreshes the session cache, then passes the caller's criteria through unchanged; the
    ''' default is an empty string. GetEmployees and GetEmployeeStatuses below follow the same
    ''' pattern.
    ''' </summary>
    Public Function GetDepartments(Optional ByVal Criteria As String = "") As DepartmentCollection Implements ReportService.GetDepartments
        RemotingHelper.UpdateSessionCache()
        Return RemotingHelper.LoadDepartments(Criteria)
    End Function

    Public Function GetEmployees(Optional ByVal Criteria As String = "") As EmployeeCollection Implements ReportService.GetEmployees
        RemotingHelper.UpdateSessionCache()
        Return RemotingHelper.LoadEmployeeList(Criteria)
    End Function

    Public Function GetEmployeeStatuses(Optional ByVal Criteria As String = "") As EmployeeStatusList Implements ReportService.GetEmployeeStatuses
        RemotingHelper.UpdateSessionCache()
        Return RemotingHelper.LoadEmployeeStatuses(Criteria)
    End Function

    Public Sub ChangeStatus(ByVal EmployeeStatus As EmployeeStatus, ByVal Comment As String, ByVal DueBack As String) Implements ReportService.ChangeStatus

        ' Always acts on the caller's own employee, loaded fresh by the session's EmployeeID,
        ' whatever client sent the call.
        RemotingHelper.ChangeEmployeeStatus(RemotingHelper.LoadEmployee(RemotingHelper.GetCurrentSession().EmployeeID), EmployeeStatus, Comment, DueBack, False)

    End Sub

    Public Sub SendChatMesage(ByVal ToEmployeeList As ArrayList, ByVal RespondToList As ArrayList, ByVal Message As String) Implements ReportService.SendChatMesage

        RemotingHelper.UpdateSessionCache()
        ' The setting is checked before any delivery, so when chat is off no recipient gets the
        ' message.
        If Not AppSettings.ChatEnabled Then
            Throw New ApplicationException("9836849f-b44c-41fd-a687-0dbc2122a33b")
        End If
        ' Each list entry is converted with CInt. A bad entry throws and stops the loop, but
        ' recipients earlier in the list have already been sent the message. Every recipient gets
        ' the same RespondToList.
        For Index As Integer = 0 To ToEmployeeList.Count - 1
            RemotingHelper.SendChatMessage(CInt(ToEmployeeList(Index)), RespondToList, Message)
        Next

    End Sub
    Public Sub SendFileOffer(ByVal Data As FileMetadata, ByVal EmployeeList As Hashtable) Implements ReportService.SendFileOffer

        RemotingHelper.UpdateSessionCache()
        ' As with chat, a disabled setting rejects the whole offer before any recipient is
        ' contacted.
        If Not AppSettings.TransfersEnabled Then
            Throw New ApplicationException(TextDecoder.DecodeText("", 382167199))
        End If
        For Each KeyValueObject As DictionaryEntry In EmployeeList
            ' Hashtable values are the recipient employee IDs, and keys go to FileOffered as its
            ' second argument. This conversion is outside the Try, so a non-integer value
            ' propagates unwrapped.
            Dim ToEmployeeID As Integer = KeyValueObject.Value
            Dim FromEmployee As Employee2 = RemotingHelper.LoadEmployee(RemotingHelper.GetCurrentSession().EmployeeID)
            Try
                Dim FileTransferObjects As Hashtable = AppState.ConnectedClients
                Dim ToEmployeeFileTransfer As ChatClient
                Dim FromEmployeeFileTransfer As ChatClient
                ' Only the two lookups are locked. The remote FileOffered call runs after the lock
                ' is released, so a slow client does not hold up Logon, which takes the same lock.
                SyncLock FileTransferObjects

                    FromEmployeeFileTransfer = AppState.ConnectedClients(RemotingHelper.GetCurrentSession().EmployeeID)
                    ToEmployeeFileTransfer = AppState.ConnectedClients(ToEmployeeID)
                End SyncLock
                ' A recipient with no connected client looks up as Nothing, and the call then
                ' fails into the general Catch. Either Catch rethrows, so one failed recipient
                ' ends the loop for the remaining ones.
                ToEmployeeFileTransfer.FileOffered(FromEmployee.FullName, KeyValueObject.Key, Data, FromEmployeeFileTransfer)
            Catch se As Net.Sockets.SocketException
                Throw New ApplicationException(String.Format("45d28b58-55f7-4d5c-b92d-c04f56bb47af", Data.FileName, RemotingHelper.LoadEmployee(ToEmployeeID).FullName), se)
            Catch ex As Exception
                Throw New ApplicationException(String.Format(TextDecoder.DecodeText("", 164075846), Data.FileName, RemotingHelper.LoadEmployee(ToEmployeeID).FullName, TextDecoder.DecodeText("", 2015717894), ex.Message), ex)
            End Try
        Next
    End Sub

    Public Function GetChatEnabledEmployees(ByVal ExcludeMyEmployeeID As Integer) As EmployeeCollection Implements ReportService.GetChatEnabledEmployees

        RemotingHelper.UpdateSessionCache()

        Dim ChatEmployees As New EmployeeCollection
        For Each Employee As Employee2 In AppState.Employees
            ' And does not short-circuit, so all four conditions are evaluated for every employee,
            ' including Status.IsAvailable for employees who are not connected.
            If Employee.CanChat And AppState.ConnectedClients.ContainsKey(Employee.EmployeeID) And Employee.EmployeeID <> ExcludeMyEmployeeID And Employee.Status.IsAvailable Then
                ChatEmployees.Add(Employee)
            End If
        Next
        Return ChatEmployees

    End Function

    Function IsActive() As Boolean Implements ReportService.IsActive
        ' Returns True whenever the call reaches this object, so a completed round trip tells the
        ' client the server is reachable.
        Return True
    End Function

    Public Sub TypingActivity(ByVal EmployeeList As ArrayList, ByVal IsTyping As Boolean) Implements ReportService.TypingActivity

        Dim EmployeeFileTransfer As ChatClient
        Dim EmployeeID As Integer
        Dim FromEmployeeID As Integer = RemotingHelper.GetCurrentSession().EmployeeID

        ' The Integer loop variable converts each ArrayList element. The sender ID is fixed from
        ' the session before the loop.
        For Each EmployeeID In EmployeeList
            Try
                EmployeeFileTransfer = AppState.ConnectedClients(EmployeeID)
                ' A missing key returns Nothing from the Hashtable and is skipped. A failing
                ' callback is swallowed, so the remaining recipients still get the typing notice.
                If Not EmployeeFileTransfer Is Nothing Then _
                EmployeeFileTransfer.TypingActivity(FromEmployeeID, IsTyping)
            Catch ex As Exception
                EmployeeFileTransfer = Nothing
            End Try
        Next

    End Sub
    Function DeleteObject(ByVal ClassObject As FenroDexObject) As Boolean Implements ReportService.deleteobject

        Dim success As Boolean
        Dim EmployeeStatus As EmployeeStatus
        Dim Employee As Employee2

        If TypeOf ClassObject Is EmployeeStatus Then

            EmployeeStatus = ClassObject
            ' The In and Out statuses are protected only when AppSettings.IsServer is set. On
            ' other installs they can be deleted like any other status.
            If AppSettings.IsServer Then
                If EmployeeStatus.EmployeeStatusID = AppSettings.EmployeeStatusInID Or _
                EmployeeStatus.EmployeeStatusID = AppSettings.EmployeeStatusOutID Then
                    Throw New Exception(TextDecoder.DecodeText("", 862034964))
                End If
            End If

        ElseIf TypeOf ClassObject Is Employee2 Then

            Employee = ClassObject
            ' An employee who currently has a registered client cannot be deleted. They must be
            ' gone from ConnectedClients first.
            If AppState.ConnectedClients.ContainsKey(Employee.EmployeeID) Then
                Throw New ApplicationException(TextDecoder.DecodeText("", 1168932329))
            End If
            Employee = Nothing

        End If

        ' Side effects depend only on Delete's result. Departments and statuses are broadcast with
        ' ByCascadingChanges True. Deleted messages also have their item files removed. Deleting
        ' an employee sends no notification.
        success = AppState.Repository.Delete(ClassObject)
        If success Then

            If TypeOf ClassObject Is Department Then
                NotifyDepartmentChanged(ClassObject, True)

            ElseIf TypeOf ClassObject Is EmployeeStatus Then
                NotifyEmployeeStatusChanged(ClassObject, True)

            ElseIf TypeOf ClassObject Is Message2 Then
                StaffHelpers.DeleteItemFiles(ClassObject)
            End If
        End If
        Return success

    End Function
    ''' <summary>
    ''' Overloads the criteria-based GetEmployees by parameter type. False returns every active
    ''' employee. True appends the caller's EmployeeID to a fixed fragment, which is the filter for
    ''' the "exclude me" case.
    ''' </summary>
    Public Function GetEmployees(ByVal ExcludeMe As Boolean) As EmployeeCollection Implements ReportService.getemployees

        Dim MyEmployeeID As Integer
        If Not ExcludeMe Then Return GetTinyEmployees()
        MyEmployeeID = RemotingHelper.GetCurrentSession().EmployeeID
        Return GetTinyEmployees(TextDecoder.DecodeText("", 1478507095) & MyEmployeeID)

    End Function

    Overloads Function SaveObject(ByVal ClassObject As FenroDexObject) As FenroDexObject Implements ReportService.saveobject

        Dim ErrorMessage As String = StaffHelpers.GetValidationErrors(ClassObject)
        Dim ReturnObject As FenroDexObject

        ' Whitespace-only validation text counts as no errors. Any other text aborts before the
        ' repository is touched.
        If Not ErrorMessage.Trim.Length = 0 Then
            Throw New ApplicationException(TextDecoder.DecodeText("", 963484862) _
            & ErrorMessage)
        End If
        ReturnObject = AppState.Repository.Save(ClassObject)
        ' Broadcasts use the object returned by Save, not the argument. Messages, phone messages
        ' and other types are saved without any broadcast.
        If TypeOf ReturnObject Is Employee2 _
        Then
            NotifyEmployeeChanged(ReturnObject)
        ElseIf TypeOf ReturnObject Is Department Then
            NotifyDepartmentChanged(ReturnObject, False)
        ElseIf TypeOf ReturnObject Is EmployeeStatus Then
            NotifyEmployeeStatusChanged(ReturnObject, False)
        End If
        Return ReturnObject

    End Function

    Sub NotifyEmployeeChanged(ByVal Employee As Employee2)

        Dim FileTransfer As ChatClient
        ' The loop walks a clone so concurrent changes to the live table cannot break the
        ' enumeration. Each client is still read from the live table, so one removed since the
        ' clone reads as Nothing and is skipped.
        For Each E As DictionaryEntry In CType(AppState.ConnectedClients.Clone, Hashtable)
            FileTransfer = AppState.ConnectedClients(E.Key)
            Try
                ' A failing client is only written to the console, so every other client is still
                ' notified.
                If Not FileTransfer Is Nothing Then FileTransfer.EmployeeChanged(Employee)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Same snapshot-and-skip pattern as NotifyEmployeeChanged. ByCascadingChanges is False when
    ''' called from SaveObject and True when called from DeleteObject.
    ''' </summary>
    Sub NotifyDepartmentChanged(ByVal Department As Department, ByVal ByCascadingChanges As Boolean)
        Dim FileTransfer As ChatClient
        For Each D As DictionaryEntry In CType(AppState.ConnectedClients.Clone, Hashtable)
            FileTransfer = AppState.ConnectedClients(D.Key)
            Try
                If Not FileTransfer Is Nothing Then FileTransfer.DepartmentChanged(Department, ByCascadingChanges)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Notifies the connected clients that an EmployeeStatus object was saved or deleted
    ''' </summary>
    ''' <param name="EmployeeStatus">Changed EmployeeStatus object</param>
    ''' <param name="ByCascadingChanges">True if employeestatus was deleted</param>
    ''' <remarks></remarks>
    Sub NotifyEmployeeStatusChanged(ByVal EmployeeStatus As EmployeeStatus, ByVal ByCascadingChanges As Boolean)
        Dim FileTransfer As ChatClient
        For Each T As DictionaryEntry In CType(AppState.ConnectedClients.Clone, Hashtable)
            FileTransfer = AppState.ConnectedClients(T.Key)
            Try
                If Not FileTransfer Is Nothing Then _
                FileTransfer.EmployeeStatusChanged(EmployeeStatus, ByCascadingChanges)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Next
    End Sub

    Function IsChatEnabled() As Boolean Implements ReportService.ischatenabled

        ' The setting is read at call time, not cached by this class. IsTransfersEnabled below
        ' does the same.
        Return AppSettings.ChatEnabled

    End Function
    Function IsTransfersEnabled() As Boolean Implements ReportService.istransfersenabled

        Return AppSettings.TransfersEnabled

    End Function

    Function GetLoggedOnEmployees() As ArrayList Implements ReportService.getloggedonemployees

        Dim Keys As New ArrayList
        ' The keys are the employee IDs Logon registered. Reading them from a clone gives a
        ' snapshot unaffected by logons during the loop.
        For Each LoggedOn As DictionaryEntry In CType(AppState.ConnectedClients.Clone, Hashtable)
            Keys.Add(LoggedOn.Key)
        Next
        Return Keys

    End Function
    Function GetMessages() As MessageCollection Implements ReportService.getmessages
        RemotingHelper.UpdateSessionCache()
        ' Same criteria shape as GetAlerts: a fixed fragment followed by the caller's EmployeeID.
        Return RemotingHelper.LoadMessages(TextDecoder.DecodeText("", 103439446) & RemotingHelper.GetCurrentSession().EmployeeID)
    End Function

    Sub SendMessage(ByVal Message As Message2) Implements ReportService.sendmessage
        ' Uses SaveObject, so validation failures reach the sender as ApplicationException, and no
        ' client broadcast follows.
        SaveObject(Message)
    End Sub

    ''' <summary>
    ''' Marks the message read and, if the sender asked for it, first saves a receipt message back
    ''' to the sender. The receipt swaps the sender and recipient. One ReadTime string is used for
    ''' both the receipt body and DateRead. Now.ToString uses the current culture's date format.
    ''' </summary>
    Function MessageRead(ByVal Message As Message2) As Message2 Implements ReportService.messageread

        Dim ToEmployee As Employee2, ReadMessage As Message2, ReadTime As String = Now.ToString

        If Message.ReadReceiptRequested Then

            ReadMessage = New Message2
            With ReadMessage
                .ToEmployeeID = Message.FromEmployeeID
                .Recipients.Add(Message.FromEmployeeID)
                .FromEmployeeID = Message.ToEmployeeID
                Try
                    ' If the reader's employee record cannot be found, the exception is swallowed
                    ' and SenderName is simply left unset.
                    ToEmployee = AppState.Employees.Item(Message.ToEmployeeID)
                    .SenderName = ToEmployee.FullName
                Catch e As Exception
                End Try
                .Subject = TextDecoder.DecodeText("", 472100809)
                .Body = String.Format(TextDecoder.DecodeText("", 1384347033), Message.Subject, ReadTime)
                ' Clearing the flag stops the receipt from producing another receipt when it is
                ' read.
                .ReadReceiptRequested = False
            End With

            ' The receipt is saved before the original. If it fails validation, the original's
            ' DateRead is never stored.
            SaveObject(ReadMessage)
        End If

        Message.DateRead = ReadTime
        SaveObject(Message)
        Return Message

    End Function
    Public Function GetReminders() As ReminderList Implements ReportService.GetReminders

        RemotingHelper.UpdateSessionCache()
        ' Reminders are selected with the same fragment-plus-EmployeeID pattern as messages and
        ' alerts.
        Return RemotingHelper.LoadReminders(TextDecoder.DecodeText("", 882970431) & RemotingHelper.GetCurrentSession().EmployeeID)

    End Function

    Function GetMaximumAttachmentSize() As Long Implements ReportService.getmaximumattachmentsize

        Return AppSettings.MaximumAttachmentSize

    End Function

    Function GetFullAttachment(ByVal AttachmentID As Integer, ByVal FileTransfer As FileTransferService) As Attachment2 Implements ReportService.getfullattachment

        Dim Attachment As Attachment2, Uploader As AttachmentUploader

        ' Attachments are loaded with an ID criterion and then picked out of the collection by the
        ' same ID.
        Attachment = RemotingHelper.LoadAttachments(TextDecoder.DecodeText("", 1509734716) & AttachmentID).Item(AttachmentID)

        If Not Attachment Is Nothing Then
            ' The file contents are loaded before the uploader is built, because
            ' AttachmentUploader takes Attachment.FileData together with the caller's
            ' FileTransferService. When no attachment matches, no uploader is created.
            StaffHelpers.LoadItemFile(Attachment)
            Uploader = New AttachmentUploader(FileTransfer, AttachmentID, Attachment.FileData)
        End If

    End Function

    Public Function GetMessageUploader() As RemotingObjects.MessageUploader Implements ReportService.GetMessageUploader

        Dim Uploader As New MessageUploader
        ' Each call builds a new MessageUploader and returns its Channel.
        Return Uploader.Channel

    End Function

    Public Function GetDefaultEmployeeStatusID() As Integer Implements ReportService.GetDefaultEmployeeStatusID

        If Not AppSettings.AutoSetStatus Then
            ' With automatic status setting off, the configured In status is the default for a new
            ' session.
            Return AppSettings.EmployeeStatusInID
        Else

        End If

    End Function

    Public Function GetPhoneMessages() As PhoneMessageCollection Implements ReportService.GetPhoneMessages

        RemotingHelper.UpdateSessionCache()
        Return RemotingHelper.LoadPhoneMessages(TextDecoder.DecodeText("", 1048707346) & RemotingHelper.GetCurrentSession().EmployeeID)

    End Function

    Function PhoneMessageRead(ByVal PhoneMessage As PhoneMessage2) As PhoneMessage2 Implements ReportService.phonemessageread

        Dim ReadTime As String = Now.ToString
        ' Stamps the read time and saves through SaveObject. Unlike MessageRead, no receipt is
        ' sent. The same instance is returned with DateRead set.
        PhoneMessage.DateRead = ReadTime
        SaveObject(PhoneMessage)
        Return PhoneMessage

    End Function
    ''' <summary>
    ''' An empty string means nothing to report: the employee is connected and available, or
    ''' unknown. For example, connected but with an unavailable status gives FullName, a fragment,
    ''' the status Description, and a closing fragment. An employee with no registered client gives
    ''' FullName plus a different fragment.
    ''' </summary>
    Function IsUserAvailable(ByVal EmployeeID As Integer) As String Implements ReportService.isuseravailable
        Dim Employee As Employee2, EmployeeFileTransfer As ChatClient
        Dim ReturnMessage As String = String.Empty
        Employee = AppState.Employees.Item(EmployeeID)

        If AppState.ConnectedClients.ContainsKey(EmployeeID) Then
            If Not Employee Is Nothing Then
                If Not Employee.Status.IsAvailable Then
                    ReturnMessage = Employee.FullName & TextDecoder.DecodeText("", 595384586) _
                    & Employee.Status.Description _
                    & TextDecoder.DecodeText("", 134729650)
                End If
            End If
        Else

            If Not Employee Is Nothing Then
                ReturnMessage = Employee.FullName & TextDecoder.DecodeText("", 353811549)
            End If

        End If
        Return ReturnMessage
    End Function

    Public Function GetTinyEmployees(Optional ByVal Criteria As String = "") As EmployeeCollection Implements ReportService.GetTinyEmployees
        ' Loads active employees only. GetEmployees(Boolean) relies on this for both of its cases.
        Return RemotingHelper.LoadActiveEmployees(Criteria)
    End Function

    Public Function RefreshEmployee(ByVal EmployeeID As Integer) As Employee2 Implements ReportService.RefreshEmployee

        ' Loads straight from RemotingHelper without the UpdateSessionCache call most other
        ' loaders make.
        Return RemotingHelper.LoadEmployee(EmployeeID)

    End Function

    Public Function GetReportDataSet(ByVal ReportType As ReportService.ReportKind, Optional ByVal Criteria As String = "") As System.Data.DataSet Implements ReportService.GetReportDataSet
        Dim DBC As BaseDataAccess

        ' Each report kind maps to a fixed query fragment with the caller's Criteria appended
        ' verbatim. A kind not listed falls through, and the function returns Nothing.
        Select Case ReportType

            Case ReportService.ReportKind.DepartmentReport
                DBC = AppState.Repository
                Return DBC.LoadRecords(TextDecoder.DecodeText("", 622699590) & Criteria)

            Case ReportService.ReportKind.StatusReport
                Return AppState.Repository.LoadRecords(TextDecoder.DecodeText("", 1928631879) & Criteria)

            Case ReportService.ReportKind.EmployeeReport
                Return AppState.Repository.LoadRecords(TextDecoder.DecodeText("", 230478627) & Criteria)

        End Select

    End Function

    ''' <summary>
    ''' Returns a list of clients currently connected to the Staff Server
    ''' </summary>
    ''' <returns>Hashtable containing the connected clients, keyed by employee ID</returns>
    ''' <remarks></remarks>
    Public Function GetClients() As Hashtable Implements ReportService.getClients

        ' The clone is shallow. Callers can change their copy without affecting the server's
        ' table, but the ChatClient values are the same references.
        Return CType(AppState.ConnectedClients.Clone, Hashtable)

    End Function

    '''<summary>
    '''Returns whether automatic logon is enabled
    '''</summary>
    Function IsAutoLogonEnabled() As Boolean Implements ReportService.IsAutoLogOnEnabled

        Return AppSettings.AutoLogonEnabled

    End Function

    '''<summary>
    '''Logs an employee on (the user name is the employee number) and keeps its client for the callbacks
    '''</summary>
    Public Function Logon(ByVal UserName As String, ByVal PassWord As String, ByVal Client As ChatClient) As Employee2 Implements ReportService.Logon

        ' Failed credentials return Nothing before anything is registered, so a rejected client
        ' never enters ConnectedClients.
        Dim Employee As Employee2 = RemotingHelper.FindEmployee(UserName, PassWord)
        If Employee Is Nothing Then Return Nothing

        ' Registration and the UserLoggedOn broadcast share the lock also used by SendFileOffer.
        ' This lets the live table be enumerated here while other logons wait.
        SyncLock AppState.ConnectedClients
            ' Indexer assignment replaces any existing entry for this employee, so logging on
            ' again moves callbacks to the newest client.
            AppState.ConnectedClients(Employee.EmployeeID) = Client
            For Each Entry As DictionaryEntry In AppState.ConnectedClients
                ' The new employee is skipped. For example, with 3 and 7 connected, a logon by 5
                ' calls UserLoggedOn(5) on 3 and 7 only. A failing callback is logged to the
                ' console without blocking the logon.
                If CInt(Entry.Key) <> Employee.EmployeeID Then
                    Try
                        CType(Entry.Value, ChatClient).UserLoggedOn(Employee.EmployeeID)
                    Catch ex As Exception
                        Console.WriteLine(ex.Message)
                    End Try
                End If
            Next
        End SyncLock
        Return Employee

    End Function

End Class

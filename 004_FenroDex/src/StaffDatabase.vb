' Saves, loads and deletes staff-directory records (employees, messages, phone messages,
' attachments, reminders, departments, employee statuses and alerts) through one OLE DB connection
' held by the instance. Save and Delete check the runtime type of the object and call the matching
' per-type routine. Each routine picks an insert or update statement from ExistsInDB, binds the
' object's fields, executes, and on insert reads the new key back through GetNewId, which queries
' via LoadRecords. Some routines also refresh the shared lists in AppState or hand the stored item
' to RemotingHelper for routing. Save, Delete, LoadRecords and ExecuteSQL lock on the instance;
' the per-type Save routines and WriteToTimeSheet take no lock of their own.
Imports System.data.OleDb
Imports System.IO
Imports JRO
Imports RemotingObjects

Public Class StaffDatabase
    Inherits BaseDataAccess

    ''' <summary>
    ''' Kept apart from the connection because Compact hands this string to the Jet engine after
    ''' closing the connection.
    ''' </summary>
    Public connectionString As String = String.Empty
    ''' <summary>
    ''' The one connection every command in this class uses. OpenConnection opens it on demand, and
    ''' only Compact closes it.
    ''' </summary>
    Private connection As OleDbConnection

    ''' <summary>
    ''' The connection is created here but not opened; the first command that needs it opens it.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String)
        Me.connectionString = ConnectionString
        Me.connection = New OleDbConnection(ConnectionString)
    End Sub

    ''' <summary>
    ''' Builds the delete statement from the object's own table name and primary key. It returns
    ''' True only when exactly one row was affected. For departments, statuses and employees it then
    ''' reloads the matching AppState list with an empty filter. Any other row count falls through
    ''' to the Boolean default, False, and leaves the caches as they were.
    ''' </summary>
    Public Overrides Function [Delete](ByVal ClassObject As FenroDexObject) As Boolean
        Dim Command As OleDbCommand
        Dim RowCount As Integer
        Dim Sql As String
        Dim TableName As String = ClassObject.TableName()

        Command = New OleDbCommand
        SyncLock Me
            Sql = String.Format(TextDecoder.DecodeText("", 357993574), TableName, ClassObject.PrimaryKey)
            OpenConnection()

            With Command
                .CommandText = Sql
                .Connection = Me.connection
                RowCount = .ExecuteNonQuery

                If RowCount = 1 Then
                    If TypeOf ClassObject Is Department Then
                        AppState.Departments = RemotingHelper.LoadDepartments("")
                    ElseIf TypeOf ClassObject Is EmployeeStatus Then
                        AppState.EmployeeStatuses = RemotingHelper.LoadEmployeeStatuses("")
                    ElseIf TypeOf ClassObject Is Employee2 Then
                        AppState.Employees = RemotingHelper.LoadActiveEmployees("")
                    End If

                    Return True
                End If
            End With
        End SyncLock
    End Function

    ''' <summary>
    ''' Sends the object to the save routine for its runtime type and returns that routine's result.
    ''' A type not listed here leaves Save at its default, Nothing. SyncLock is re-entrant, so the
    ''' nested LoadRecords calls made through GetNewId do not block on this lock.
    ''' </summary>
    Public Overrides Function Save(ByVal ClassObject As FenroDexObject) As FenroDexObject
        Dim Attachment As Attachment2
        Dim RecipientID As Integer
        Dim SavedMessage As Message2
        Dim NewMessage As Message2
        Dim PhoneMessage As PhoneMessage2
        Dim Message As Message2
        SyncLock Me
            If TypeOf ClassObject Is Employee2 Then
                Save = SaveEmployee(CType(ClassObject, Employee2))
            ElseIf TypeOf ClassObject Is Alert Then
                Save = SaveAlert(CType(ClassObject, Alert))
            ElseIf TypeOf ClassObject Is Message2 Then
                Message = CType(ClassObject, Message2)
                ' A new message is stored once per recipient. Each pass sets RecipientID and saves
                ' the same object (SaveMessage returns its argument). It then routes a separate
                ' copy that carries the ID just assigned, and resets MessageID and every
                ' AttachmentID to 0 before the next recipient. For recipients 3 and 7 that is two
                ' stored rows and two routed copies, and the object is returned with MessageID 0.
                If Not Message.ExistsInDB Then
                    ' With no recipients nothing is stored or routed, and the object is returned
                    ' unchanged.
                    If Message.Recipients.Count > 0 Then
                        For Each RecipientID In Message.Recipients
                            Message.RecipientID = RecipientID
                            SavedMessage = SaveMessage(CType(ClassObject, Message2))
                            NewMessage = New Message2
                            NewMessage.CopyFrom(SavedMessage)
                            RemotingHelper.StripAttachmentData(NewMessage)
                            RemotingHelper.RouteMessage(NewMessage)
                            SavedMessage.MessageID = 0

                            For Each Attachment In SavedMessage.Attachments
                                Attachment.AttachmentID = 0
                            Next
                        Next
                    End If
                Else
                    ' An existing message gets a single update and is not routed again.
                    SavedMessage = SaveMessage(CType(ClassObject, Message2))
                End If
                Save = ClassObject
            ElseIf TypeOf ClassObject Is PhoneMessage2 Then
                ' Phone messages are routed after every save, whether it was an insert or an
                ' update.
                PhoneMessage = SavePhoneMessage(CType(ClassObject, PhoneMessage2))
                RemotingHelper.RoutePhoneMessage(PhoneMessage)
                Save = PhoneMessage
            ElseIf TypeOf ClassObject Is Reminder Then
                Save = SaveReminder(CType(ClassObject, Reminder))
            ElseIf TypeOf ClassObject Is Department Then
                Save = SaveDepartment(CType(ClassObject, Department))
            ElseIf TypeOf ClassObject Is EmployeeStatus Then
                Save = SaveEmployeeStatus(CType(ClassObject, EmployeeStatus))
            End If
        End SyncLock

    End Function

    ''' <summary>
    ''' Fills a new DataSet from the query. Fill opens the connection itself if it is closed and
    ''' returns it to the state it found it in. Errors are written to the console and rethrown, and
    ''' the adapter is disposed either way.
    ''' </summary>
    Public Overrides Function LoadRecords(ByVal Sql As String) As DataSet
        Dim DataAdapter As OleDbDataAdapter

        LoadRecords = New DataSet
        SyncLock Me
            DataAdapter = New OleDbDataAdapter(Sql, Me.connection)

            Try
                DataAdapter.Fill(LoadRecords)
            Catch ex As Exception
                System.Console.WriteLine(ex.Message)
                Throw
            Finally
                DataAdapter.Dispose()
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Chooses one of four statements by new versus existing and group versus personal account. OLE
    ''' DB binds parameters by position, not by name, so the order of the Add calls below must match
    ''' the placeholder order of whichever statement was chosen.
    ''' </summary>
    Public Function SaveEmployee(ByVal Employee As Employee2) As Employee2
        Dim Command As OleDbCommand = New OleDbCommand

        If Not Employee.ExistsInDB Then
            If Employee.IsGroupAccount Then
                Command.CommandText = TextDecoder.DecodeText("", 906901364)
            Else
                Command.CommandText = TextDecoder.DecodeText("", 1796824893)
            End If
        Else
            If Employee.IsGroupAccount Then
                Command.CommandText = TextDecoder.DecodeText("", 1542790465)
            Else
                Command.CommandText = TextDecoder.DecodeText("", 690796718)
            End If
        End If

        OpenConnection()

        With Command
            .Connection = Me.connection
            .Parameters.Add(TextDecoder.DecodeText("", 1241365672), Employee.FirstName)
            .Parameters.Add(TextDecoder.DecodeText("", 1786296455), Employee.SortOrder)
            .Parameters.Add(TextDecoder.DecodeText("", 210661032), Employee.LastName)
            .Parameters.Add(TextDecoder.DecodeText("", 645764284), Employee.Initials)
            .Parameters.Add(TextDecoder.DecodeText("", 686665189), Employee.Extension)
            .Parameters.Add(TextDecoder.DecodeText("", 1008196654), Employee.EMailAddress)
            .Parameters.Add(TextDecoder.DecodeText("", 1232100006), Employee.MobilePhone)
            .Parameters.Add(TextDecoder.DecodeText("", 1780921399), Employee.UserName)

            ' Group-account statements take no password, so that placeholder is left out and the
            ' later positions shift up by one.
            If Not Employee.IsGroupAccount Then
                .Parameters.Add(TextDecoder.DecodeText("", 1572174929), Employee.Password)
            End If

            .Parameters.Add(TextDecoder.DecodeText("", 882456574), Employee.HomePhone)
            .Parameters.Add(TextDecoder.DecodeText("", 658732915), Employee.Title)
            .Parameters.Add(TextDecoder.DecodeText("", 2077037643), Employee.Notes)
            .Parameters.Add(TextDecoder.DecodeText("", 414239855), Employee.Location)
            .Parameters.Add(TextDecoder.DecodeText("", 629640801), Employee.IsAdministrator)
            .Parameters.Add(TextDecoder.DecodeText("", 914987051), Employee.EmployeeNumber)
            .Parameters.Add(TextDecoder.DecodeText("", 702524483), Employee.FullName)
            ' Added last so it lines up with the final placeholder of the chosen statement.
            .Parameters.Add("@EmployeeID", Employee.EmployeeID)

            ' Run for its side effect only; the scalar result is discarded.
            .ExecuteScalar()

            If Not Employee.ExistsInDB Then
                ' The key is read right after the insert, on the same connection. Only newly
                ' inserted employees are appended to the shared AppState list.
                Employee.EmployeeID = GetNewId("Employees")
                AppState.Employees.Add(Employee)
            End If

            Employee.IsDirty = False
        End With

        Return Employee
    End Function

    ''' <summary>
    ''' Stores one message row. A new message is stamped with Now.ToString, the current culture's
    ''' text form, before binding. After an insert, its unsaved attachments are stored under the new
    ''' MessageID, and the row is read back through RemotingHelper so SenderName and DueDate take
    ''' the stored values.
    ''' </summary>
    Public Function SaveMessage(ByVal Message As Message2) As Message2
        Dim Attachment As Attachment2
        Dim Messages As MessageCollection
        Dim StoredMessage As Message2
        Dim Command As OleDbCommand = New OleDbCommand

        If Message.ExistsInDB Then
            Command.CommandText = TextDecoder.DecodeText("", 230996209)
        Else
            Message.Timestamp = Now.ToString
            Command.CommandText = TextDecoder.DecodeText("", 1850240364)
        End If

        OpenConnection()

        With Command
            .Connection = Me.connection
            .Parameters.Add(TextDecoder.DecodeText("", 1775136325), Message.RecipientID)
            .Parameters.Add(TextDecoder.DecodeText("", 2106680115), Message.SenderID)
            .Parameters.Add(TextDecoder.DecodeText("", 797910589), Message.SenderName)
            .Parameters.Add(TextDecoder.DecodeText("", 1347439124), Message.Timestamp)
            ' IIf evaluates both branches, so DueDate is read even when HasDueDate is False. Only
            ' the choice between DBNull and the date depends on the test.
            .Parameters.Add(TextDecoder.DecodeText("", 302458235), IIf(Not Message.HasDueDate(), DBNull.Value, Message.DueDate))
            .Parameters.Add("@Subject", Message.Subject)
            .Parameters.Add(TextDecoder.DecodeText("", 1228736727), Message.Body)
            .Parameters.Add(TextDecoder.DecodeText("", 442368862), Message.SendEmail)
            .Parameters.Add("@MessageID", Message.MessageID)

            .ExecuteScalar()

            If Not Message.ExistsInDB Then
                Message.MessageID = GetNewId("Messages")

                For Each Attachment In Message.Attachments
                    ' Attachments that already exist keep their parent ID and are not written
                    ' again.
                    If Not Attachment.ExistsInDB Then
                        Attachment.ParentMessageID = Message.MessageID
                        Attachment.CopyFrom(SaveAttachment(Attachment))
                    End If
                Next

                ' The filter is the decoded prefix with the new numeric ID appended. ByID then
                ' picks that one message from the result, and the copy-back is skipped when
                ' nothing matches.
                Messages = RemotingHelper.LoadMessages(TextDecoder.DecodeText("", 36024816) & Message.MessageID)
                StoredMessage = Messages.ByID(Message.MessageID)

                If StoredMessage IsNot Nothing Then
                    Message.SenderName = StoredMessage.SenderName
                    Message.DueDate = StoredMessage.DueDate
                End If
            End If

            Message.IsDirty = False
        End With

        Return Message
    End Function

    ''' <summary>
    ''' Follows the same pattern as SaveMessage for phone messages. The one Timestamp value is bound
    ''' twice, as the message time and as TimeOfCall. A failed update is logged and the method
    ''' carries on.
    ''' </summary>
    Public Function SavePhoneMessage(ByVal PhoneMessage As PhoneMessage2) As PhoneMessage2
        Dim StoredPhoneMessage As PhoneMessage2
        Dim Command As OleDbCommand = New OleDbCommand

        If PhoneMessage.ExistsInDB Then
            Command.CommandText = TextDecoder.DecodeText("", 309681857)
        Else
            PhoneMessage.Timestamp = Now.ToString
            Command.CommandText = TextDecoder.DecodeText("", 251332815)
        End If

        OpenConnection()

        With Command
            .Connection = Me.connection
            .Parameters.Add(TextDecoder.DecodeText("", 1160981143), PhoneMessage.RecipientID)
            .Parameters.Add(TextDecoder.DecodeText("", 717803291), PhoneMessage.SenderID)
            .Parameters.Add(TextDecoder.DecodeText("", 812141891), PhoneMessage.SenderName)
            .Parameters.Add("@Timestamp", PhoneMessage.Timestamp)
            .Parameters.Add(TextDecoder.DecodeText("", 1524813188), IIf(Not PhoneMessage.HasDueDate(), DBNull.Value, PhoneMessage.DueDate))
            .Parameters.Add(TextDecoder.DecodeText("", 1844505860), PhoneMessage.CallerName)
            .Parameters.Add(TextDecoder.DecodeText("", 707647853), PhoneMessage.Extension)
            .Parameters.Add(TextDecoder.DecodeText("", 136863731), PhoneMessage.Company)
            .Parameters.Add(TextDecoder.DecodeText("", 1273377215), PhoneMessage.Message)
            .Parameters.Add(TextDecoder.DecodeText("", 246034558), PhoneMessage.Phone)
            .Parameters.Add(TextDecoder.DecodeText("", 148698358), PhoneMessage.MobileNumber)
            .Parameters.Add(TextDecoder.DecodeText("", 170132826), PhoneMessage.FaxNumber)
            .Parameters.Add(TextDecoder.DecodeText("", 726965581), PhoneMessage.CallerEMail)
            .Parameters.Add(TextDecoder.DecodeText("", 516812287), PhoneMessage.CallBack)
            .Parameters.Add("@TimeOfCall", PhoneMessage.Timestamp)
            .Parameters.Add("@PhoneMessageID", PhoneMessage.PhoneMessageID)

            Try
                .ExecuteScalar()
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                ' a new message that was not stored has no key of its own to be routed with
                If Not PhoneMessage.ExistsInDB Then Throw
            End Try

            ' Only inserts read back their key and reload the stored row. An update keeps the
            ' SenderName and DueDate it was given.
            If Not PhoneMessage.ExistsInDB Then
                PhoneMessage.PhoneMessageID = GetNewId(TextDecoder.DecodeText("", 1168294877))
                StoredPhoneMessage = RemotingHelper.LoadPhoneMessages(TextDecoder.DecodeText("", 356661440) & PhoneMessage.PhoneMessageID).ByID(PhoneMessage.PhoneMessageID)

                If StoredPhoneMessage IsNot Nothing Then
                    PhoneMessage.SenderName = StoredPhoneMessage.SenderName
                    PhoneMessage.DueDate = StoredPhoneMessage.DueDate
                End If
            End If

            PhoneMessage.IsDirty = False
        End With

        Return PhoneMessage
    End Function

    ''' <summary>
    ''' Inserts or updates one attachment row. On insert, the new AttachmentID is assigned before
    ''' StaffHelpers.SaveItemFile runs, so the file is saved with the key of its row.
    ''' </summary>
    Public Function SaveAttachment(ByVal Attachment As Attachment2) As Attachment2
        Dim Command As OleDbCommand = New OleDbCommand

        If Not Attachment.ExistsInDB Then
            Command.CommandText = TextDecoder.DecodeText("", 666499667)
        Else
            Command.CommandText = TextDecoder.DecodeText("", 1577479835)
        End If

        OpenConnection()

        With Command
            .Connection = Me.connection
            .Parameters.Add(TextDecoder.DecodeText("", 1459445058), Attachment.ParentMessageID)
            .Parameters.Add(TextDecoder.DecodeText("", 1010355062), Attachment.FileName)
            .Parameters.Add(TextDecoder.DecodeText("", 773787920), Attachment.AttachmentID)

            .ExecuteScalar()

            ' The file is written only for new attachments; updating the row never rewrites the
            ' file.
            If Not Attachment.ExistsInDB Then
                Attachment.AttachmentID = GetNewId(TextDecoder.DecodeText("", 2127719178))
                StaffHelpers.SaveItemFile(Attachment)
            End If

            Attachment.IsDirty = False
        End With

        Return Attachment
    End Function

    ''' <summary>
    ''' Saves a reminder with positional parameters, the key bound last. Only an insert fetches a
    ''' new ReminderID.
    ''' </summary>
    Public Function SaveReminder(ByVal Reminder As Reminder) As Reminder
        Dim Command As OleDbCommand = New OleDbCommand

        If Not Reminder.ExistsInDB Then
            Command.CommandText = TextDecoder.DecodeText("", 2119354640)
        Else
            Command.CommandText = TextDecoder.DecodeText("", 1084699022)
        End If

        OpenConnection()

        With Command
            .Connection = Me.connection
            .Parameters.Add(TextDecoder.DecodeText("", 374495588), Reminder.AssignedTo)
            .Parameters.Add(TextDecoder.DecodeText("", 455668980), Reminder.ReminderDate)
            .Parameters.Add(TextDecoder.DecodeText("", 1483838220), Reminder.Subject)
            .Parameters.Add(TextDecoder.DecodeText("", 2001483239), Reminder.Body)
            .Parameters.Add(TextDecoder.DecodeText("", 2111314784), Reminder.ReminderTime)
            .Parameters.Add(TextDecoder.DecodeText("", 774264340), Reminder.Recurrence)
            .Parameters.Add(TextDecoder.DecodeText("", 2041410195), Reminder.Completed)
            .Parameters.Add(TextDecoder.DecodeText("", 943007567), Reminder.Notified)
            .Parameters.Add(TextDecoder.DecodeText("", 1254803896), Reminder.ReminderID)

            .ExecuteScalar()

            If Not Reminder.ExistsInDB Then
                Reminder.ReminderID = GetNewId(TextDecoder.DecodeText("", 670444333))
            End If

            Reminder.IsDirty = False
        End With

        Return Reminder
    End Function

    ''' <summary>
    ''' Saves a department with literal SQL. After any save, insert or update, AppState.Departments
    ''' is reloaded with an empty filter so the shared list matches the table.
    ''' </summary>
    Public Function SaveDepartment(ByVal Department As Department) As Department
        Dim Command As OleDbCommand

        Command = New OleDbCommand

        If Not Department.ExistsInDB Then
            Command.CommandText = "INSERT INTO Departments (Description) VALUES (@Description)"
        Else
            Command.CommandText = "UPDATE Departments SET Description = @Description WHERE DepartmentID = @DepartmentID"
        End If

        OpenConnection()

        With Command
            .Connection = Me.connection
            .Parameters.Add("@Description", Department.Description)
            .Parameters.Add("@DepartmentID", Department.DepartmentID)

            .ExecuteScalar()

            ' The key is fetched only after an insert; an update keeps the DepartmentID it already
            ' has.
            If Not Department.ExistsInDB Then
                Department.DepartmentID = GetNewId("Departments")
            End If

            Department.IsDirty = False
            AppState.Departments = RemotingHelper.LoadDepartments("")
        End With

        Return Department
    End Function

    ''' <summary>
    ''' Saves an employee status in the same way as SaveDepartment, then reloads
    ''' AppState.EmployeeStatuses with an empty filter after every save.
    ''' </summary>
    Public Function SaveEmployeeStatus(ByVal Status As EmployeeStatus) As EmployeeStatus
        Dim Command As OleDbCommand = New OleDbCommand

        If Not Status.ExistsInDB Then
            Command.CommandText = TextDecoder.DecodeText("", 745346649)
        Else
            Command.CommandText = TextDecoder.DecodeText("", 945698972)
        End If

        OpenConnection()

        With Command
            .Connection = Me.connection
            .Parameters.Add("@Description", Status.Description)
            .Parameters.Add(TextDecoder.DecodeText("", 1523803510), Status.ForeColor)
            .Parameters.Add(TextDecoder.DecodeText("", 639791271), Status.BackColor)
            .Parameters.Add("@Required", Status.Required)
            .Parameters.Add(TextDecoder.DecodeText("", 416594836), Status.IsAvailable)
            ' Added last so it binds to the final placeholder of the chosen statement.
            .Parameters.Add("@EmployeeStatusID", Status.EmployeeStatusID)

            .ExecuteScalar()

            If Not Status.ExistsInDB Then
                Status.EmployeeStatusID = GetNewId("EmployeeStatuses")
            End If

            Status.IsDirty = False
            AppState.EmployeeStatuses = RemotingHelper.LoadEmployeeStatuses("")
        End With

        Return Status
    End Function

    ''' <summary>
    ''' Writes a time-sheet entry only when the employee's current status is marked Required. The
    ''' entry is made by a SELECT that calls the W_EmployeeStatus database function with the
    ''' employee and status IDs. Errors are logged and swallowed, so this never stops the caller.
    ''' </summary>
    Public Overrides Sub WriteToTimeSheet(ByVal Employee As Employee2)
        Dim Command As OleDbCommand

        ' Statuses that are not Required send no command at all and do not open the connection.
        If Employee.EmployeeStatus.Required Then
            Command = New OleDbCommand
            Command.CommandText = "SELECT W_EmployeeStatus(@EmployeeID, @EmployeeStatusID)"
            OpenConnection()

            With Command
                .Connection = Me.connection

                With .Parameters
                    .Add("@EmployeeID", Employee.EmployeeID)
                    .Add("@EmployeeStatusID", Employee.EmployeeStatus.EmployeeStatusID)
                End With

                Try
                    .ExecuteScalar()
                Catch ex As Exception
                    System.Console.WriteLine(ex.Message)
                End Try
            End With
        End If
    End Sub

    ''' <summary>
    ''' Saves an alert with its key bound last. Only an insert fetches a new AlertID.
    ''' </summary>
    Public Function SaveAlert(ByVal Alert As Alert) As Alert
        Dim Command As OleDbCommand = New OleDbCommand

        If Alert.ExistsInDB Then
            Command.CommandText = TextDecoder.DecodeText("", 1521917665)
        Else
            Command.CommandText = TextDecoder.DecodeText("", 274163565)
        End If

        OpenConnection()

        With Command
            .Connection = Me.connection
            .Parameters.Add(TextDecoder.DecodeText("", 1204850876), Alert.OwnerID)
            .Parameters.Add(TextDecoder.DecodeText("", 1062812577), Alert.AlertTime)
            .Parameters.Add(TextDecoder.DecodeText("", 1730357167), Alert.SortOrder)
            .Parameters.Add("@AlertText", Alert.AlertText)
            .Parameters.Add("@AlertID", Alert.AlertID)

            .ExecuteScalar()

            If Not Alert.ExistsInDB Then
                Alert.AlertID = GetNewId(TextDecoder.DecodeText("", 2090745748))
            End If
        End With

        Return Alert
    End Function

    ''' <summary>
    ''' Runs the decoded query prefix with the table name appended, and returns the first column of
    ''' the first row as an Integer. An empty result fails at Rows(0), and a DBNull value fails in
    ''' CInt. Each save routine calls this right after its insert and takes the result as the new
    ''' row's key.
    ''' </summary>
    Public Function GetNewId(ByVal TableName As String) As Integer
        Dim Row As DataRow
        Dim Table As DataTable
        Dim Sql As String = TextDecoder.DecodeText("", 735780893) & TableName

        Table = LoadRecords(Sql).Tables(0)
        Row = Table.Rows(0)

        Return CInt(Row(0))
    End Function

    ''' <summary>
    ''' Opens the shared connection only when it is closed, so repeated calls reuse the connection
    ''' that is already open.
    ''' </summary>
    Private Sub OpenConnection()
        If Me.connection.State = ConnectionState.Closed Then
            Me.connection.Open()
        End If
    End Sub

    ''' <summary>
    ''' Compacts the database into a temporary file and copies the result over fenrodex.mdb in the
    ''' assembly directory. The connection is left closed afterwards; the next OpenConnection
    ''' reopens it. Any failure is swallowed, and the database file is then left as it was.
    ''' </summary>
    Public Overrides Sub Compact()
        Dim TempFile As String
        Dim NormalFile As String
        Dim JetEngine As JRO.JetEngine

        ' GetTempFileName makes an empty file; only its name is used
        TempFile = Path.GetTempFileName
        File.Delete(TempFile)
        ' Appending a file name turns the deleted temp file's name into a path that has never
        ' existed. JRO's CompactDatabase needs its target not to exist.
        TempFile &= "FenroDex.mdb"
        ' The target connection string comes from the decoded template, with the decoded marker
        ' replaced by the temporary path.
        NormalFile = Replace(TextDecoder.DecodeText("", 1922279371), TextDecoder.DecodeText("", 356472911), TempFile)

        Try
            ' compacting needs the database to itself
            Me.connection.Close()
            JetEngine = New JRO.JetEngineClass
            JetEngine.CompactDatabase(Me.connectionString, NormalFile)
            ' Overwrites the live file with the compacted copy, then removes the temporary file.
            File.Copy(TempFile, AppSettings.GetAssemblyDirectory() & "fenrodex.mdb", True)
            File.Delete(TempFile)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs a statement under the instance lock and discards the affected-row count. Errors are
    ''' written to the console and rethrown to the caller.
    ''' </summary>
    Public Overrides Sub ExecuteSQL(ByVal Sql As String)
        Dim Command As OleDbCommand

        Command = New OleDbCommand

        SyncLock Me
            Dim RowCount As Integer

            OpenConnection()
            Command.CommandText = Sql
            Command.Connection = Me.connection

            Try
                RowCount = Command.ExecuteNonQuery
            Catch ex As Exception
                System.Console.WriteLine(ex.Message)
                Throw
            End Try

        End SyncLock
    End Sub
End Class

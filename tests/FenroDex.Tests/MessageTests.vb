Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports FenroDex
Imports RemotingObjects

' The message and phone message jobs against the server's own StaffService on a new database, logged
' on as the starter administrator (employee 1), whose window's callbacks come through Callback. Where
' a job rests on the server's hidden SQL for saving, RecordingDatabase keeps what reaches it instead.
Public Class MessageTests
    Implements IDisposable

    Private ReadOnly DatabaseFile As String = StartServer()
    Private ReadOnly ConnectionString As String = "Data Source=" & DatabaseFile
    Private ReadOnly Callback As New ClientCallback
    Private ReadOnly CacheSize As Integer = AppSettings.ChunkSize
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Public Sub New()
        LogOnAdministrator(Callback)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        AppSettings.ChunkSize = CacheSize
        StopServer(DatabaseFile)
    End Sub

    Private Shared Function SomeBytes(ByVal Length As Integer) As Byte()
        Dim Data(Length - 1) As Byte
        For i As Integer = 0 To Length - 1
            Data(i) = CByte(i Mod 251)
        Next
        Return Data
    End Function

    ' Does Action, then runs the message loop until Done holds or ten seconds pass; each message box
    ' that opens meanwhile is answered with the button reading Answer and counted in Answered.
    Private Answered As Integer
    Private Sub RunAnswering(ByVal Answer As String, ByVal Action As Action, ByVal Done As Func(Of Boolean))
        Dim Answerer As New Timer With {.Interval = 100}
        AddHandler Answerer.Tick, Sub()
                                      For Each Open As Form In Application.OpenForms
                                          If Open.Modal Then
                                              Answered += 1
                                              Dim Choice As Button = Open.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answer)
                                              If Choice Is Nothing Then Open.Close() Else Choice.PerformClick()
                                              Exit For
                                          End If
                                      Next
                                  End Sub
        Answerer.Start()
        Action()
        Dim Until As Date = Now.AddSeconds(10)
        While Not Done() AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Answerer.Stop()
    End Sub

    ' Send builds the message from the checked recipients (a checked department checks its people),
    ' subject, body, read receipt and attachments, and hands it to a MessageSender. The upload then
    ' stops on Message2's hidden serialization names: an Upload Error box, and Send is enabled again.
    <Fact>
    Public Sub ComposeBuildsTheMessageFromRecipientsSubjectAndAttachments()
        Dim Attachment As New Attachment2 With {.FileName = "sheet.bin", .FileData = SomeBytes(300)}
        Using Compose As New ComposeMessageForm
            ' The recipient tree as LoadDepartments builds it (SQLite refuses its GetDepartments("Full"))
            Dim Root As New DirectoryNode("")
            Dim General As New DirectoryNode(AppState.Departments.ItemByID(1))
            For Each Employee As Employee2 In AppState.Employees
                General.Nodes.Add(New DirectoryNode(Employee))
            Next
            Root.Nodes.Add(General)
            Compose.UsersTree.Nodes.Add(Root)
            Compose.Show()
            General.Checked = True
            Compose.SubjectBox.Text = "Budget"
            Compose.BodyBox.Editor.Text = "Figures attached."
            Compose.ReadReceiptCheckBox.Checked = True
            Compose.AttachmentsList.Items.Add(Attachment)

            Dim Sent As Message2 = Nothing
            RunAnswering("OK", Sub()
                                   Compose.SendButton.PerformClick()
                                   Dim Sender As Object = GetType(ComposeMessageForm).GetProperty("_MessageSender", Hidden).GetValue(Compose)
                                   Sent = CType(GetType(MessageSender).GetField("_message", Hidden).GetValue(Sender), Message2)
                               End Sub, Function() Compose.SendButton.Enabled)

            Assert.Equal(New Object() {1, 2}, Sent.Recipients.ToArray())
            Assert.Equal("Budget", Sent.Subject)
            Assert.Contains("Figures attached.", Sent.Body)
            Assert.Equal(1, Sent.SenderID)
            Assert.True(Sent.ReadReceiptRequested)
            Assert.Same(Attachment, Sent.Attachments.Cast(Of Attachment2)().Single())
            Assert.Equal(1, Answered)
        End Using
    End Sub

    ' The server's AttachmentUploader pushes the attachment in chunks to the client's AttachmentService,
    ' and FileTransferForm2 writes each one to the file chosen, then offers to open it. (The server's
    ' GetFullAttachment stops before this, on its hidden attachment filter.)
    <Fact>
    Public Sub AttachmentArrivesWholeThroughAttachmentService()
        AppSettings.ChunkSize = 1000
        Dim SaveAs As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".bin")
        Using Transfer As New FileTransferForm2(New Attachment2 With {.ID = 7, .FileName = "sheet.bin"})
            Transfer.Show()
            ' What GetLocalFileName sets once a place to save it is chosen
            Dim Service As New AttachmentService
            GetType(FileTransferForm2).GetField("_LocalFileName", Hidden).SetValue(Transfer, SaveAs)
            GetType(FileTransferForm2).GetProperty("_FileTransfer", Hidden).SetValue(Transfer, Service)

            Dim Upload As AttachmentUploader = Nothing
            RunAnswering("OK", Sub() Upload = New AttachmentUploader(Service, 7, SomeBytes(2500)), Function() Transfer.OpenButton.Enabled)

            Assert.True(Transfer.OpenButton.Enabled)
            Assert.Equal(SomeBytes(2500), File.ReadAllBytes(SaveAs))
        End Using
        File.Delete(SaveAs)
    End Sub

    ' The message list's menu entries ask for what their captions say.
    <Fact>
    Public Sub MessageMenuEntriesAskForWhatTheirCaptionsSay()
        Using Window As New Form
            Dim List As New MessageListControl
            Window.Controls.Add(List)
            Window.Show()
            Dim Asked As New List(Of String)
            AddHandler List.ReplyRequested, Sub() Asked.Add("Reply")
            AddHandler List.NewMessageRequested, Sub() Asked.Add("New Message")
            For Each Entry As MenuItem In List.MessageContextMenu.MenuItems
                If Entry.Text = "Reply" OrElse Entry.Text = "New Message" Then Entry.PerformClick()
            Next
            Assert.Equal({"Reply", "New Message"}, Asked.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ArrivingMessageShowsAtOnceAndCountsUnread()
        Using Window As New MainForm With {.Client = Callback}
            Window.Show()

            RunAnswering("OK", Sub() Callback.MessageArrived(New Message2 With {.MessageID = 5, .Subject = "Budget", .Timestamp = Now.ToString()}),
                         Function() Window.MessageViewPanel.MessageList.Items.Count > 0)

            Assert.Equal("Budget", Window.MessageViewPanel.MessageList.Items(0).SubItems(1).Text)
            Assert.Equal("Messages (1)", Window.messageTab.Text)
        End Using
    End Sub

    ' Send saves the call taken for the colleague chosen (preselected from the board) with its flags.
    <Fact>
    Public Sub PhoneMessageFormSendsTheCallTaken()
        Dim Database As New RecordingDatabase(ConnectionString)
        AppState.Repository = Database
        Dim Taken As New PhoneMessageForm(Nothing, 2)
        Taken.Show()
        Assert.Equal(2, CType(Taken.EmployeeCombo.SelectedItem, Employee2).EmployeeID)
        Taken.CallerBox.Text = "Jane Caller"
        Taken.CompanyBox.Text = "Acme"
        Taken.PhoneBox.Text = "555-0101"
        Taken.UrgentCheck.Checked = True
        Taken.CallBackCheck.Checked = True
        Taken.RichEditor.Editor.Text = "About the order."

        RunAnswering("OK", Sub() Taken.OkActionButton.PerformClick(), Function() Taken.IsDisposed)

        Dim Saved As PhoneMessage2 = CType(Database.Saved.Single(), PhoneMessage2)
        Assert.Equal({"Jane Caller", "Acme", "555-0101"}, {Saved.CallerName, Saved.Company, Saved.Phone})
        Assert.Equal(2, Saved.ToEmployeeID)
        Assert.Equal(1, Saved.FromEmployeeID)
        Assert.True(Saved.Urgent And Saved.CallBack And Not Saved.Telephoned)
        Assert.Contains("About the order.", Saved.Message)
        Assert.True(Taken.IsDisposed)
    End Sub

    <Fact>
    Public Sub CancellingANewPhoneMessageAsksFirst()
        Using Taken As New PhoneMessageForm(Nothing, 2)
            Taken.Show()
            RunAnswering("No", Sub() Taken.CancelActionButton.PerformClick(), Function() True)
            Assert.Equal(1, Answered)
            Assert.False(Taken.IsDisposed)
        End Using
    End Sub

    ' A phone message delivered to the recipient's callback shows in the Phone Messages tab and counts
    ' as unread; opening it (double click) marks it read through PhoneMessageRead and shows it read-only.
    <Fact>
    Public Sub DeliveredPhoneMessageCountsUnreadUntilOpened()
        Using Window As New MainForm With {.Client = Callback}
            Window.Show()

            Window.mainTabControl.SelectedTab = Window.PhoneMessagesTab
            RunAnswering("OK", Sub() Callback.PhoneMessageArrived(New PhoneMessage2 With {.PhoneMessageID = 9, .ToEmployeeID = 1, .CallerName = "Jane Caller", .DateSent = Now.ToString()}),
                         Function() Window.ListContainer.MessageList.Items.Count > 0)
            Assert.Equal("Unread Phone Messages (1)", Window.PhoneMessagesTab.Text)

            Window.ListContainer.MessageList.Items(0).Selected = True
            RunAnswering("OK", Sub() GetType(Control).GetMethod("OnDoubleClick", Hidden).Invoke(Window.ListContainer.MessageList, New Object() {EventArgs.Empty}),
                         Function() Application.OpenForms.OfType(Of PhoneMessageForm)().Any())

            Assert.Equal("Unread Phone Messages", Window.PhoneMessagesTab.Text)
            Using Opened As PhoneMessageForm = Application.OpenForms.OfType(Of PhoneMessageForm)().Single()
                Assert.Equal("Jane Caller", Opened.CallerBox.Text)
                Assert.True(Opened.CallerBox.ReadOnly)
            End Using
        End Using
    End Sub

End Class

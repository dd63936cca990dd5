Imports System.IO
Imports System.Reflection
Imports FenroDex
Imports RemotingObjects

' Chat between two clients logged on to the server's own StaffService: employee 1 (the current
' user) writes, employee 2's main window takes the callbacks; both are set "in" (the starter rows
' are out) to be chat partners, and chat windows other tests left open are forgotten.
Public Class ChatTests
    Implements IDisposable

    Private ReadOnly DatabaseFile As String = StartServer()
    Private ReadOnly Sender As New ClientCallback
    Private ReadOnly Receiver As New ClientCallback
    Private ReadOnly ReceiverWindow As MainForm

    Public Sub New()
        For Each Employee As Employee2 In AppState.Employees
            Employee.Status = AppState.EmployeeStatuses.ItemByID(1)
        Next
        AppState.ChatForms.Clear()
        AppState.EmployeeService.Logon("2", "staff", Receiver)
        LogOnAdministrator(Sender)
        ReceiverWindow = New MainForm With {.Client = Receiver}
        ReceiverWindow.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Open As Form In New ArrayList(AppState.ChatForms.Values)
            Open.Close()
        Next
        ReceiverWindow.Dispose()
        StopServer(DatabaseFile)
    End Sub

    Private Shared Function OpenChat(ByVal WithEmployeeID As Integer) As ChatForm
        Dim Chat As New ChatForm
        Chat.CheckedEmployeeIds.Add(WithEmployeeID)
        Chat.Show()
        Return Chat
    End Function

    Private Shared Sub Pump()
        For i As Integer = 1 To 10
            Application.DoEvents()
        Next
    End Sub

    <Fact>
    Public Sub ChatLineReachesTheOtherClientsWindow()
        Dim Mine As ChatForm = OpenChat(2)
        Mine.OutgoingTextBox.Text = "Lunch at noon?"

        Mine.OkBtn.PerformClick()
        Pump()

        Dim Theirs As ChatForm = Nothing
        For Each Open As ChatForm In AppState.ChatForms.Values
            If Open IsNot Mine Then Theirs = Open
        Next
        Assert.NotNull(Theirs)
        Assert.Contains("System Administrator: Lunch at noon?", Theirs.IncomingTextBox.Text)
        Assert.Contains("Lunch at noon?", Mine.IncomingTextBox.Text)
    End Sub

    ' A key pressed in my chat tells the colleague's open chat with me that I am typing.
    <Fact>
    Public Sub TypingShowsInTheOtherClientsChat()
        AppState.CurrentEmployee = AppState.Employees.ItemByID(2)
        Dim Theirs As ChatForm = OpenChat(1)
        AppState.CurrentEmployee = AppState.Employees.ItemByID(1)
        Dim Mine As ChatForm = OpenChat(2)

        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Mine.OutgoingTextBox.Editor, New Object() {New KeyPressEventArgs("h"c)})
        Pump()

        Assert.Equal("System Administrator is typing...", Theirs.TypingLabel.Text)
    End Sub

    ' My chat's partner list drops a colleague who logs off and takes them back, checked, on log-on.
    <Fact>
    Public Sub PartnerListFollowsLogOnAndOff()
        Dim Mine As ChatForm = OpenChat(2)
        AppState.ConnectedClients.Remove(2)
        Receiver.UserLoggedOff(2)
        Pump()
        Assert.Equal(0, Mine.UserList.Items.Count)

        AppState.ConnectedClients(2) = Receiver
        Receiver.UserLoggedOn(2)
        Pump()
        Assert.Equal(1, Mine.UserList.CheckedItems.Count)
    End Sub

    <Fact>
    Public Sub ChatAndFileOffersAreOffWhenTheServerHasThemOff()
        AppSettings.ChatEnabled = False
        AppSettings.TransfersEnabled = False
        Try
            Using Window As New MainForm With {.Client = Sender}
                Window.Show()
                Assert.False(Window.ChatMenuItem.Enabled)
                Assert.False(Window.SendFileMenuItem.Enabled)
            End Using
        Finally
            AppSettings.ChatEnabled = True
            AppSettings.TransfersEnabled = True
        End Try
    End Sub

    ' The whole file arrives through the sender's callback object, chunk by chunk.
    <Fact>
    Public Sub OfferedFileDownloadsWholeInChunks()
        Dim Source As String = Path.GetTempFileName()
        Dim Target As String = Source & ".copy"
        Dim Data(10000) As Byte
        Call New Random(7).NextBytes(Data)
        File.WriteAllBytes(Source, Data)
        Dim ChunkSize As Integer = AppSettings.ChunkSize
        AppSettings.ChunkSize = 4096
        Dim Transfer As Guid = Guid.NewGuid()
        Sender.OfferFile(Transfer, Source, "First Employee")

        Try
            Call New FileDownloader(Transfer, New FileMetadata("data.bin", Source, Data.Length), Sender, Target).Download()
            Assert.Equal(Data, File.ReadAllBytes(Target))

            ' A file that cannot be written ends the download as failed, not as a success
            Dim Unwritable As New FileDownloader(Transfer, New FileMetadata("data.bin", Source, Data.Length), Sender, Path.Combine(Target & ".none", "data.bin"))
            Dim Ended As String = ""
            AddHandler Unwritable.DownloadSucceeded, Sub(Metadata) Ended = "succeeded"
            AddHandler Unwritable.DownloadFinished, Sub() Ended = "failed"
            Assert.NotNull(AnswersMessageBox(AddressOf Unwritable.Download))
            Assert.Equal("failed", Ended)
        Finally
            AppSettings.ChunkSize = ChunkSize
            File.Delete(Source)
            File.Delete(Target)
        End Try
    End Sub
End Class

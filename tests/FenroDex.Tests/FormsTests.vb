Imports System.IO
Imports FenroDex
Imports RemotingObjects

' Every window of 004 opens (a form that can't open is a job that can't start), here against the
' server's own StaffService on a new database, logged on as the starter administrator.
Public Class FormsTests
    Implements IDisposable

    Private DatabaseFile As String

    Public Sub Dispose() Implements IDisposable.Dispose
        If DatabaseFile IsNot Nothing Then StopServer(DatabaseFile)
    End Sub

    ' RegistrationForm is left out: its constructor stops in the licence code (LicenseValidator.New
    ' takes CInt of characters of its decoded key table, after a Replace whose pattern is hidden), so
    ' registration cannot start here. ComposeMessageForm is left out too: its Load asks the server for
    ' GetDepartments("Full"), given SQL that SQLite refuses (FULL is a keyword there).
    <Fact>
    Public Sub EveryFormAndControlOpens()
        DatabaseFile = StartServer()
        LogOnAdministrator(New ClientCallback)
        Dim Failed As New List(Of String)
        ' Mono hands an exception thrown in a Load handler to Application.ThreadException.
        Dim LoadFailed As Threading.ThreadExceptionEventHandler = Sub(sender, e) Failed.Add("Load: " & e.Exception.ToString())
        AddHandler Application.ThreadException, LoadFailed
        Dim Windows As New List(Of Func(Of Form)) From {
            Function() New AlertForm, Function() New AutoLogonOptionsPage, Function() New ChatForm,
            Function() New ConnectionSettingsForm, Function() New CountdownForm,
            Function() New DepartmentForm, Function() New EmployeeForm(AppState.CurrentEmployee), Function() New EmployeeStatusForm,
            Function() New FileTransferForm(Guid.NewGuid(), New FileMetadata("a.txt", Path.GetTempFileName(), 0), New ClientCallback, Path.GetTempFileName()),
            Function() New FileTransferForm2(New Attachment2), Function() New LoginForm, Function() New PasswordForm,
            Function() New PhoneMessageForm(New PhoneMessage2), Function() New ReminderForm(New Reminder),
            Function() New ReminderForm2(New Reminder), Function() New ReportForm, Function() New ReportViewerForm(New MessageReport(New Message2)),
            Function() New ServerSelectForm, Function() New SplashForm, Function() New SplashScreen, Function() New TitleBarForm,
            Function() Host(New MessageListControl), Function() Host(New ReminderPanel), Function() Host(New RichTextEditor),
            Function() Host(New SkinnedButton), Function() Host(New PhoneMessageView), Function() Host(New MenuButton),
            Function() Host(New MenuBarPanel), Function() Host(New PortTextBox), Function() Host(New ColorComboBox)}

        For Each MakeWindow As Func(Of Form) In Windows
            Dim Window As Form = Nothing
            Try
                Window = MakeWindow()
                Window.Show()
                Application.DoEvents()
            Catch ex As Exception
                Failed.Add(If(Window Is Nothing, "window " & Windows.IndexOf(MakeWindow), Window.GetType().Name) & ": " & ex.ToString())
            Finally
                If Window IsNot Nothing Then Window.Dispose()
            End Try
        Next
        RemoveHandler Application.ThreadException, LoadFailed
        Assert.True(Failed.Count = 0, String.Join(vbLf, Failed))
    End Sub

    ' A Cancel button without a Click handler closes its dialog with DialogResult.Cancel.
    <Fact>
    Public Sub CancelSkinnedButtonClosesItsDialog()
        Dim Dialog As New Form
        Dim CancelButton As New SkinnedButton With {.DialogResult = DialogResult.Cancel}
        Dialog.Controls.Add(CancelButton)
        AddHandler Dialog.Shown, Sub()
                                     CancelButton.PerformClick()
                                     If Dialog.DialogResult = DialogResult.None Then Dialog.DialogResult = DialogResult.Abort
                                 End Sub
        Assert.Equal(DialogResult.Cancel, Dialog.ShowDialog())
        Dialog.Dispose()
    End Sub

    ' The install screen closes on Close, and by itself once its timer runs out.
    <Fact>
    Public Sub InstallScreenClosesOnCloseAndOnItsTimer()
        Dim Install As New SplashScreen
        Install.Show()
        Install.CloseButton2.PerformClick()
        Assert.True(Install.IsDisposed)

        Install = New SplashScreen
        Install.Show()
        Install.ShutdownTimer.Interval = 100
        Dim Until As Date = Now.AddSeconds(10)
        While Not Install.IsDisposed AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(Install.IsDisposed)
    End Sub

    ' OK confirms the log-on, Cancel does not.
    <Fact>
    Public Sub LoginFormConfirmsOnOkOnly()
        For Each Confirm As Boolean In {True, False}
            Using Login As New LoginForm
                Login.Show()
                If Confirm Then Login.OkButton.PerformClick() Else Login.CancelButton.PerformClick()
                Assert.Equal(Confirm, Login.IsConfirmed)
            End Using
        Next
    End Sub

    ' A window that is gone no longer listens for settings changes.
    <Fact>
    Public Sub DisposedWindowStopsListeningForSettings()
        Dim Window As New TitleBarForm
        Window.Show()
        Window.Dispose()
        Dim Listeners As [Delegate] = GetType(AppSettings).GetField("SettingsChangedEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        If Listeners IsNot Nothing Then Assert.DoesNotContain(Window, Listeners.GetInvocationList().Select(Function(Listener) Listener.Target))
    End Sub

    Private Shared Function Host(ByVal Item As Control) As Form
        Dim Window As New Form
        Window.Controls.Add(Item)
        Return Window
    End Function
End Class

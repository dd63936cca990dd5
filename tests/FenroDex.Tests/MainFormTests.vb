Imports FenroDex
Imports RemotingObjects

' The main window against the server's own StaffService on a new database, logged on as the
' starter administrator (employee 1); its callbacks come through Client, as the start sets it.
Public Class MainFormTests
    Implements IDisposable

    Private ReadOnly DatabaseFile As String = StartServer()
    Private ReadOnly Callback As New ClientCallback
    Private ReadOnly Window As MainForm

    Public Sub New()
        LogOnAdministrator(Callback)
        Window = New MainForm With {.Client = Callback}
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Dispose()
        StopServer(DatabaseFile)
    End Sub

    Private Function BoardRow(ByVal EmployeeID As Integer) As EmployeeListItem
        For Each Row As EmployeeListItem In Window.EmployeeList.Items
            If Row.Staff.EmployeeID = EmployeeID Then Return Row
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub OpensWithTheBoardMyStatusesAndTabs()
        Window.Show()
        Application.DoEvents()

        Assert.Equal(6, Window.mainTabControl.TabCount)
        Assert.Equal(2, Window.EmployeeList.Items.Count)
        Assert.Equal(1, BoardRow(1).ImageIndex)
        Assert.Equal(0, BoardRow(2).ImageIndex)
        Assert.Equal(AppState.EmployeeStatuses.Count, Window.StatusComboBox.Items.Count)
    End Sub

    ' Employee 2 logging on and off turns the row on line and off again; in the server's own
    ' window the log-off it passes on to the other clients is not sent back to itself.
    <Fact>
    Public Sub LogOnAndOffCallbacksTurnTheRowOnAndOff()
        Dim LogOffs As Integer
        AddHandler Callback.UserLoggedOffEvent, Sub(ID) LogOffs += 1
        Window.Show()
        Application.DoEvents()

        Callback.UserLoggedOn(2)
        Application.DoEvents()
        Assert.Equal(1, BoardRow(2).ImageIndex)

        Callback.UserLoggedOff(2)
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
        Assert.Equal(0, BoardRow(2).ImageIndex)
        Assert.Equal(1, LogOffs)
    End Sub

    <Fact>
    Public Sub RefreshMenuItemReloadsTheBoard()
        Window.Show()
        Window.EmployeeList.Items.Clear()

        Window.RefreshMenuItem.PerformClick()

        Assert.Equal(2, Window.EmployeeList.Items.Count)
        Assert.Equal(1, BoardRow(1).ImageIndex)
    End Sub

    <Fact>
    Public Sub HidesToTheTrayAndOpensFromIt()
        Window.Show()

        Window.FileHideMenu.PerformClick()
        Assert.False(Window.Visible)
        Assert.True(Window.SysTrayIcon.Visible)

        Window.SysTrayOpenMenu.PerformClick()
        Assert.True(Window.Visible)
        Assert.False(Window.SysTrayIcon.Visible)
    End Sub

    <Fact>
    Public Sub DepartmentFilterKeepsTheChosenDepartmentOnly()
        Dim Chosen As New Department With {.DepartmentID = 1}
        Window.DepartmentComboBox.Items.AddRange(New Object() {"All Departments", Chosen})

        Window.DepartmentComboBox.SelectedIndex = 0
        Assert.True(Window.IsDepartmentSelected(2))

        Window.DepartmentComboBox.SelectedItem = Chosen
        Assert.True(Window.IsDepartmentSelected(1))
        Assert.False(Window.IsDepartmentSelected(2))
    End Sub

    ' A status that needs a due-back time is refused without one: a message, and no change.
    <Fact>
    Public Sub StatusNeedingDueBackIsRefusedWithoutOne()
        Dim Before As EmployeeStatus = AppState.CurrentEmployee.EmployeeStatus
        Window.Show()
        Window.StatusComboBox.Items.Add(New EmployeeStatus With {.EmployeeStatusID = 9, .RequiresDueBack = True})
        Window.StatusComboBox.SelectedIndex = Window.StatusComboBox.Items.Count - 1
        Window.DueBackComboBox.Text = ""

        Assert.NotNull(AnswersMessageBox(AddressOf Window.UpdateStatusButton.PerformClick))
        Assert.Same(Before, AppState.CurrentEmployee.EmployeeStatus)
    End Sub
End Class

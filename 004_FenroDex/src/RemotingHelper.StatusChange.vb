Imports RemotingObjects

Partial Module RemotingHelper

    ' Gives an employee a new status: saves it with its comment and due-back time, writes the time sheet,
    ' tells every client and raises the alerts that watch that status.
    Public Sub ChangeEmployeeStatus(ByVal Employee As Employee2, ByVal Status As EmployeeStatus, ByVal Comment As String, ByVal DueBack As String, ByVal LogoutMessage As Boolean)
        With Employee
            .Status = Status
            .StatusComment = Comment
            .DueBack = DueBack
        End With
        SyncLock AppState.Repository
            AppState.Repository.SaveEmployee(Employee)
            AppState.Repository.WriteToTimeSheet(Employee)
        End SyncLock
        If Not AppState.Employees.ItemByID(Employee.EmployeeID) Is Nothing Then AppState.Employees.ItemByID(Employee.EmployeeID).CopyFrom(Employee)
        Call New StaffService().NotifyEmployeeChanged(Employee)
        DispatchAlerts(Employee, Status)
    End Sub

End Module

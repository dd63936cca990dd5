Partial Public Class AutoLogonOptionsPage
    Inherits TitleBarForm

    Private Sub OnTabSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        HelpProvider.SetHelpNavigator(Me.MainTabControl.SelectedTab, HelpNavigator.Topic)
        HelpProvider.SetHelpNavigator(Me, HelpNavigator.Topic)
        If MainTabControl.SelectedTab Is SystemOptionsTab Then
            HelpProvider.SetHelpKeyword(MainTabControl.SelectedTab, "#1353838065")
            HelpProvider.SetHelpKeyword(Me, "#1255174830")
        ElseIf MainTabControl.SelectedTab Is LogonTab Then
            HelpProvider.SetHelpKeyword(MainTabControl.SelectedTab, "#555775092")
            HelpProvider.SetHelpKeyword(Me, "#1040959048")
        ElseIf MainTabControl.SelectedTab Is AppearanceTab Then
            HelpProvider.SetHelpKeyword(MainTabControl.SelectedTab, "#1340210447")
            HelpProvider.SetHelpKeyword(Me, "#2017756346")
        End If
    End Sub
End Class

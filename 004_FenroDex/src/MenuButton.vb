''' <summary>
''' A flat button on the form's menu bar. Clicking it drops its ContextMenu below it, the way a
''' menu title opens its menu.
''' </summary>
Public Class MenuButton
    Inherits System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        Me.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FlatAppearance.BorderSize = 0
        Me.TabStop = False
    End Sub

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        MyBase.OnClick(e)
        If Not Me.ContextMenu Is Nothing Then
            Me.ContextMenu.Show(Me, New Point(0, Me.Height))
        End If
    End Sub

End Class

''' <summary>
''' The strip along the top of the main form that holds its MenuButtons.
''' </summary>
Public Class MenuBarPanel
    Inherits System.Windows.Forms.Panel

End Class

''' <summary>
''' A ComboBox whose items are ColorItem entries holding a color name. ColorCombo_DrawItem paints
''' each item's bounds with the color that name resolves to, and ColorComboBox_SelectedIndexChanged
''' sets the box's own back color to the selected name. The RefreshItem and SetItemsCore overrides
''' only pass through to the base class.
''' </summary>
Public Class ColorComboBox : Inherits ComboBox

    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)
    End Sub
    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        MyBase.SetItemsCore(items)
    End Sub
    Private Sub ColorCombo_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
        Dim i As Integer = e.Index

        ' A negative index means there is no item to draw, so only the background and focus
        ' rectangle are painted.
        If i < 0 Then
            e.DrawBackground()
            e.DrawFocusRectangle()
            Exit Sub
        End If
        ' Every item must be a ColorItem; any other type fails this cast.
        Dim cci As ColorItem = CType(Items.Item(e.Index), ColorItem)
        ' Color.FromName gives a color with all components zero when the name is not recognised.
        Dim c As Color = Color.FromName(cci.ColorName)
        e.DrawBackground()
        e.DrawFocusRectangle()
        Using p As New Pen(c)
            e.Graphics.DrawRectangle(p, e.Bounds)
        End Using
        Using b As New SolidBrush(c)
            e.Graphics.FillRectangle(b, e.Bounds)
        End Using
    End Sub
    Private Sub ColorComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Requires a ColorItem to be selected; with no selection SelectedItem is Nothing.
        Dim cci As ColorItem = CType(Me.SelectedItem, ColorItem)
        Me.BackColor = Color.FromName(cci.ColorName)
    End Sub

    Private Class ColorItem
        Private _colorName As String
        Public Sub New(ByVal Name As String)
            _colorName = Name
        End Sub
        Public Property ColorName() As String
            Get
                Return _colorName
            End Get
            Set(ByVal value As String)
                _colorName = value
            End Set
        End Property

    End Class
End Class

' Draws a menu item by hand, with an optional icon, a gradient background and its text. The
' constructor stores the text and icon and turns on OwnerDraw, so the menu calls OnMeasureItem for
' the item's size and OnDrawItem for each paint. Both read two Shared sizes, so measuring one item
' can change the layout of every item drawn after it.
Imports System.Drawing.Drawing2D

<Serializable()> _
Public Class IconMenuItem
    Inherits System.Windows.Forms.MenuItem

    Private m_Text As String = String.Empty
    Private m_Icon As Icon
    ''' <summary>
    ''' Shared by all items, this is the room reserved for an icon: it is added to the text width
    ''' and used as the text's left edge. It only grows; a 16-pixel icon sets it to 22.
    ''' </summary>
    Private Shared IconSize As Integer = 6
    ''' <summary>
    ''' Shared row height, raised when an icon, or the text of an item that has an icon, is taller
    ''' than it.
    ''' </summary>
    Private Shared ItemHeight As Integer = 30

    Public Sub New()
        Me.New(String.Intern(TextDecoder.DecodeText("", 892548827)), Nothing)
    End Sub

    Public Sub New(ByVal Text As String, ByVal Icon As Icon)
        ' Measuring and drawing use m_Text, which is set only here, while the decoded-string
        ' checks read the base Text property.
        m_Text = Text
        m_Icon = Icon
        Me.Text = m_Text

        'Sets the base class draw style to "owner draw"
        MyBase.OwnerDraw = True
    End Sub

    Protected Overrides Sub OnMeasureItem(ByVal e As System.Windows.Forms.MeasureItemEventArgs)
        Dim menuFont As New Font(FontFamily.GenericSansSerif, 8.0F, FontStyle.Regular)
        With e.Graphics
            Dim stringSize As SizeF = .MeasureString(Me.m_Text, menuFont)
            If Not m_Icon Is Nothing Then
                If m_Icon.Width > IconSize Then IconSize = m_Icon.Width + 6
                If m_Icon.Height > ItemHeight Then ItemHeight = m_Icon.Height + 6
                'Is string height higher than current height, update the item's height
                If CInt(stringSize.Height) > ItemHeight Then
                    ItemHeight = CInt(stringSize.Height) + 6
                End If
            End If
            'Update the width of the menu
            e.ItemWidth = CInt(stringSize.Width) + IconSize
            If Me.Text = String.Intern(TextDecoder.DecodeText("", 1619333108)) Then
                ' An item whose Text matches this decoded string gets a fixed 10-pixel row.
                e.ItemHeight = 10
            Else
                e.ItemHeight = ItemHeight
            End If
        End With
        'Release the resources used by font
        menuFont.Dispose()
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' Mono also draws hidden items, with no height: there is nothing to draw
        If e.Bounds.Height <= 0 Then Exit Sub
        'Get the correct colors
        Dim menuFont As New Font(FontFamily.GenericSansSerif, 8.0F, FontStyle.Regular)
        Dim textTop As Integer = 0

        'Fill the background
        Dim mainBrush As New LinearGradientBrush(e.Bounds, AppSettings.TitleBarStartColor, AppSettings.TitleBarEndColor, LinearGradientMode.Horizontal)
        e.Graphics.FillRectangle(mainBrush, e.Bounds)
        If Not m_Icon Is Nothing Then
            ' The icon sits 3 pixels in and is centred vertically: in a 30-pixel row, a 16-pixel
            ' icon starts 7 pixels down.
            e.Graphics.DrawIcon(m_Icon, e.Bounds.Left + 3, e.Bounds.Top + (e.Bounds.Height \ 2 - m_Icon.Height \ 2))
        End If

        Dim stringSize As SizeF = e.Graphics.MeasureString(m_Text, menuFont)
        textTop = CInt(e.Bounds.Height / 2 - stringSize.Height / 2)
        Dim textBrush As New SolidBrush(AppSettings.CaptionColor)
        If Not Enabled Then
            textBrush.Color = Color.Gray
        End If

        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            'this draws the border
            ControlPaint.DrawBorder(e.Graphics, e.Bounds, AppSettings.CaptionColor, ButtonBorderStyle.Solid)
        End If

        If Me.Text = String.Intern(TextDecoder.DecodeText("", 1233433093)) Then
            Dim DrawPen As New Pen(AppSettings.CaptionColor)
            e.Graphics.DrawLine(DrawPen, e.Bounds.X, e.Bounds.Y + e.Bounds.Height \ 2, e.Bounds.Right, e.Bounds.Y + e.Bounds.Height \ 2)
            DrawPen.Dispose()
        Else
            e.Graphics.DrawString(m_Text, menuFont, textBrush, e.Bounds.X + IconSize, e.Bounds.Y + textTop)
        End If

        'Release the resources
        textBrush.Dispose()
        menuFont.Dispose()
        mainBrush.Dispose()
    End Sub

    'Make sure we release the resources used
    Private Sub MenuItem_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If m_Icon Is Nothing = False Then
            m_Icon.Dispose()
        End If
        m_Icon = Nothing
    End Sub
End Class

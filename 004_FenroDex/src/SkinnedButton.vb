' Draws a skinned button from one state bitmap, cut into a left cap, a tiled middle strip and a
' right cap that together fill the control's width. The text is drawn on top with a one-pixel
' black shadow. The result becomes the BackgroundImage, and a Region is built from it. SetButton
' rebuilds the whole picture and runs after every state change: mouse, focus, enabled, text, font,
' size and visibility. The image, colour and alignment setters also call it. IButtonControl lets a
' form use the button as its accept or cancel button, and a click copies DialogResult to the form.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Partial Public Class SkinnedButton
    Implements System.Windows.Forms.IButtonControl

    ''' <summary>
    ''' Chooses where SetButton places the text horizontally between the caps.
    ''' </summary>
    Public Enum TextAlignment As Integer
        Left = 0
        Right = 1
        Center = 2
    End Enum

#Region "Button Variables"

    ''' <summary>
    ''' These three state flags are set by the mouse and focus handlers and read only by SetButton
    ''' when it picks an image and a text colour.
    ''' </summary>
    Private m_isMouseOver As Boolean = False
    Private m_fHasFocus As Boolean = False
    Private m_isMouseDown As Boolean = False
    Private m_DialogResult As System.Windows.Forms.DialogResult
    Private m_buttonImage As Bitmap
    ''' <summary>
    ''' The normal and pressed skins are loaded from resources for each new button. Hover and
    ''' disabled start as Nothing, so those states fall back to other images.
    ''' </summary>
    Private m_NormalImage As Bitmap = New Bitmap(ResourceHelper.LoadImage(String.Intern(TextDecoder.DecodeText("", 628386213))))
    Private m_HoverImage As Bitmap
    Private m_PressedImage As Bitmap = New Bitmap(ResourceHelper.LoadImage(String.Intern(TextDecoder.DecodeText("", 447663187))))
    Private m_DisabledImage As Bitmap
    Private m_NormalColor As Color = Color.White
    Private m_FocusColor As Color = Color.Yellow
    Private m_DisabledColor As Color = Color.DimGray
    ''' <summary>
    ''' The three widths are measured in pixels of the source bitmap: the left cap, the middle strip
    ''' that gets tiled, and the right cap.
    ''' </summary>
    Private m_LeftWidth As Integer = 20
    Private m_MiddleWidth As Integer = 60
    Private m_RightWidth As Integer = 20
    ''' <summary>
    ''' While the mouse is down, the text moves by these offsets, by default 2 pixels up and to the
    ''' left.
    ''' </summary>
    Private m_OffsetX As Integer = -2
    Private m_OffsetY As Integer = -2
    Private m_Alignment As TextAlignment = TextAlignment.Center

#End Region

#Region "Default and Constructors"

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Alignment Property"
    <System.ComponentModel.Category("Skins")> _
    Public Property Alignment() As TextAlignment
        Get
            Return m_Alignment
        End Get
        Set(ByVal Value As TextAlignment)
            ' The button is rebuilt only when the alignment actually changes.
            If Value <> m_Alignment Then m_Alignment = Value : SetButton()
        End Set
    End Property
#End Region

#Region "Custom Properties"
    <System.ComponentModel.Category("Skins"), DefaultValue(GetType(Integer), "-2")> _
    Public Property OffsetX() As Integer
        Get
            Return m_OffsetX
        End Get
        Set(ByVal Value As Integer)
            ' The offset and width setters do not call SetButton, so a new value shows only at the
            ' next state change or resize.
            m_OffsetX = Value
        End Set
    End Property

    <System.ComponentModel.Category("Skins"), DefaultValue(GetType(Integer), "-2")> _
    Public Property OffsetY() As Integer
        Get
            Return m_OffsetY
        End Get
        Set(ByVal Value As Integer)
            m_OffsetY = Value
        End Set
    End Property

    <System.ComponentModel.Category("Skins"), DefaultValue(GetType(Integer), "20")> _
    Public Property LeftWidth() As Integer
        Get
            Return m_LeftWidth
        End Get
        Set(ByVal Value As Integer)
            m_LeftWidth = Value
        End Set
    End Property

    <System.ComponentModel.Category("Skins"), DefaultValue(GetType(Integer), "60")> _
    Public Property MiddleWidth() As Integer
        Get
            Return m_MiddleWidth
        End Get
        Set(ByVal Value As Integer)
            m_MiddleWidth = Value
        End Set
    End Property

    <System.ComponentModel.Category("Skins"), DefaultValue(GetType(Integer), "20")> _
    Public Property RightWidth() As Integer
        Get
            Return m_RightWidth
        End Get
        Set(ByVal Value As Integer)
            m_RightWidth = Value
        End Set
    End Property

    <System.ComponentModel.Category("Skins"), DefaultValue(GetType(Bitmap), Nothing)> _
    Public Property NormalImage() As Bitmap
        Get
            Return m_NormalImage
        End Get
        Set(ByVal Value As Bitmap)
            m_NormalImage = Value
            ' Each image and colour setter redraws at once, so a new skin shows without waiting
            ' for an event.
            SetButton()
        End Set
    End Property

    <System.ComponentModel.Category("Skins"), DefaultValue(GetType(Bitmap), Nothing)> _
    Public Property HoverImage() As Bitmap
        Get
            Return m_HoverImage
        End Get
        Set(ByVal Value As Bitmap)
            m_HoverImage = Value
            SetButton()
        End Set
    End Property

    <System.ComponentModel.Category("Skins"), DefaultValue(GetType(Bitmap), Nothing)> _
    Public Property PressedImage() As Bitmap
        Get
            Return m_PressedImage
        End Get
        Set(ByVal Value As Bitmap)
            m_PressedImage = Value
            SetButton()
        End Set
    End Property

    <System.ComponentModel.Category("Skins"), DefaultValue(GetType(Bitmap), Nothing)> _
    Public Property DisabledImage() As Bitmap
        Get
            Return m_DisabledImage
        End Get
        Set(ByVal Value As Bitmap)
            m_DisabledImage = Value
            SetButton()
        End Set
    End Property

    <System.ComponentModel.Category("Skins")> _
    Public Property NormalColor() As Color
        Get
            Return m_NormalColor
        End Get
        Set(ByVal Value As Color)
            m_NormalColor = Value
            SetButton()
        End Set
    End Property

    <System.ComponentModel.Category("Skins")> _
    Public Property FocusColor() As Color
        Get
            Return m_FocusColor
        End Get
        Set(ByVal Value As Color)
            m_FocusColor = Value
            SetButton()
        End Set
    End Property

    <System.ComponentModel.Category("Skins")> _
    Public Property DisabledColor() As Color
        Get
            Return m_DisabledColor
        End Get
        Set(ByVal Value As Color)
            m_DisabledColor = Value
            SetButton()
        End Set
    End Property

#End Region

#Region " Image Methods "
    ''' <summary>
    ''' Picks the image for the current state, builds a bitmap as wide as the control and as high as
    ''' the image, draws the text, then swaps it in as BackgroundImage and Region.
    ''' </summary>
    Private Sub SetButton()
        Static first As Boolean = False
        Dim textLeft As Integer
        Dim textTop As Integer

        ' Nothing is rebuilt while the control is being disposed, so no bitmaps are created and
        ' BackgroundImage is not touched during teardown.
        If Not (Disposing) Then

            ' A disabled button uses DisabledImage, or else the normal image. A pressed one uses
            ' PressedImage, or else a resource image loaded on each press. Mouse-over or focus
            ' uses HoverImage, or else the normal image.
            Me.m_buttonImage = m_NormalImage

            If Enabled = False Then
                If Not DisabledImage Is Nothing Then
                    m_buttonImage = DisabledImage
                End If
            ElseIf m_isMouseDown Then
                If Not PressedImage Is Nothing Then
                    m_buttonImage = PressedImage
                Else
                    m_buttonImage = New Bitmap(ResourceHelper.LoadImage(String.Intern(TextDecoder.DecodeText("", 505332662))))
                End If
            ElseIf (m_isMouseOver Or m_fHasFocus) Then
                If (Not HoverImage Is Nothing) Then
                    m_buttonImage = HoverImage
                End If
            End If

            If m_buttonImage Is Nothing Then
                m_buttonImage = New Bitmap(ResourceHelper.LoadImage(String.Intern(TextDecoder.DecodeText("", 1726688795))))
            End If

            If m_buttonImage Is Nothing = False Then

                ' The height always follows the skin, so any height set from outside is replaced
                ' by the image's height.
                Me.Height = m_buttonImage.Height

                Dim srcBmp As New Bitmap(MiddleWidth, Me.Height)
                Dim g As Graphics = Graphics.FromImage(srcBmp)
                g.CompositingQuality = CompositingQuality.HighQuality

                ' With the default widths, source columns 20 to 79 become the middle strip.
                Dim srcRect As Rectangle = New Rectangle(LeftWidth, 0, MiddleWidth, Me.Height)
                Dim destRect As Rectangle = New Rectangle(0, 0, MiddleWidth, Me.Height)
                g.DrawImage(m_buttonImage, destRect, srcRect, GraphicsUnit.Pixel)

                Dim destBmp As New Bitmap(Me.Width, Me.Height)
                g.Dispose()
                g = Graphics.FromImage(destBmp)
                g.CompositingQuality = CompositingQuality.HighQuality

                Dim myBrush As New TextureBrush(srcBmp)
                ' The TextureBrush repeats the strip across the full width, for example 2.5 times
                ' for a 150-pixel button. The caps drawn next cover both ends.
                g.FillRectangle(myBrush, 0, 0, destBmp.Width, destBmp.Height)

                srcRect = New Rectangle(0, 0, LeftWidth, Me.Height)
                destRect = New Rectangle(0, 0, LeftWidth, Me.Height)
                g.DrawImage(m_buttonImage, destRect, srcRect, GraphicsUnit.Pixel)

                ' The right cap is taken from the last RightWidth columns of the source and placed
                ' flush right. For a 100-pixel image on a 150-pixel button, source columns 80 to
                ' 99 land at 130 to 149.
                srcRect = New Rectangle(m_buttonImage.Width - RightWidth, 0, RightWidth, Me.Height)
                destRect = New Rectangle(Me.Width - RightWidth, 0, RightWidth, Me.Height)
                g.DrawImage(m_buttonImage, destRect, srcRect, GraphicsUnit.Pixel)

                If Text.Length > 0 Then
                    Dim stringSize As SizeF = g.MeasureString(Me.Text, Font)
                    ' For a 150-pixel button and text 40 pixels wide, Left gives 20, Right gives
                    ' 150 - 20 - 40 = 90, and Center gives 55.
                    Select Case m_Alignment
                        Case TextAlignment.Left
                            textLeft = LeftWidth
                        Case TextAlignment.Right
                            textLeft = Me.Width - RightWidth - CInt(stringSize.Width)
                        Case TextAlignment.Center
                            textLeft = CInt(Me.Width / 2 - stringSize.Width / 2)
                    End Select
                    textTop = CInt(Me.Height / 2 - stringSize.Height / 2)

                    If m_isMouseDown Then
                        textLeft = textLeft + m_OffsetX
                        textTop = textTop + m_OffsetY
                    End If

                    Dim textBrush As New SolidBrush(Color.Black)
                    ' The black copy is drawn one pixel up and to the left as a shadow. The
                    ' coloured copy goes on top: disabled colour first, then focus colour for
                    ' hover or focus, then the normal colour.
                    g.DrawString(Text, Font, textBrush, textLeft - 1, textTop - 1)
                    If (m_isMouseOver Or m_fHasFocus) Then
                        textBrush.Color = m_FocusColor
                    Else
                        textBrush.Color = m_NormalColor
                    End If
                    If Not Enabled Then
                        textBrush.Color = m_DisabledColor
                    End If
                    g.DrawString(Text, Font, textBrush, textLeft, textTop)
                    textBrush.Dispose()
                End If

                ' The new bitmap is assigned before the old one is disposed, so the control never
                ' holds a disposed image. destBmp itself stays alive as the background.
                Dim oldImage As Image = BackgroundImage
                BackgroundImage = destBmp
                If Not oldImage Is Nothing Then oldImage.Dispose()
                ' The control's shape comes from ImageHelper.CreateRegion over the new bitmap with
                ' Color.Magenta.
                Me.Region = ImageHelper.CreateRegion(destBmp, Color.Magenta)
                first = True

                myBrush.Dispose()
                srcBmp.Dispose()
                g.Dispose()
            End If
        End If
    End Sub

#End Region

#Region "Control Events"

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)

        Me.m_isMouseOver = True
        SetButton()
        ' The image is rebuilt before the base raises the event, so handlers already see the new
        ' look.
        MyBase.OnMouseEnter(e)

    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)

        Me.m_isMouseOver = False
        SetButton()
        MyBase.OnMouseLeave(e)

    End Sub

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)

        ' A click counts as hover, so the button keeps the hover image after being clicked.
        Me.m_isMouseOver = True
        SetButton()
        ' As a Button does: the form takes this button's DialogResult, which closes a modal dialog.
        If Not Me.FindForm Is Nothing Then Me.FindForm.DialogResult = m_DialogResult
        MyBase.OnClick(e)

    End Sub

#End Region

#Region " IButtonControl Implementation "

    ''' <summary>
    ''' Default-button status has no effect on how this button is drawn.
    ''' </summary>
    Public Sub NotifyDefault(ByVal value As Boolean) Implements System.Windows.Forms.IButtonControl.NotifyDefault
    End Sub

    Public Sub PerformClick() Implements System.Windows.Forms.IButtonControl.PerformClick
        ' OnClick sets the hover flag, so the old value is saved and restored afterwards. The
        ' hover image drawn during the click stays until the next state change.
        Dim wasOver As Boolean = Me.m_isMouseOver

        ' Ensure appearance is updated.
        SetButton()

        Me.OnClick(New System.EventArgs())
        Me.m_isMouseOver = wasOver
    End Sub

    ''' <summary>
    ''' Copied to the containing form in OnClick.
    ''' </summary>
    Public Property DialogResult() As System.Windows.Forms.DialogResult Implements System.Windows.Forms.IButtonControl.DialogResult
        Get
            Return Me.m_DialogResult
        End Get
        Set(ByVal Value As System.Windows.Forms.DialogResult)
            Me.m_DialogResult = Value
        End Set
    End Property

#End Region

#Region "Base Method Overrides"
    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)

        SetButton()
        MyBase.OnTextChanged(e)

    End Sub

    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)

        SetButton()
        MyBase.OnFontChanged(e)

    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)

        Me.m_isMouseDown = False
        SetButton()
        MyBase.OnMouseUp(e)

    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)

        Me.m_isMouseDown = True
        SetButton()
        MyBase.OnMouseDown(e)

    End Sub

    Private Sub Button_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.EnabledChanged
        SetButton()

    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)

        Me.m_fHasFocus = False
        ' Losing focus also clears hover, so the button returns to its normal look even if the
        ' pointer is still over it.
        Me.m_isMouseOver = False
        SetButton()
        MyBase.OnLostFocus(e)

    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)

        Me.m_fHasFocus = True
        SetButton()
        MyBase.OnGotFocus(e)

    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)

        SetButton()
        MyBase.OnVisibleChanged(e)

    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)

        SetButton()
        MyBase.OnEnabledChanged(e)

    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)

        ' The bitmap depends on Width, so every resize rebuilds it. Setting Height inside
        ' SetButton raises SizeChanged again only when the height differs, and that second pass
        ' finds the height already equal.
        SetButton()
        MyBase.OnSizeChanged(e)

    End Sub

#End Region

End Class

' A borderless, themed base form that draws its own title bar and buttons, lets the user drag it
' by its client area, flashes its taskbar entry on request and keeps its window state, position
' and size in per-application settings between sessions. Load runs the setup in a fixed order: lay
' out and hook the buttons, colour skinned buttons, subscribe to AppSettings.SettingsChanged,
' restore saved bounds, load the background image, then adjust the Win32 caption style. A theme
' change repeats the colouring, image and repaint steps and then raises SettingsApplied. Closing
' writes the settings back through SaveWindowSettings, using the same flags and keys that
' RestoreWindowSettings reads.
Partial Public Class TitleBarForm

    Private Declare Function FlashWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal bInvert As Integer) As Integer
    Private Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hWnd As IntPtr, ByVal nIndex As Integer) As Integer
    Private Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    Private Declare Function SetWindowPos Lib "user32" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    Public Delegate Sub SettingsAppliedHandler()

    ''' <summary>
    ''' Fires after the form has applied changed settings.
    ''' </summary>
    Public Event SettingsApplied As SettingsAppliedHandler

    ''' <summary>
    ''' Bit flags: All (3) is State Or Bounds. State controls whether Left/Top are kept and Bounds
    ''' controls Width/Height; WindowState itself is kept whenever the value is not None.
    ''' </summary>
    Public Enum WindowSaveFlags
        None = 0
        State = 1
        Bounds = 2
        All = 3
    End Enum

    ''' <summary>
    ''' Client-relative point of the last MouseDown, used as the drag anchor until the next press.
    ''' </summary>
    Dim m_StartPoint As Point
    Dim m_enuSaveFlags As WindowSaveFlags
    Dim m_blnHideCaption As Boolean
    Dim m_blnActivated As Boolean
    Dim m_blnDragging As Boolean
    Dim m_blnCloseEnabled As Boolean
    Dim m_blnMaximizeEnabled As Boolean
    Dim m_blnMinimizeEnabled As Boolean

    Const GWL_STYLE As Int32 = (-16)

    ''' <summary>
    ''' Both bits of this mask must be set for a window to have a title bar, so the mask is set or
    ''' cleared as a unit.
    ''' </summary>
    Const WS_CAPTION As Int32 = &HC00000

    Const SWP_FRAMECHANGED As Int32 = &H20
    Const SWP_NOMOVE As Int32 = &H2
    Const SWP_NOZORDER As Int32 = &H4
    Const SWP_NOSIZE As Int32 = &H1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region " Form Properties "

    Public Property CloseVisible() As Boolean
        Get
            Return m_blnCloseEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_blnCloseEnabled = Value
            ' Takes effect at once and is applied again at the end of Load, so a value set before
            ' the form is shown is kept.
            Me.CloseButton.Visible = m_blnCloseEnabled
        End Set
    End Property

    Public Property MinimizeVisible() As Boolean
        Get
            Return m_blnMinimizeEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_blnMinimizeEnabled = Value
            ' After Load, this shows the button even when the border is not Sizable, where Load
            ' itself would have hidden it.
            Me.MinimizeButton.Visible = Value
        End Set
    End Property

    Public Property MaximizeVisible() As Boolean
        Get
            Return m_blnMaximizeEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_blnMaximizeEnabled = Value
            Me.MaximizeButton.Visible = Value
        End Set
    End Property

    Public ReadOnly Property IsActiveForm() As Boolean
        Get
            ' Form.ActiveForm is Nothing while another application has focus, so this is then
            ' False.
            Return Form.ActiveForm Is Me
        End Get
    End Property

    Public Property HideCaption() As Boolean
        Get
            Return m_blnHideCaption
        End Get
        Set(ByVal Value As Boolean)
            m_blnHideCaption = Value
            Set_FormBorder()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Resets the cache so that the Windows XP style is temporary disabled
    ''' </summary>
    ''' <remarks>
    ''' Otherwise Windows XP TitleBar is visible, even if disabled,
    ''' until form is first redrawn (Resize, etc.)
    ''' </remarks>
    Private Sub RefreshXPStyle()
        ' With NOMOVE, NOSIZE and NOZORDER the zero position, size and insert-after arguments are
        ' ignored, and FRAMECHANGED only makes Windows recompute and redraw the non-client frame.
        SetWindowPos(Handle, 0, 0, 0, 0, 0, SWP_FRAMECHANGED Or SWP_NOZORDER Or SWP_NOMOVE Or SWP_NOSIZE)
    End Sub

    Private Function Set_FormBorder() As Boolean
        Dim lngNewStyle As Int32

        Try
        ' Starts from the current style so that every bit other than the caption bits stays
        ' unchanged.
        lngNewStyle = GetWindowLong(Handle, GWL_STYLE)
        If m_blnHideCaption Then
            lngNewStyle = lngNewStyle Or WS_CAPTION
        Else
            ' &HFF3FFFFF is the complement of WS_CAPTION (&HC00000), so this clears exactly those
            ' two bits.
            lngNewStyle = lngNewStyle And &HFF3FFFFF
        End If

        SetWindowLong(Handle, GWL_STYLE, lngNewStyle)
        ' Without this frame refresh the old caption would stay on screen until the next resize or
        ' redraw.
        Call RefreshXPStyle()
        ' True when Windows kept the style exactly as written. After a TypeLoadException the
        ' function ends without a Return and so yields False.
        Return (lngNewStyle = GetWindowLong(Handle, GWL_STYLE))
        Catch ex As TypeLoadException
            ' No user32 here (DllNotFound/EntryPointNotFound): the border stays as the form set it.
        End Try
    End Function

#Region " Title Properties "

    ''' <summary>
    ''' Text at the top of the child window
    ''' </summary>
    ''' <value>String: No null-assignment accepted-- use String.Empty</value>
    ''' <returns>String</returns>
    ''' <remarks>Strips whitespace before displaying</remarks>
    Public Property Caption() As String
        Get
            Return Me.lblTitle.Text
        End Get
        Set(ByVal Value As String)
            Me.lblTitle.Text = Value.Trim
        End Set
    End Property

    Public Property TitleImage() As System.Drawing.Image
        Get
            Return Me.lblTitle.Image
        End Get
        Set(ByVal Value As System.Drawing.Image)
            Me.lblTitle.Image = Value
        End Set
    End Property

    Public Property SaveFlags() As WindowSaveFlags
        Get
            Return m_enuSaveFlags
        End Get
        Set(ByVal Value As WindowSaveFlags)
            m_enuSaveFlags = Value
        End Set
    End Property

#End Region

    Private Sub TitleBarForm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' e.X and e.Y are relative to the form, so this is the grab offset inside the window.
        m_StartPoint = New Point(e.X, e.Y)
        m_blnDragging = True
    End Sub

    Private Sub TitleBarForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Move the form if the left button is pressed, if the form was activated,
        ' and if the cursor was located within the interior of the form
        ' (i.e. not flush against the edge)

        Dim EnableMove As Boolean = e.Button = Windows.Forms.MouseButtons.Left
        ' The start-point test rejects a press at exactly (0,0), the top-left corner. Because the
        ' form moves under the cursor, e stays close to the grab point. Example: grab at (10,5),
        ' mouse reported at (14,5), so Left grows by 4 and the cursor is back at offset (10,5).
        If EnableMove And m_blnDragging And Me.WindowState = FormWindowState.Normal And (m_StartPoint.X > 0 Or m_StartPoint.Y > 0) Then
            Left = Left + (e.X - m_StartPoint.X)
            Top = Top + (e.Y - m_StartPoint.Y)
        End If
    End Sub

    Private Sub TitleBarForm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        ' Deactivate the form if the mouse is released
        m_blnDragging = False
    End Sub

#Region " Form Events "

    Private Sub TitleBarForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the form loads, use persistent properties to control
        ' rendering of the form's borders and titlebar.
        ' (that's why this code is in the load function)

        Call Me.LoadLayout()
        ' Nothing means start at this form, so every skinned button among all nested controls is
        ' coloured before the form is shown.
        ApplyThemeForThisForm(Nothing)
        ' From here on, every settings change runs OnThemeChanged for this form.
        AddHandler AppSettings.SettingsChanged, AddressOf OnThemeChanged

        If Not Me.DesignMode Then
            ' Runs before the border and button setup below, so a restored size is already in
            ' place when the layout reacts to Resize.
            RestoreWindowSettings(Me)
        End If
        ApplyThemeData()

        Me.lblTitle.ForeColor = AppSettings.CaptionColor
        Set_FormBorder()
        ' Only a Sizable border gets minimize and maximize buttons, and then only as their
        ' properties allow; any other style always hides both.
        Select Case Me.FormBorderStyle
            Case FormBorderStyle.Sizable
                Me.MaximizeButton.Visible = m_blnMaximizeEnabled
                Me.MinimizeButton.Visible = m_blnMinimizeEnabled
            Case Else
                Me.MaximizeButton.Visible = False
                Me.MinimizeButton.Visible = False
        End Select

        Me.CloseButton.Visible = m_blnCloseEnabled
    End Sub

#End Region

#Region " Theme System "
    Public Sub SaveWindowSettings(ByVal frm As System.Windows.Forms.Form)
        If m_enuSaveFlags <> WindowSaveFlags.None Then
            Dim typState As System.Type = GetType(FormWindowState)
            Dim strApplication As String = Application.ProductName
            ' A minimized state is never stored, so the next start opens Normal or Maximized
            ' instead of hidden on the taskbar.
            If frm.WindowState <> FormWindowState.Minimized Then SaveSetting(strApplication, frm.Name, "WindowState", CStr([Enum].Parse(typState, frm.WindowState.ToString())))
            If frm.WindowState = FormWindowState.Normal Then
                If m_enuSaveFlags = (m_enuSaveFlags Or WindowSaveFlags.State) Then
                    SaveSetting(Application.ProductName, frm.Name, "LEFT", frm.Left.ToString())
                    SaveSetting(Application.ProductName, frm.Name, "Top", frm.Top.ToString())
                End If
                If m_enuSaveFlags = (m_enuSaveFlags Or WindowSaveFlags.Bounds) Then
                    SaveSetting(Application.ProductName, frm.Name, "Width", frm.Width.ToString())
                    SaveSetting(Application.ProductName, frm.Name, "Height", frm.Height.ToString())
                End If
            End If
        End If
    End Sub

    Public Sub RestoreWindowSettings(ByVal frm As System.Windows.Forms.Form)
        If m_enuSaveFlags <> WindowSaveFlags.None Then
            Dim typState As System.Type = GetType(FormWindowState)
            ' The current state serves as the default, so a first run with no stored value keeps
            ' the designer setting. The state is restored first because position and size are
            ' applied only when it comes back Normal.
            frm.WindowState = CType(CInt(GetSetting(Application.ProductName, frm.Name, "WindowState", CStr([Enum].Parse(typState, frm.WindowState.ToString())))), FormWindowState)
            If frm.WindowState = FormWindowState.Normal Then
                If m_enuSaveFlags = (m_enuSaveFlags Or WindowSaveFlags.State) Then
                    ' Each default is the current value, so a missing key leaves that coordinate
                    ' unchanged.
                    frm.Left = CInt(GetSetting(Application.ProductName, frm.Name, "Left", frm.Left.ToString()))
                    frm.Top = CInt(GetSetting(Application.ProductName, frm.Name, "Top", frm.Top.ToString()))
                End If
                If m_enuSaveFlags = (m_enuSaveFlags Or WindowSaveFlags.Bounds) Then
                    frm.Width = CInt(GetSetting(Application.ProductName, frm.Name, "Width", frm.Width.ToString()))
                    frm.Height = CInt(GetSetting(Application.ProductName, frm.Name, "Height", frm.Height.ToString()))
                End If
            End If
        End If
    End Sub

    Private Sub OnThemeChanged()
        ' apply the theme to this form
        ApplyThemeForThisForm(Nothing)
        ' Invalidate(True) repaints the child controls with their new colours; the later
        ' Invalidate covers the form's own title band after the image has changed.
        Me.Invalidate(True)
        Me.lblTitle.ForeColor = AppSettings.CaptionColor
        ApplyThemeData()
        ' tell the titlebar to redraw (with its gradient brush)
        Me.Invalidate()
        ' Raised last, so handlers see colours and background image already applied.
        RaiseEvent SettingsApplied()
    End Sub

    Private Sub ApplyThemeData()
        Dialogs.InitDecideEngine()
        ' The old image is kept until the new one is assigned, so the form never holds a disposed
        ' image.
        Dim oldImage As Image = Me.BackgroundImage
        ' When the file is missing or the setting names no file, the background is cleared rather
        ' than left at the old theme.
        If System.IO.File.Exists(AppSettings.BackgroundImage) Then
            ' read from a copy, so the file is not kept locked
            Me.BackgroundImage = System.Drawing.Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(AppSettings.BackgroundImage)))
        Else
            Me.BackgroundImage = Nothing
        End If
        If Not oldImage Is Nothing Then oldImage.Dispose()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        ' The title band is the top 40 pixels across the full width, shaded from top to bottom
        ' from start colour to end colour, then edged with a raised white border.
        Dim pif As System.Drawing.RectangleF = New System.Drawing.RectangleF(0, 0, Me.Width, 40)
        Dim lin As New System.Drawing.Drawing2D.LinearGradientBrush(pif, AppSettings.TitleBarStartColor, AppSettings.TitleBarEndColor, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(lin, pif)
        ' A new brush is made on each paint because the colours may have changed since the last
        ' one.
        lin.Dispose()
        ControlPaint.DrawBorder(e.Graphics, New System.Drawing.Rectangle(0, 0, Me.Width, 40), Color.White, ButtonBorderStyle.Outset)
    End Sub

    Private Sub TitleBarForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not Me.DesignMode Then
            ' Skipped in the designer so that designing the form writes nothing to the settings
            ' store.
            SaveWindowSettings(Me)
        End If
    End Sub

#End Region

    Public Sub StartFlash()
        ' The tick handler switches the timer off by itself after ten ticks.
        FlashTimer.Enabled = True
    End Sub

    Private Sub FlashTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlashTimer.Tick
        ' A Static local in an instance method is kept per form, so each form counts its own
        ' ticks.
        Static intCount As Integer = 0
        intCount = intCount + 1
        Try
        ' Each call with 1 inverts the caption and taskbar highlight, so successive ticks make it
        ' blink.
        Call FlashWindow(Me.Handle, 1)
        If intCount >= 10 Then
            ' Passing 0 after the tenth tick puts the window back to its normal look, and the
            ' reset count gives the next StartFlash a full ten ticks.
            Call FlashWindow(Me.Handle, 0)
            intCount = 0
            FlashTimer.Enabled = False
        End If
        Catch ex As TypeLoadException
            ' No user32 here to flash the window with: stop trying.
            intCount = 0
            FlashTimer.Enabled = False
        End Try
    End Sub

    Private Sub TitleBarForm_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        ' Set on GotFocus and cleared on LostFocus.
        m_blnActivated = True
    End Sub

    Private Sub TitleBarForm_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles MyBase.ControlAdded
    End Sub

    Private Sub TitleBarForm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        m_blnActivated = False
    End Sub

#Region "Titlebar Logic"

    ''' <summary>
    ''' Places the title bar buttons now and again whenever the form is resized.
    ''' </summary>
    Private Sub LoadLayout()
        ' Called once directly because Resize has not fired yet when Load runs.
        TitleBarLogic(Me, EventArgs.Empty)
        AddHandler Me.Resize, AddressOf TitleBarLogic
    End Sub

    ''' <summary>
    ''' Gives the skinned buttons on Target (this form when Nothing) the theme's text colours.
    ''' </summary>
    Private Sub ApplyThemeForThisForm(ByVal Target As Object)
        If Target Is Nothing Then Target = Me
        ' Recurses into every control, not only buttons, so skinned buttons inside panels or group
        ' boxes are reached too.
        For Each ctl As Control In CType(Target, Control).Controls
            If TypeOf ctl Is SkinnedButton Then
                With CType(ctl, SkinnedButton)
                    .NormalColor = AppSettings.SelectionColor
                    .FocusColor = AppSettings.ErrorColor
                    .DisabledColor = AppSettings.DisabledColor
                End With
            End If
            ApplyThemeForThisForm(ctl)
        Next
    End Sub

    Private Sub Maximize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaximizeButton.Click
        If Me.WindowState <> FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub Minimize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinimizeButton.Click
        If Me.WindowState <> FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Minimized
        End If
    End Sub

    Private Sub TitleBarLogic(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Buttons are placed from the right edge leftward with 2-pixel gaps, using the maximize
        ' button's width for the close slot. Example: width 400 and 20-pixel buttons give close at
        ' 368, maximize at 346 and minimize at 324.
        Me.CloseButton.Left = Me.Width - 12 - Me.MaximizeButton.Width
        Me.MaximizeButton.Left = Me.CloseButton.Left - Me.MaximizeButton.Width - 2
        Me.MinimizeButton.Left = Me.MaximizeButton.Left - Me.MinimizeButton.Width - 2

        ' A maximize or restore also raises Resize, so the image and tooltip follow every change
        ' of state.
        Select Case Me.WindowState
            Case FormWindowState.Maximized
                Me.MaximizeButton.Image = ResourceHelper.LoadImage("upArrow.gif")
                Me.tipMain.SetToolTip(Me.MaximizeButton, "Show Normal")
            Case Else
                Me.MaximizeButton.Image = ResourceHelper.LoadImage("downArrow.gif")
                Me.tipMain.SetToolTip(Me.MaximizeButton, "Show Maximized")
        End Select

        Me.tipMain.SetToolTip(Me.CloseButton, "Close")
    End Sub

    Private Sub lblTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.DoubleClick
        If Me.WindowState <> FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

#End Region

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

End Class

' Wraps a RichTextBox named Editor in a user control with a formatting toolbar and clipboard menu
' items. Content is exposed as RTF, as the selection's RTF, or as plain text. Setting read-only
' also hides the toolbar. Toolbar clicks go to the font dialog or to the bold/italic/underline
' toggling. Keystrokes in the editor are re-raised as KeyPressed.
Option Strict Off
Option Explicit On

Partial Public Class RichTextEditor
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Delegate Sub KeyPressHandler(ByVal sender As Object, ByVal e As KeyPressEventArgs)

    ''' <summary>
    ''' Handlers get the editor as sender and the same KeyPressEventArgs, so setting e.Handled there
    ''' suppresses the character in the editor.
    ''' </summary>
    Public Event KeyPressed As KeyPressHandler

    Public Property IsReadOnly() As Boolean
        Get
            Return Editor.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            Editor.ReadOnly = Value

            ' Hiding the toolbar keeps the formatting buttons from changing a read-only document.
            MainToolBar.Visible = Not Value
        End Set
    End Property

    Public Property RtfContent() As String
        Get
            Return Editor.Rtf
        End Get
        Set(ByVal Value As String)
            ' If Value is not valid RTF, assigning Editor.Rtf throws, and the string is shown
            ' literally as plain text instead; a message box appears only if that also fails.
            Try
                Editor.Rtf = Value
            Catch e As Exception
                Try
                    Editor.Text = Value
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End Try
        End Set
    End Property

    Public Property SelectedRtfContent() As String
        Get
            Return Editor.SelectedRtf
        End Get
        Set(ByVal Value As String)
            ' If the RTF is rejected, the value is appended at the end of the text as plain text
            ' instead of replacing the selection.
            Try
                Editor.SelectedRtf = Value
            Catch e As Exception
                Try
                    Editor.AppendText(Value)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Text reads and writes the editor's text, not the user control's own Text.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return Editor.Text
        End Get
        Set(ByVal Value As String)
            Editor.Text = Value
        End Set
    End Property

    Public Sub SelectAllText()
        Editor.SelectAll()
    End Sub

    'underlying ToolBarButton-click event
    Private Sub MainToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles MainToolBar.ButtonClick
        'dispatch to particular method
        If e.Button Is FontButton Then
            ShowFontDialog()
        Else
            ' Every button other than FontButton is treated as a style toggle.
            ToggleFontStyle()
        End If
    End Sub

    'apply the pushed bold/italic/underline buttons to the selected text
    Private Sub ToggleFontStyle()
        ' The style is rebuilt from all three pushed states rather than flipped. For example, Bold
        ' and Underline pushed gives Bold Or Underline, and releasing Bold leaves only Underline.
        Dim style As FontStyle = FontStyle.Regular
        If BoldButton.Pushed Then style = style Or FontStyle.Bold
        If ItalicButton.Pushed Then style = style Or FontStyle.Italic
        If UnderlineButton.Pushed Then style = style Or FontStyle.Underline

        Dim current As Font = Editor.SelectionFont
        ' SelectionFont is Nothing when the selection mixes fonts, so the editor's own font
        ' supplies the family and size.
        If current Is Nothing Then current = Editor.Font
        Editor.SelectionFont = New Font(current, style)

        'return focus to RichTextBox
        Editor.Focus()
    End Sub

    'display font dialog to change font/color of text
    Private Sub ShowFontDialog()
        'construct the font dialog
        Dim fntdlg As New FontDialog()
        With fntdlg
            'set dialog options & initial value
            .ShowColor = True
            .ShowEffects = True
            ' With nothing selected, the dialog edits the whole control's font and color;
            ' otherwise it edits only the selection's.
            If Editor.SelectedText.Length = 0 Then
                .Font = Editor.Font
                .Color = Editor.ForeColor
            Else
                .Font = Editor.SelectionFont
                .Color = Editor.SelectionColor
            End If

            ' Cancelling the dialog leaves the text unchanged.
            If .ShowDialog(Me) = DialogResult.OK Then
                If Editor.SelectedText.Length = 0 Then
                    'set font
                    Editor.Font = .Font
                    Editor.ForeColor = .Color
                Else
                    'set font
                    Editor.SelectionFont = .Font
                    Editor.SelectionColor = .Color
                End If
            End If
        End With

        'return focus to RichTextBox
        Editor.Focus()
    End Sub

    'emulate hyperlink-handler
    Private Sub Editor_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs)
        'follow specified web address
        System.Diagnostics.Process.Start(e.LinkText)
    End Sub

    'underlying RichTextBox KeyPress event
    Private Sub Editor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Editor.KeyPress
        'raise custom KeyPress event
        RaiseEvent KeyPressed(sender, e)
    End Sub

    'Copy Paste features
    Private Sub CopyMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Editor.Copy()
    End Sub
    ''' <summary>
    ''' Paste, Select All and Cut act on the editor's current selection and the clipboard.
    ''' </summary>
    Private Sub PasteMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteMenu.Click
        Editor.Paste()
    End Sub
    Private Sub SelectAllMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllMenu.Click
        Editor.SelectAll()
    End Sub
    Private Sub CutMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutMenu.Click
        Editor.Cut()
    End Sub

End Class

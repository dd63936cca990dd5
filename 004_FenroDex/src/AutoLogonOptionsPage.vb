' Declares the controls of a tabbed options dialog that derives from TitleBarForm. The controls
' include tab pages, text boxes with browse buttons, color panels, combo boxes, check boxes,
' picture boxes, and file, folder and color dialogs, each held in a Friend WithEvents field. The
' constructor runs the base constructor and then InitializeComponent, and every field stays
' Nothing until that call assigns it. Dispose releases the private _components container before
' handing off to the base class. Because the class is Partial, other declarations of
' AutoLogonOptionsPage compile into this same type.
Partial Public Class AutoLogonOptionsPage
    Inherits TitleBarForm
    Private _isDirty As Boolean

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' MyBase.New finishes building the base form before InitializeComponent creates and places the
    ''' controls. Any setup that touches the fields below has to come after that call, or it will
    ''' meet Nothing and throw.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True on an explicit Dispose call and False when the finalizer runs. Managed
        ' objects such as the component container are released only in the first case, because
        ' during finalization they may already have been collected.
        If disposing Then
            ' _components is Nothing when no component was ever added to it, so this guard keeps
            ' Dispose from throwing a NullReferenceException on a form that holds no non-control
            ' components.
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        ' The base call runs whether disposing is True or False, and it runs last, so the base
        ' form releases its own resources and child controls after this form's container has been
        ' emptied.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets methods in this class attach to a control's events with Handles clauses.
    ''' Assigning a different control to one of these fields detaches those handlers from the old
    ''' instance and attaches them to the new one. Friend makes every field reachable from any code
    ''' in the same assembly, not only from this form.
    ''' </summary>
    Friend WithEvents HoverButtonTextColorLabel As System.Windows.Forms.Label
    Friend WithEvents DisabledButtonTextColorButton As System.Windows.Forms.Button
    Friend WithEvents HoverButtonTextColorButton As System.Windows.Forms.Button
    Friend WithEvents HoverButtonTextColorPanel As System.Windows.Forms.Panel
    Friend WithEvents NormalButtonTextColorLabel As System.Windows.Forms.Label
    Friend WithEvents NormalButtonTextColorButton As System.Windows.Forms.Button
    Friend WithEvents NormalButtonTextColorPanel As System.Windows.Forms.Panel
    Friend WithEvents DisabledButtonImageButton As System.Windows.Forms.Button
    Friend WithEvents DisabledButtonImageLabel As System.Windows.Forms.Label
    Friend WithEvents DisabledButtonImageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HoverButtonImageButton As System.Windows.Forms.Button
    Friend WithEvents DisabledButtonTextColorLabel As System.Windows.Forms.Label
    Friend WithEvents HoverButtonImageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SoundsTab As System.Windows.Forms.TabPage
    Friend WithEvents PressedButtonImageButton As System.Windows.Forms.Button
    Friend WithEvents UserLoggedOnLabel As System.Windows.Forms.Label
    Friend WithEvents UserLoggedOnTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserLoggedOnButton As System.Windows.Forms.Button
    Friend WithEvents UserLoggedOffTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UserLoggedOffLabel As System.Windows.Forms.Label
    Friend WithEvents UserLoggedOffButton As System.Windows.Forms.Button
    Friend WithEvents NewMessageArrivalTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NewMessageArrivalLabel As System.Windows.Forms.Label
    Friend WithEvents AlertEventLabel As System.Windows.Forms.Label
    Friend WithEvents PressedButtonImageLabel As System.Windows.Forms.Label
    Friend WithEvents ReminderEventTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ReminderEventLabel As System.Windows.Forms.Label
    Friend WithEvents ReminderEventButton As System.Windows.Forms.Button
    Friend WithEvents ChatMessageReceivedTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ChatMessageReceivedLabel As System.Windows.Forms.Label
    Friend WithEvents ChatMessageReceivedButton As System.Windows.Forms.Button
    Friend WithEvents NewMessageArrivalButton As System.Windows.Forms.Button
    Friend WithEvents AlertEventTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AlertEventButton As System.Windows.Forms.Button
    Friend WithEvents EmployeeStatusInComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AutoSetStatusCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EmployeeStatusInLabel As System.Windows.Forms.Label
    Friend WithEvents PressedButtonImageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EmployeeStatusOutLabel As System.Windows.Forms.Label
    Friend WithEvents EmployeeStatusOutComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SignOutCommentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SignOutCommentLabel As System.Windows.Forms.Label
    Friend WithEvents ServerDescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AnnounceServerCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents UserLoggedOnPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents UserLoggedOffPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents NewMessagePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents AlertPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ReminderPictureBox As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Shadows hides the inherited member named CancelButton behind this SkinnedButton field. Code
    ''' that refers to CancelButton through an AutoLogonOptionsPage reference reaches this field,
    ''' while code holding the object as a base-class reference still reaches the inherited member.
    ''' </summary>
    Friend Shadows WithEvents CancelButton As SkinnedButton
    Friend WithEvents NormalButtonImageButton As System.Windows.Forms.Button
    Friend WithEvents IncomingChatPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents OkButton As SkinnedButton
    Friend WithEvents PlaySoundsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ChunkSizeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents MaximumAttachmentSizeLabel As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents MaximumAttachmentSizeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents PhoneMessageReceivedPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents PhoneMessageReceivedTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NormalButtonImageLabel As System.Windows.Forms.Label
    Friend WithEvents InboxWarningLimitLabel As System.Windows.Forms.Label
    Friend WithEvents AppearanceTab As System.Windows.Forms.TabPage
    Friend WithEvents AvailableStatusColorPanel As System.Windows.Forms.Panel
    Friend WithEvents AvailableStatusColorButton As System.Windows.Forms.Button
    Friend WithEvents AvailableStatusColorLabel As System.Windows.Forms.Label
    Friend WithEvents AutoLogonCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MainToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AllowChatCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NormalButtonImageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FileOptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ChunkSizeLabel As System.Windows.Forms.Label
    Friend WithEvents DownLoadPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DownLoadPathLabel As System.Windows.Forms.Label
    Friend WithEvents AllowFileTransfersCheckBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' FolderBrowserDialog, ColorDialog (106) and OpenFileDialog (125) are components rather than
    ''' controls. They take up no space on the form and appear only when ShowDialog is called on
    ''' them, which returns a DialogResult telling whether the user confirmed a choice.
    ''' </summary>
    Friend WithEvents FolderDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FolderButton As System.Windows.Forms.Button
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents SystemOptionsTab As System.Windows.Forms.TabPage
    Friend WithEvents TextBackColorButton As System.Windows.Forms.Button
    Friend WithEvents TextBackColorPanel As System.Windows.Forms.Panel
    Friend WithEvents TabImageList As System.Windows.Forms.ImageList
    Friend WithEvents TextBackColorLabel As System.Windows.Forms.Label
    Friend WithEvents ServerOptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents TextForeColorLabel As System.Windows.Forms.Label
    Friend WithEvents TextForeColorPanel As System.Windows.Forms.Panel
    Friend WithEvents TextForeColorButton As System.Windows.Forms.Button
    Friend WithEvents TitleBarForeColorPanel As System.Windows.Forms.Panel
    Friend WithEvents TitleBarForeColorButton As System.Windows.Forms.Button
    Friend WithEvents DisabledButtonTextColorPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TitleBarForeColorLabel As System.Windows.Forms.Label
    Friend WithEvents TitleBarStartColorPanel As System.Windows.Forms.Panel
    Friend WithEvents TitleBarStartColorButton As System.Windows.Forms.Button
    Friend WithEvents TitleBarStartColorLabel As System.Windows.Forms.Label
    Friend WithEvents TitleBarEndColorPanel As System.Windows.Forms.Panel
    Friend WithEvents FileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TitleBarEndColorButton As System.Windows.Forms.Button
    Friend WithEvents TitleBarEndColorLabel As System.Windows.Forms.Label
    Friend WithEvents LabelForeColorPanel As System.Windows.Forms.Panel
    Friend WithEvents LabelForeColorButton As System.Windows.Forms.Button
    Friend WithEvents LabelForeColorLabel As System.Windows.Forms.Label
    Friend WithEvents BackgroundImageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BackgroundImageLabel As System.Windows.Forms.Label
    Friend WithEvents BackgroundImageButton As System.Windows.Forms.Button
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    ''' <summary>
    ''' The IContainer holds non-control components. Disposing it in Dispose disposes every
    ''' component that was added to it, while controls placed on the form are released through the
    ''' form's own Controls collection instead.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
#End Region
End Class

' Declares control fields for part of the AutoLogonOptionsPage form, using WithEvents so that
' methods in the class can handle their events through Handles clauses.
Imports System.Drawing.Color
Imports System.Runtime.Remoting
Imports RemotingObjects

Partial Public Class AutoLogonOptionsPage
    Inherits TitleBarForm

#Region " Appearance "

    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these controls.
    ''' </summary>
    Friend WithEvents PhoneMessageReceivedLabel As System.Windows.Forms.Label
    Friend WithEvents PhoneMessageReceivedButton As System.Windows.Forms.Button
    Friend WithEvents InboxWarningLimitComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents UnAvailableStatusColorPanel As System.Windows.Forms.Panel
    Friend WithEvents UnAvailableStatusColorButton As System.Windows.Forms.Button
    Friend WithEvents StatusColorTitleLabel As System.Windows.Forms.Label

#End Region

End Class

' A menu entry that carries an Attachment2 record along with its caption and an icon loaded
' through ResourceHelper, so whoever handles the item can read back the attachment it was built
' for.
Imports RemotingObjects

Public Class AttachmentMessage : Inherits IconMenuItem
    Private _attachment As RemotingObjects.Attachment2

    Public Sub New(ByVal Attachment As RemotingObjects.Attachment2, ByVal Text As String)
        MyBase.New(Text, ResourceHelper.LoadIcon(TextDecoder.DecodeText("", 764291962)))
        _attachment = Attachment
    End Sub

    Public Property Attachment() As RemotingObjects.Attachment2
        Get
            Return _attachment
        End Get
        Set(ByVal Value As RemotingObjects.Attachment2)
            _attachment = Value
        End Set
    End Property
End Class

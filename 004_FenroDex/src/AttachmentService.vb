' Passes each incoming attachment chunk (id, offset, total file size and bytes) to local handlers
' by raising SendAttachmentEvent, then returns the Cancel flag as it stands after they run.
Imports RemotingObjects

Public Class AttachmentService
    Inherits MarshalByRefObject
    Implements FileTransferService

#Region " FileTransferService Members "

    Public Event SendAttachmentEvent As FileTransferService.SendAttachmentHandler Implements FileTransferService.SendAttachmentEvent

    Public Function SendAttachment(ByVal AttachmentID As Integer, ByVal OffSet As Long, ByVal FileSize As Long, ByVal Data() As Byte) As Boolean Implements FileTransferService.SendAttachment

        ' Cancel starts False, so with no handler attached the call returns False.
        Dim Cancel As Boolean
        RaiseEvent SendAttachmentEvent(AttachmentID, OffSet, FileSize, Data, Cancel)
        Return Cancel

    End Function

#End Region

End Class

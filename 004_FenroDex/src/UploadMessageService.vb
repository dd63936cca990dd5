Imports System.Runtime.Remoting
Imports RemotingObjects

''' <summary>
''' Remote callers reach this object through a proxy, so its events run here.
''' </summary>
Public Class UploadMessageService
    Inherits MarshalByRefObject
    Implements MessageUploader

    Public Event UploadMessageEvent As MessageUploader.UploadMessageHandler
    Public Event MessageFinishedEvent As MessageUploader.MessageFinishedHandler

    Public Function UploadMessage(ByVal OffSet As Integer, ByVal DataLength As Integer, ByVal MessageData() As Byte) As Integer Implements MessageUploader.UploadMessage
        Dim i As Integer
        ' With no subscriber attached, nothing runs and 0 is returned.
        RaiseEvent UploadMessageEvent(OffSet, DataLength, MessageData, i)

        Return i
    End Function
    Public Sub MessageFinished() Implements MessageUploader.MessageFinished
        RaiseEvent MessageFinishedEvent()
    End Sub
End Class

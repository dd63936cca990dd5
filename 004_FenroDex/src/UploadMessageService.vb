' Remotable endpoint that relays each uploaded chunk and the end-of-message call to subscribers of
' its two events.
Imports System.Runtime.Remoting
Imports RemotingObjects

Public Class UploadMessageService
    Inherits MarshalByRefObject
    Implements RemotingObjects.MessageUploader

    Public Event UploadMessageEvent As RemotingObjects.MessageUploader.UploadMessageHandler Implements RemotingObjects.MessageUploader.UploadMessageEvent
    Public Event MessageFinishedEvent As RemotingObjects.MessageUploader.MessageFinishedHandler Implements RemotingObjects.MessageUploader.MessageFinishedEvent

    Public Function UploadMessage(ByVal OffSet As Integer, ByVal DataLength As Integer, ByVal MessageData() As Byte) As Integer Implements RemotingObjects.MessageUploader.UploadMessage
        Dim i As Integer
        ' i starts at 0, and RaiseEvent does nothing when no handler is attached, so 0 is returned
        ' in that case.
        RaiseEvent UploadMessageEvent(OffSet, DataLength, MessageData, i)

        Return i
    End Function
    ''' <summary>
    ''' Carries no data, so subscribers receive only the signal.
    ''' </summary>
    Public Sub MessageFinished() Implements RemotingObjects.MessageUploader.MessageFinished
        RaiseEvent MessageFinishedEvent()
    End Sub
End Class

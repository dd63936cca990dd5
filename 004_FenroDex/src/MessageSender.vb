Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading
Imports RemotingObjects

''' <summary>
''' Sends a message, attachments and all, to the server through its MessageUploader:
''' the serialized message goes up in AppSettings.ChunkSize chunks on a background thread.
''' </summary>
Public Class MessageSender

    Public Delegate Sub CompletedHandler(ByVal Success As Boolean, ByVal ErrorText As String)
    Private _completed As CompletedHandler

    ' The upload starts when its end is first listened for (WithEvents hooks up
    ' after the constructor), so the result can't be raised to no one.
    Public Custom Event Completed As CompletedHandler
        AddHandler(ByVal value As CompletedHandler)
            _completed = CType([Delegate].Combine(_completed, value), CompletedHandler)
            If Not _started Then
                _started = True
                _thread.Start()
            End If
        End AddHandler
        RemoveHandler(ByVal value As CompletedHandler)
            _completed = CType([Delegate].Remove(_completed, value), CompletedHandler)
        End RemoveHandler
        RaiseEvent(ByVal Success As Boolean, ByVal ErrorText As String)
            If Not _completed Is Nothing Then _completed.Invoke(Success, ErrorText)
        End RaiseEvent
    End Event
    Public Event ProgressChanged(ByVal BytesSent As Integer, ByVal BytesTotal As Integer)

    Private _thread As Thread
    Private _uploader As RemotingObjects.MessageUploader
    Private _message As Message2
    Private _cancel As Boolean
    Private _started As Boolean

    Public Sub New(ByVal Uploader As RemotingObjects.MessageUploader, ByVal Message As Message2)
        _uploader = Uploader
        _message = Message

        _thread = New Thread(AddressOf SendMessage)
        With _thread
            .IsBackground = True
            .Priority = ThreadPriority.Lowest
            .Name = "SendMessageThread"
        End With
    End Sub

    Public Sub Cancel()
        _cancel = True
    End Sub

    Public Function IsBusy() As Boolean
        Return _thread.IsAlive
    End Function

    Private Sub SendMessage()
        Dim oStream As New MemoryStream
        Dim b As Byte()
        Dim nSent As Integer
        Dim nTotal As Integer
        Dim iPacketSize As Integer = AppSettings.ChunkSize

        Try
            Dim oFormatter As New BinaryFormatter
            oFormatter.Serialize(oStream, _message)
            nTotal = CInt(oStream.Length)
            oStream.Position = 0

            While nSent < nTotal
                If _cancel Then
                    RaiseEvent Completed(False, String.Empty)
                    Exit Sub
                End If
                If nSent + iPacketSize > nTotal Then iPacketSize = nTotal - nSent
                b = New Byte(iPacketSize - 1) {}
                oStream.Read(b, 0, b.Length)

                _uploader.UploadMessage(nSent, nTotal, b)
                nSent += iPacketSize
                RaiseEvent ProgressChanged(nSent, nTotal)
            End While

            _uploader.MessageFinished()
            RaiseEvent Completed(True, String.Empty)
        Catch ex As Exception
            RaiseEvent Completed(False, ex.Message)
        Finally
            oStream.Close()
        End Try
    End Sub

End Class

' Sends an in-memory attachment to a FileTransferService in fixed-size chunks on a background
' thread that the constructor starts itself. Each chunk goes out with the attachment ID, its start
' offset and the total size, so the receiver can place it.
Imports System.IO
Imports System.Threading
Imports RemotingObjects

Public Class AttachmentUploader
    Private _thread As Thread
    Private _fileTransfer As FileTransferService
    Private _attachmentID As Integer
    Private _data As Byte()


    Public Sub New(ByVal FileTransfer As FileTransferService, ByVal AttachmentID As Integer, ByVal Data As Byte())
        _fileTransfer = FileTransfer
        _attachmentID = AttachmentID
        _data = Data

        ' All three fields are assigned before the thread starts, because UploadFile reads them as
        ' soon as it runs.
        _thread = New Thread(AddressOf UploadFile)
        With _thread
            .IsBackground = True
            .Priority = ThreadPriority.Lowest
            .Name = "UploadFileThread"
        End With

        _thread.Start()

    End Sub
    Private Sub UploadFile()
        Dim oStream As MemoryStream
        Dim b As Byte()
        Dim nTempLastBytes As Long
        Dim bError As Boolean
        Dim iPacketSize As Integer
        Dim nFileSize As Long

        nFileSize = _data.Length
        iPacketSize = AppSettings.ChunkSize
        nTempLastBytes = 0

        bError = False
        oStream = New MemoryStream(_data)

        Try
            oStream.Position = 0
            ' Stops once every byte has been sent or as soon as SendAttachment returns True.
            While Not (nTempLastBytes >= nFileSize Or bError)
                ' Shrinks only the last chunk: with 10 bytes and a ChunkSize of 4, chunks of 4, 4
                ' and 2 bytes start at offsets 0, 4 and 8.
                If nTempLastBytes + iPacketSize > nFileSize Then iPacketSize = CInt(nFileSize - nTempLastBytes)
                b = New Byte(iPacketSize - 1) {}
                oStream.Read(b, 0, b.Length)

                bError = _fileTransfer.SendAttachment(_attachmentID, nTempLastBytes, nFileSize, b)
                nTempLastBytes += iPacketSize
            End While

            oStream.Close()
            ' After a full pass the held buffer is replaced by a one-byte array, so this object no
            ' longer keeps the whole attachment.
            _data = New Byte() {0}
        Catch e As Exception
            bError = True

        End Try
    End Sub

End Class

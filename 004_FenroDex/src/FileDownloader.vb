' Copies a remote file to a local path one chunk at a time. Download deletes any earlier file,
' then asks the client for byte ranges of AppSettings.ChunkSize from offset 0 up to the metadata's
' FileSize, appending each one and raising DownloadRefreshStatus. A socket or application error,
' or HasFailed being set from outside, cancels the transfer and ends the loop. At the end the
' stream is closed, a failed download's partial file is deleted and DownloadFinished is raised;
' otherwise DownloadSucceeded carries the metadata. IsFinished turns true after either outcome.
Imports System.IO
Imports System.Net.Sockets
Imports RemotingObjects

Public Class FileDownloader

#Region " Declarations "

    Public Delegate Sub CompletedHandler()
    Public Delegate Sub ProgressHandler(ByVal BytesSent As Long, ByVal FileSize As Long)
    Public Delegate Sub TransferFinishedHandler(ByVal Data As FileMetadata)

    Public Event DownloadRefreshStatus As ProgressHandler
    Public Event DownloadSucceeded As TransferFinishedHandler
    Public Event DownloadFinished As CompletedHandler

    Private _hasFailed As Boolean
    Private _isFinished As Boolean
    Private _client As ChatClient
    Private _transferId As Guid
    Private _fileData As FileMetadata
    Private _saveFileName As String

#End Region

    Public Sub New(ByVal GUID As Guid, ByVal Data As FileMetadata, ByVal Client As ChatClient, ByVal SaveFileName As String)

        Me._fileData = Data
        Me._client = Client
        Me._transferId = GUID
        Me._hasFailed = False
        Me._isFinished = False
        Me._saveFileName = String.Empty
        Me._saveFileName = SaveFileName

    End Sub

#Region " Properties "

    Public WriteOnly Property HasFailed() As Boolean
        Set(ByVal Value As Boolean)
            Me._hasFailed = Value
        End Set
    End Property

    Public ReadOnly Property IsFinished() As Boolean
        Get
            Return Me._isFinished
        End Get
    End Property


#End Region

    Public Sub Download()

        Dim intRead As Integer
        Dim LastByteRead As Long

        Dim intFileSize As Long = Me._fileData.FileSize
        intRead = AppSettings.ChunkSize

        Dim sSaveFileName As String = Me._saveFileName

        Dim oStream As FileStream

        ' The stream opens in Append mode, so a leftover file would otherwise get the new bytes
        ' added after its old content.
        If File.Exists(Me._saveFileName) Then File.Delete(Me._saveFileName)

        Try

            oStream = New FileStream(sSaveFileName, FileMode.Append, FileAccess.Write)

            AppState.EnsureConnection()

            While LastByteRead < intFileSize

                ' Shortens only the last request: with FileSize 2500 and ChunkSize 1000, the
                ' requests are 0+1000, 1000+1000 and 2000+500.
                If LastByteRead + intRead > intFileSize Then intRead = intFileSize - LastByteRead

                Try

                    With Me._client

                        Dim oData() As Byte = .RequestFile(Me._transferId, LastByteRead, intRead)
                        SyncLock oStream

                            oStream.Write(oData, 0, oData.Length)

                        End SyncLock
                        ' Reports the offset before this chunk is counted, so in the 2500-byte
                        ' example the last report is 2000 of 2500.
                        RaiseEvent DownloadRefreshStatus(LastByteRead, intFileSize)
                        LastByteRead += intRead

                    End With

                Catch ex As SocketException

                    MsgBox("" & ex.ToString, MsgBoxStyle.Exclamation, "")
                    Me._hasFailed = True

                Catch ex As ApplicationException

                    'catch any errors that result in crap being filled into the file and delete it.
                    MsgBox(ex.Message)
                    Me.HasFailed = True

                End Try

                ' Checked after every chunk, so an error or an outside HasFailed stops the loop
                ' and cancels the transfer on the client.
                If Me._hasFailed Then

                    Me._client.CancelTransfer(Me._transferId)
                    Exit While

                End If

            End While

        Catch ex As Exception

            ' Catches errors outside the chunk loop, such as opening the file or EnsureConnection,
            ' and marks the download failed without calling CancelTransfer.
            MsgBox(ex.Message & Chr(10) & Chr(13) & ex.ToString, MsgBoxStyle.Information, "Unexpected Error")
            Me._hasFailed = True

        Finally

            If Not oStream Is Nothing Then oStream.Close()

            ' Runs on both paths and raises exactly one of the two completion events.
            If Me._hasFailed Then

                If File.Exists(sSaveFileName) Then File.Delete(sSaveFileName)
                RaiseEvent DownloadFinished()

            Else

                RaiseEvent DownloadSucceeded(Me._fileData)

            End If

            Me._isFinished = True

        End Try

    End Sub

End Class

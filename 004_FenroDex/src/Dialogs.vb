Imports System.Threading

''' <summary>
''' The sounds the program plays: each caller passes the sound file that AppSettings names
''' (logged on/off, alert, reminder, chat, new message). A sound that can't be played here
''' (no file, no sound device, an empty name) is skipped.
''' </summary>
Module Dialogs

    ' Called as a window applies its theme; the sounds need nothing prepared.
    Public Sub InitDecideEngine()
    End Sub

    Public Sub PlaySound(ByVal SoundFile As String, ByVal Wait As Boolean)
        If SoundFile Is Nothing OrElse Not System.IO.File.Exists(SoundFile) Then Exit Sub
        If Wait Then
            PlayFile(SoundFile)
        Else
            Dim oThread As New Thread(AddressOf PlayFile)
            oThread.IsBackground = True
            oThread.Start(SoundFile)
        End If
    End Sub

    Private Sub PlayFile(ByVal SoundFile As Object)
        Try
            Using oPlayer As New System.Media.SoundPlayer(CStr(SoundFile))
                oPlayer.PlaySync()
            End Using
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

End Module

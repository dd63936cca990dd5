' Downloads an attachment to a file the user picks, shows the download's progress, and lets the
' user cancel or open the finished file. GetLocalFileName asks for a path and starts the download
' through AppState.EmployeeService. Each chunk raised by _FileTransfer's SendAttachmentEvent is
' written by WriteBytes, which hands progress to UpdateProgress on the form's thread. The
' _Cancelled flag links the Cancel button, the chunk handler and the progress update.
Imports System.IO
Imports RemotingObjects

Public Class FileTransferForm2

    ''' <summary>
    ''' WithEvents routes SendAttachmentEvent to WriteBytes, so it is assigned before
    ''' GetFullAttachment is called.
    ''' </summary>
    Private WithEvents _FileTransfer As FileTransferService

    Private _Attachment As Attachment2
    Private _LocalFileName As String = String.Empty

    ''' <summary>
    ''' Set on the UI thread or in WriteBytes, and returned to the sender through WriteBytes' ByRef
    ''' Cancel argument.
    ''' </summary>
    Private _Cancelled As Boolean = False

    Private Delegate Sub ProgressCallback(ByVal BytesTransferred As Integer, ByVal FileSize As Integer)


    Public Sub New(ByVal Attachment As Attachment2)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        _Attachment = Attachment

    End Sub

    Private Sub FileTransferForm2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Public Sub ConfirmAndClose()

        ' The form closes only when the save dialog is dismissed; otherwise it stays open to show
        ' progress.
        If Not GetLocalFileName() Then
            Me.Close()
            Return
        End If

    End Sub

    Private Function GetLocalFileName() As Boolean
        Dim dlgSave As New SaveFileDialog


        dlgSave.Title = "Select Save Location"

        With dlgSave
            .FileName = _Attachment.FileName
            .Filter = "All Files (*.*)|*.*"
            .OverwritePrompt = True
        End With

        If Not dlgSave.ShowDialog(Me) = DialogResult.OK Then Return False

        _LocalFileName = dlgSave.FileName

        ' WriteBytes opens with OpenOrCreate and seeks, so an older, longer file would keep its
        ' extra trailing bytes unless deleted first.
        If File.Exists(_LocalFileName) Then
            File.Delete(_LocalFileName)
        End If

        FileNameLabel.Text = Path.GetFileName(_LocalFileName)

        _FileTransfer = New AttachmentService

        AppState.EmployeeService.GetFullAttachment(_Attachment.ID, _FileTransfer)

        Return True

    End Function

    Private Sub UpdateProgress(ByVal BytesTransferred As Integer, ByVal FileSize As Integer)

        BytesProgressBar.Maximum = FileSize
        BytesProgressBar.Value = BytesTransferred

        FileSizeLabel.Text = "File Size: " & StaffHelpers.FormatByteSize(FileSize)
        BytesSentLabel.Text = "Bytes Read: " & StaffHelpers.FormatByteSize(BytesTransferred)

        ' For example, 512 of 2048 bytes shows 25%.
        PercentLabel.Text = FormatPercent(BytesTransferred / FileSize)

        ' At or past the full size, the download counts as complete and the Cancel button becomes
        ' Close.
        If BytesTransferred >= FileSize Then

            OpenButton.Enabled = True

            CancelButton.Text = "Close"

        End If

        If _Cancelled Then Me.Close()

    End Sub

    ''' <summary>
    ''' Each chunk is written at its own Offset; a 1024-byte chunk at offset 4096 reports 5120 bytes
    ''' done.
    ''' </summary>
    Private Sub WriteBytes(ByVal AttachmentID As Integer, ByVal Offset As Long, ByVal FileSize As Long, ByVal FileData As Byte(), ByRef Cancel As Boolean) Handles _FileTransfer.SendAttachmentEvent

        Dim outStream As New FileStream(_LocalFileName, FileMode.OpenOrCreate, FileAccess.Write)

        Try

            outStream.Seek(Offset, SeekOrigin.Begin)
            outStream.Write(FileData, 0, FileData.Length)
            outStream.Close()

            Cancel = _Cancelled

            ' report the progress on the form's thread
            Me.BeginInvoke(New ProgressCallback(AddressOf UpdateProgress), New Object() {CInt(Offset + FileData.Length), CInt(FileSize)})

        Catch Exception As Exception

            MsgBox(Exception.Message, MsgBoxStyle.Exclamation, "")
            _Cancelled = True
            ' closed on the form's thread
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))

        Finally

            outStream.Close()

        End Try

    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        ' An enabled Open button means the download finished; before that, Cancel only sets the
        ' flag, and the next progress update closes the form.
        If OpenButton.Enabled Then

            Me.Close()

        Else
            _Cancelled = True

        End If

    End Sub

    Private Sub OpenButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenButton.Click
        Try
            System.Diagnostics.Process.Start(_LocalFileName)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "")
        End Try
    End Sub

End Class

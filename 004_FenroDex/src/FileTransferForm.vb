' Shows a download dialog that runs a FileDownloader on a background thread started when the form
' loads, and reflects the worker's events in labels and a progress bar. DownloadRefreshStatus
' updates the byte counts, percent and time-remaining estimate, DownloadSucceeded switches the
' form into a completed state, and DownloadFinished closes the form by posting to the UI thread.
' Cancel suspends the transfer thread while the user confirms. The Open button hands the saved
' path to the shell.
Imports System.Threading
Imports RemotingObjects

Public Class FileTransferForm

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses for DownloadFinished, DownloadRefreshStatus and
    ''' DownloadSucceeded bind to whichever instance is assigned here.
    ''' </summary>
    Private WithEvents _FileWorker As FileDownloader

    Private thXferThread As Thread
    ''' <summary>
    ''' Set once on Load as the transfer start time; TimeToString measures elapsed seconds from it.
    ''' </summary>
    Private dtLastBlock As DateTime
    Private ptWindowLocation As Point
    ''' <summary>
    ''' Keeps the save path given to the constructor so btnOpen_Click can open the downloaded file.
    ''' </summary>
    Dim _strPathSaveFolder As String = String.Empty

    Sub New(ByVal GUID As Guid, ByVal Data As FileMetadata, ByVal Client As ChatClient, ByVal SaveFileName As String)
        MyBase.New()
        InitializeComponent()
        Try
            Me.FileNameLabel.Text = Data.FileName
            _strPathSaveFolder = SaveFileName
            _FileWorker = New FileDownloader(GUID, Data, Client, SaveFileName)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & vbCrLf & ex.ToString(), MsgBoxStyle.Information, "Loader Error")
        End Try
        ' Attached here rather than with Handles; the download thread is only created once the
        ' window has loaded.
        AddHandler Me.Load, AddressOf FileTransferForm_Load
    End Sub

    'start the download on its own thread once the window is up
    Private Sub FileTransferForm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        dtLastBlock = Now
        thXferThread = New Thread(AddressOf _FileWorker.Download)
        ' A background thread does not keep the process running if the window goes away
        ' mid-transfer.
        thXferThread.IsBackground = True
        thXferThread.Start()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        'on a cancel, if bFinished     =    true, play nice and leave, otherwise
        'pop a message box asking the user if they really want to cancel this xfer
        Static bFinished As Boolean = False
        ' Compares the whole ThreadState value, so only a running background thread with no other
        ' state flags counts as active; any other state, such as a finished thread, just closes
        ' the form.
        If thXferThread.ThreadState = System.Threading.ThreadState.Background Then
            ' The transfer pauses while the prompt is open, and it is resumed below whichever
            ' answer is given.
            thXferThread.Suspend()
            Select Case (MsgBox("Are you sure you want to abort this download?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Cancel"))
                Case vbYes
                    Me._FileWorker.HasFailed = True
                    If bFinished Then thXferThread.Abort()
                    bFinished = True
            End Select
            thXferThread.Resume()
        Else
            Me.Close()
        End If
    End Sub

#Region "delegates and calls"
    Private Delegate Sub CloseDelegate()
    Private Delegate Sub ProgressHandler(ByVal BytesSent As Long, ByVal FileSize As Long)
    Private Sub DownloadFinishedEvent() Handles _FileWorker.DownloadFinished
        ' BeginInvoke queues the close on the form's own thread, since the worker's events can
        ' arrive from the transfer thread.
        Me.BeginInvoke(New CloseDelegate(AddressOf DownloadFinishedHandler))
    End Sub
    Private Sub DownloadFinishedHandler()
        Me.Close()
    End Sub

#End Region

    Private Sub ChangeStatus(ByVal BytesSent As Long, ByVal FileSize As Long) Handles _FileWorker.DownloadRefreshStatus
        'Updates our GUI's progress, etc
        Static rundate As Date = Now
        Me.FileSizeLabel.Text = "Total Bytes: " & StaffHelpers.FormatByteSize(FileSize)
        Me.BytesSentLabel.Text = "Bytes Transfered: " & StaffHelpers.FormatByteSize(BytesSent)
        Me.PercentLabel.Text = FormatPercent(BytesSent / FileSize)
        If (Math.Abs(DateDiff(DateInterval.Second, rundate, Now)) > 0) Then
            Me.TimeRemainingLabel.Text = TimeToString(BytesSent, FileSize)
            rundate = Now
        End If
        With (Me.TransferProgressBar)
            .Minimum = 0         'Min number to transfer
            .Maximum = 100  'Max number (percent, as a file may be larger than an Integer)
            ' Integer division on Long keeps the value within 0 to 100; for example, 512 of 2048
            ' bytes gives 51200 \ 2048 = 25.
            .Value = CInt(BytesSent * 100 \ FileSize)   'Current value
        End With
    End Sub

    Private Function TimeToString(ByVal BytesSent As Long, ByVal FileSize As Long) As String
        Dim elapsedSeconds As Long
        Dim fixedHours As Integer
        Dim fixedMins As Integer
        Dim fixedSeconds As Integer
        Dim totalSeconds As Long
        Dim sizeRatio As Double
        Dim retStr As String = String.Empty
        Try
            If (BytesSent > 0) Then
                'Update TimeRemainingLabel, by calculating how much of file has been transferred, and how long time has passed
                elapsedSeconds = Math.Abs(DateDiff(DateInterval.Second, dtLastBlock, Now()))

                sizeRatio = (FileSize / BytesSent)

                ' Projects total time from the fraction done and subtracts time already spent: 30
                ' seconds elapsed with a quarter sent gives ratio 4, 120 total, 90 remaining.
                totalSeconds = CLng(Math.Round((elapsedSeconds * sizeRatio))) - elapsedSeconds

                fixedHours = 0
                fixedMins = 0
                fixedSeconds = 0
                If (totalSeconds > 60) Then
                    If (totalSeconds >= 3600) Then fixedHours = CInt(Fix(totalSeconds / 3600))
                    fixedMins = CInt(Fix((totalSeconds Mod 3600) / 60))
                End If

                ' For 90 seconds this gives "01:30", for 3725 "1:02:05", and under a minute just
                ' the seconds, such as "45"; exactly 60 is not over 60, so minutes stay 0 and the
                ' seconds are forced to 60.
                fixedSeconds = CInt(Fix(totalSeconds Mod 60))
                If (totalSeconds = 60) Then fixedSeconds = 60

                If (fixedHours > 0) Then
                    retStr = String.Format("{0}:", fixedHours)
                End If
                If (retStr.Length > 0 Or fixedMins > 0) Then
                    retStr = retStr + String.Format("{0:00}:", fixedMins)
                End If
                retStr += String.Format("{0:00}", fixedSeconds)
            End If
        Catch e As Exception
            Console.WriteLine(e.ToString())
        End Try
        ' With nothing sent yet, only the prefix is returned.
        Return "Time Remaining: " + retStr
    End Function

    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub _FileWorker_DownloadSucceeded(ByVal Data As FileMetadata) Handles _FileWorker.DownloadSucceeded
        Try
            Me.PercentLabel.Text = "100%"
            Me.TransferProgressBar.Value = Me.TransferProgressBar.Maximum
            Me.FileSizeLabel.Text = "File Size: " & Data.FileSize.ToString
            Me.BytesSentLabel.Text = "Bytes Transferred: " & Data.FileSize.ToString
            Me.TimeRemainingLabel.Text = "Transfer Completed Successfully"
            Me.CancelButton.Text = "&Close"
        Catch ex As Exception
        End Try
        Me.OpenButton.Enabled = True
        ' CloseForm is added alongside btnCancel_Click, so a later click on the relabelled button
        ' runs both handlers.
        AddHandler Me.CancelButton.Click, AddressOf CloseForm
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButton.Click
        Try
            ' Starting a file path through the shell opens it with its associated application, and
            ' any failure is shown in a message box.
            Process.Start(_strPathSaveFolder)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class

Imports RemotingObjects

Public Class AlertForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub AlertForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.PositionForm()
        Me.DisplayAlerts()
        ImageHelper.CreateRegion(New Bitmap(Me.BackgroundImage), Color.Magenta)

    End Sub

    Private Sub ResizeAlertLabel()

        With Me.AlertLabel

            Dim layoutSize As SizeF = New SizeF(.Width, 5000)
            Dim oGraphics As Graphics = Graphics.FromHwnd(.Handle)
            Dim textSize As SizeF = oGraphics.MeasureString(.Text, .Font, layoutSize)

            oGraphics.Dispose()
            .Height = System.Math.Round(textSize.Height)

        End With

    End Sub

#Region " Properties "

    Public Property Alerts() As AlertCollection
        Get
            Return Me._alerts
        End Get
        Set(ByVal value As AlertCollection)

            Me._alerts = value
            ' DisplayAlerts steps on before it shows, so the first alert shown is the first
            Me._currentIndex = -1
            Me.ResetFade()
            Me.DisplayAlerts()

        End Set
    End Property

#End Region

    Private Sub DisplayAlerts()

        If Not Me._alerts Is Nothing Then

            If Me._alerts.Count <= 0 Then Exit Sub
            Dim shownIndex As Integer = Me._currentIndex
            Me.Show()
            ' the first Show loads the form, and its Load has already stepped on and shown the alert
            If Me._currentIndex <> shownIndex Then Exit Sub
            Me._currentIndex += 1
            'make sure hide sign is shown if more than one item in queue
            Me.SkinButtonUp.Visible = Me._alerts.Count > 1
            If Me._currentIndex > Me._alerts.Count - 1 Then Me._currentIndex = 0

            Me.AlertLabel.Text = String.Empty
            Dim oAlert As Alert = Me._alerts.ItemAt(Me._currentIndex)
            If Not oAlert Is Nothing Then
                Me.AlertLabel.Text &= Me._currentIndex + 1 & ". " & oAlert.AlertText
            End If
            Me.ResizeAlertLabel()

        End If

    End Sub

    Private Sub PositionForm()

        Dim workArea = Screen.PrimaryScreen.WorkingArea

        'On 1024 * 768 resolution the control can not stay on top as there is a working area of 0,0 so we calculate differently
        Me.Left = workArea.Width - Me.Width
        Me.Top = workArea.Height - Me.Height

    End Sub

    Private Sub StartFading(ByVal sender As Object, ByVal e As System.EventArgs) Handles PauseTimer.Tick

        Me.PauseTimer.Enabled = False
        Me.OpacityTimer.Enabled = True
        Me._isFading = True

    End Sub
    Private _isFading As Boolean

    ' Each tick of the fade takes the window a step nearer clear; once clear it goes away.
    Private Sub OpacityTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpacityTimer.Tick

        Me._opacity -= 0.05
        If Me._opacity > 0 Then
            Me.Opacity = Me._opacity
        Else
            Me.OpacityTimer.Enabled = False
            Me._isFading = False
            Me.Hide()
        End If

    End Sub
    Private _opacity As Double
    Private _currentIndex As Integer

    Private Sub AlertLabel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles AlertLabel.MouseEnter

        Me.HoldOpacity()

    End Sub

    Private Sub HoldOpacity()

        Me.OpacityTimer.Enabled = False
        Me.PauseTimer.Enabled = False
        Me._opacity = Me.Opacity
        Me.Opacity = 1
        Me._opacity = 1

    End Sub

    Private Sub AlertLabel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles AlertLabel.MouseLeave

        Me.ResetFade()

    End Sub

    Private Sub ResetFade()

        Me._opacity = 1
        Me.Opacity = 1
        Me.PauseTimer.Enabled = True
        Me.OpacityTimer.Enabled = False

    End Sub
    Private WithEvents _alerts As AlertCollection

    Private Sub Alerts_OnPulseUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles _alerts.OnPulseUpdate

        'once received an update find out how many are left and display the up arrows accordingly
        Me.ResetFade()
        Me.DisplayAlerts()

    End Sub

    Private Sub RefreshAlerts(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.DisplayAlerts()

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click

        Dim oAlert As Alert = Nothing
        If Me._currentIndex < Me.Alerts.Count Then oAlert = Me.Alerts.ItemAt(Me._currentIndex)
        If Not oAlert Is Nothing Then

            AppState.EmployeeService.DeleteObject(oAlert)
            Me.Alerts.RemoveAt(Me._currentIndex)
            If Me.Alerts.Count = 0 Then Me.SkinButtonUp.Visible = False
            ' show the alert that takes its place (DisplayAlerts steps on to it), or none
            Me.AlertLabel.Text = String.Empty
            If Me.Alerts.Count > 0 Then
                Me._currentIndex -= 1
                Me.DisplayAlerts()
            End If

        End If

    End Sub

    Private Sub SkinButtonUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SkinButtonUp.Click

        Me._alerts = New AlertCollection
        Me.Hide()

    End Sub

End Class

''' <summary>
''' Counts down on each timer tick, showing "Logging in (n)." and hiding itself when the count
''' reaches zero or when Cancel is clicked. Cancel also sets Cancelled. Because the form hides
''' rather than closes, a caller can still read Cancelled afterwards to tell a cancel from a
''' finished countdown.
''' </summary>
Public Class CountdownForm

#Region " Class Variables "

	''' <summary>
	''' Load shows 4, and the first tick shows 3.
	''' </summary>
	Private mintTimeCount As Integer = 4
	Private mblnCancelClick As Boolean = False

#End Region

#Region " Constructor "

	Public Sub New()
		MyBase.New()

		InitializeComponent()

	End Sub

#End Region

#Region " Public Properties "

	Public ReadOnly Property Cancelled As Boolean
		Get
			Return mblnCancelClick
		End Get
	End Property

#End Region

#Region " Private Methods "

	Private Sub UpdateCountdown()

		InfoLabel.Text = "Logging in (" & mintTimeCount.ToString & ")."

	End Sub

#End Region

#Region " Event Handlers "

	Private Sub tmrUpate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountdownTimer.Tick

		mintTimeCount -= 1

		UpdateCountdown()

		' The timer is stopped before hiding, so the count does not go below zero.
		If mintTimeCount <= 0 Then
			CountdownTimer.Enabled = False
			Me.Hide()
		End If

	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click

		mblnCancelClick = True
		CountdownTimer.Enabled = False
		Me.Hide()

	End Sub

	Private Sub CountdownForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		UpdateCountdown()

	End Sub

#End Region

End Class

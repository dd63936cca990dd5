' Shows a starting message when the form loads, then closes the form on the first shutdown timer
' tick or on a button click, whichever comes first, both through End_Application.
Partial Public Class SplashScreen

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

#Region "Private Methods"
	
	
	Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		Me.MessageLabel.Text = "Starting the install..."
		Me.MessageLabel.Text &= System.Environment.NewLine
		Me.ShutdownTimer.Enabled = True
		
	End Sub
	
	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton2.Click
		Me.End_Application()
	End Sub
	
	Private Sub tmrShutDown_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ShutdownTimer.Tick
		Me.End_Application()
	End Sub
	
	Private Sub End_Application()
		' Disables the timer before closing so no further tick calls Close again.
		Me.ShutdownTimer.Enabled = False
		Me.Close()
	End Sub
	
#End Region

End Class

''' <summary>
''' Login dialog that restores the last user name from the per-user settings store on load and saves
''' it back on close. OK and Cancel share one handler that records which button was pressed and
''' hides the form, so callers read IsConfirmed, UserName and Password afterwards.
''' </summary>
Public Class LoginForm

	Public Sub New()
		MyBase.New()

		InitializeComponent()

	End Sub

    Private _blnOK As Boolean = False

	Private Sub btnOK_Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click, CancelButton.Click
		' Cancel sets this to False.
		_blnOK = (sender Is OkButton)

        Me.StatusLabel.Visible = True
		' Hiding does not dispose the form, so the entered values stay readable.
		Me.Hide()

    End Sub

#Region " Public Methods/Properties and Property Store Handling "

    Public ReadOnly Property IsConfirmed() As Boolean
        Get
            Return _blnOK
        End Get
    End Property

    Public ReadOnly Property UserName() As String
        Get
            Return UserNameBox.Text
        End Get
    End Property

    Public ReadOnly Property Password() As String
        Get
            Return PasswordBox.Text
        End Get
    End Property

#End Region
    Private Sub frmPromptForPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UserNameBox.Text = GetSetting(Application.ProductName, "Settings", "UserName", "")

    End Sub

    Private Sub frmPromptForPassword_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Hide does not raise Closing, so this save runs only when the form is actually closed.
        SaveSetting(Application.ProductName, "Settings", "UserName", UserNameBox.Text)
    End Sub

End Class

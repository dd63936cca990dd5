Public Class SplashForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub SplashForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        setVersion()

    End Sub

    Private Sub setVersion()

        VersionLabel.Text = System.Windows.Forms.Application.ProductVersion

    End Sub

End Class

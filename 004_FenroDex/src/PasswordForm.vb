''' <summary>
''' Dialog that asks for a password twice and, when both entries match, keeps only a hash of it from
''' StaffHelpers.HashPassword, readable through SavedPassword after the form closes. Cancel clears
''' the value before closing.
''' </summary>
Public Class PasswordForm
    Inherits TitleBarForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Stays empty unless Set succeeds, so an empty SavedPassword after closing means no password
    ''' was chosen.
    ''' </summary>
    Private mstrPassword As String = String.Empty

    Public ReadOnly Property SavedPassword() As String
        Get
            Return mstrPassword
        End Get
    End Property

    Private Sub PasswordForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetFormButton.Click
        If PasswordBox.Text.Length > 0 Then

            ' Plain string equality, so case matters. On a mismatch the form stays open for
            ' another try.
            If PasswordBox.Text = VerifyPasswordBox.Text Then
                mstrPassword = StaffHelpers.HashPassword(PasswordBox.Text)

                Me.Close()

            Else
                MsgBox("Passwords do not match.  Please try again.", MsgBoxStyle.Information, "Password")

            End If

        Else
            MsgBox("No password entered.  Please enter a password.", MsgBoxStyle.Information, "Password")
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelFormButton.Click
        ' Clears any earlier hash so Cancel always yields an empty result.
        mstrPassword = String.Empty
        Me.Close()
    End Sub
End Class

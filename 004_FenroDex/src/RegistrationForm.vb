' Shows a machine ID from the license validator, along with any key and email saved earlier, and
' registers the program. The OK button needs a key that is numeric once hyphens are removed and
' that the validator accepts. Only then does it save the key, machine ID and email under the
' "Register" settings section and close the form. The submit button instead sends the email,
' product ID and machine ID to an activation service and shows its reply.
Imports FenroDex.Activate

Public Class RegistrationForm

    Private validator As Messenger.LicenseValidator

    Public Sub New()
        MyBase.New()

        ' The validator is created before InitializeComponent, so it already exists when Load
        ' fires and LoadData calls it.
        validator = New Messenger.LicenseValidator("PRODUCT_KEY")

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub OnformLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LoadData()
    End Sub

    '取得程序已保存的注册信息,从机器上生成一个机器ID
    Private Sub LoadData()

        Me.MachineIdBox.Text = validator.GetMachineID()

        ' A missing setting falls back to an empty string, so the first run shows blank boxes.
        Me.RegistrationKeyBox.Text = GetSetting(Application.ProductName, _
                                     "Register", "RegistrationKey", String.Empty)

        Me.EmailBox.Text = GetSetting(Application.ProductName, _
                                      "Register", "Email", String.Empty)

    End Sub


    Private Sub OnCancel(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    Private Function IsValueCorrect() As Boolean
        ' With hyphens removed, "1234-5678" is tested as "12345678" and passes, while an empty box
        ' gives "" and fails.
        Dim email As String = RegistrationKeyBox.Text.Replace("-", "")

        If IsNumeric(email) = False Then
            MsgBox("注册码必须为数字.", MsgBoxStyle.OkOnly)
            Return False
        Else
            Return True
        End If
    End Function


    Private Sub Update(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click

        ' The trimmed key is the one validated and saved, while IsValueCorrect reads the box text
        ' itself.
        Dim email As String = RegistrationKeyBox.Text.Trim()
        If IsValueCorrect() = False Then
            Return
        End If

        If validator.CheckRegistrationKey(email) = False Then
            MsgBox("无效的注册码。请重新输入。")
            Return
        End If

        ' Settings are written only after both checks pass, so a rejected key never overwrites a
        ' saved one.
        SaveSetting(Application.ProductName, "Register", "RegistrationKey", email)
        SaveSetting(Application.ProductName, "Register", "MachineID", MachineIdBox.Text.Trim())
        SaveSetting(Application.ProductName, "Register", "Email", EmailBox.Text.Trim())

        MsgBox(String.Format("感谢注册."), MsgBoxStyle.Information, "Success.")
        Me.Close()

    End Sub


    Private Sub btnSubmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubmitButton.Click
        Dim message As String
        Dim activatePoint As ActivationService = New ActivationService()

        Try
            message = activatePoint.ActivateApp(EmailBox.Text, _
                                                "PRODUCT_ID", _
                                                MachineIdBox.Text)


            MsgBox(message, MsgBoxStyle.Information, "status.")
        Catch ex As Exception
            MsgBox("服务器没有响应.请稍候再试,或者按照下面的输入的信息重新申请一个注册码.", MsgBoxStyle.Exclamation, "Error")
        End Try

    End Sub
End Class

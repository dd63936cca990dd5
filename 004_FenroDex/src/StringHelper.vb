Imports System.Security.Cryptography
Imports System.Text

Module StringHelper

    Private Const SaltLength As Integer = 16

    '// Stored form of a password: Base64 of the salt followed by SHA-256 of salt, key and password
    Public Function HashText(ByVal PlainText As String, ByVal Key As String, ByVal Salt As Byte()) As String
        If Salt Is Nothing Then
            Salt = New Byte(SaltLength - 1) {}
            Using Generator As New RNGCryptoServiceProvider
                Generator.GetBytes(Salt)
            End Using
        End If

        Dim TextBytes As Byte() = Encoding.UTF8.GetBytes(Key & PlainText)
        Dim Input(Salt.Length + TextBytes.Length - 1) As Byte
        Salt.CopyTo(Input, 0)
        TextBytes.CopyTo(Input, Salt.Length)

        Dim Hash As Byte()
        Using Hasher As SHA256 = SHA256.Create()
            Hash = Hasher.ComputeHash(Input)
        End Using

        Dim Result(Salt.Length + Hash.Length - 1) As Byte
        Salt.CopyTo(Result, 0)
        Hash.CopyTo(Result, Salt.Length)
        Return Convert.ToBase64String(Result)
    End Function

    '// True when PlainText is the password whose stored form is StoredText
    Public Function VerifyHash(ByVal PlainText As String, ByVal Key As String, ByVal StoredText As String) As Boolean
        Dim Stored As Byte() = Convert.FromBase64String(StoredText & "")
        If Stored.Length <= SaltLength Then Return False

        Dim Salt(SaltLength - 1) As Byte
        Array.Copy(Stored, Salt, SaltLength)
        Return HashText(PlainText, Key, Salt) = StoredText
    End Function

End Module

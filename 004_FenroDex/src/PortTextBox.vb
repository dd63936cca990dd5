''' <summary>
''' A text box for a TCP port number: it takes digits only and keeps the number between Minimum
''' and Maximum when the user leaves it.
''' </summary>
Public Class PortTextBox
    Inherits System.Windows.Forms.TextBox

    Private m_Minimum As Integer = 0
    Private m_Maximum As Integer = 65535

    Public Property Minimum() As Integer
        Get
            Return m_Minimum
        End Get
        Set(ByVal Value As Integer)
            m_Minimum = Value
        End Set
    End Property

    Public Property Maximum() As Integer
        Get
            Return m_Maximum
        End Get
        Set(ByVal Value As Integer)
            m_Maximum = Value
        End Set
    End Property

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Editing keys (backspace and the like) pass; anything else must be a digit.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        If IsNumeric(Me.Text) Then
            If CLng(Me.Text) < m_Minimum Then Me.Text = m_Minimum.ToString
            If CLng(Me.Text) > m_Maximum Then Me.Text = m_Maximum.ToString
        End If
        MyBase.OnValidating(e)
    End Sub

End Class

Partial Public Class SkinnedButton
    Inherits System.Windows.Forms.Control

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            If Not m_buttonImage Is Nothing Then
                m_buttonImage.Dispose()
                m_buttonImage = Nothing
            End If
            If Not m_DisabledImage Is Nothing Then
                m_DisabledImage.Dispose()
                m_DisabledImage = Nothing
            End If
            If Not m_HoverImage Is Nothing Then
                m_HoverImage.Dispose()
                m_HoverImage = Nothing
            End If
            If Not m_NormalImage Is Nothing Then
                m_NormalImage.Dispose()
                m_NormalImage = Nothing
            End If
            If Not m_PressedImage Is Nothing Then
                m_PressedImage.Dispose()
                m_PressedImage = Nothing
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'SkinnedButton
        '
        Me.Size = New System.Drawing.Size(96, 36)

    End Sub

End Class

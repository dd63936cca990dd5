Imports System.Drawing.Drawing2D

Module ImageHelper

    ''' <summary>
    ''' The region of the bitmap's pixels that are not the transparent colour (nor fully transparent).
    ''' </summary>
    Public Function CreateRegion(ByVal Bitmap As Bitmap, ByVal TransparentColor As Color) As Region
        Dim oPath As New GraphicsPath
        Dim iKey As Integer = TransparentColor.ToArgb()
        Dim x, y, xStart As Integer
        Dim oPixel As Color

        For y = 0 To Bitmap.Height - 1
            xStart = -1
            For x = 0 To Bitmap.Width
                If x < Bitmap.Width Then
                    oPixel = Bitmap.GetPixel(x, y)
                    If oPixel.A > 0 And oPixel.ToArgb() <> iKey Then
                        If xStart < 0 Then xStart = x
                        Continue For
                    End If
                End If
                If xStart >= 0 Then
                    oPath.AddRectangle(New Rectangle(xStart, y, x - xStart, 1))
                    xStart = -1
                End If
            Next
        Next

        Return New Region(oPath)
    End Function

End Module

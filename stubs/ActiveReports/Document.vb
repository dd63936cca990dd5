' Stand-in for DataDynamics ActiveReports (commercial report engine): the document a report run builds, pages of
' positioned text, lines and boxes in inches, with the bookmarks the sections added. The Viewer draws it and
' PdfExport writes it.
Namespace DataDynamics.ActiveReports.Document

    Public Class Document
        Friend ReadOnly Pages As New List(Of Page)
        Friend ReadOnly Bookmarks As New List(Of Bookmark)
        Friend PageWidth As Single = 8.5F
        Friend PageHeight As Single = 11
        Friend Watermark As Image
        Friend WatermarkAlignment As Global.DataDynamics.ActiveReports.PictureAlignment

        ' Where the watermark goes on a page (inches), scaled down to fit the page if it is larger.
        Friend Function WatermarkBounds() As RectangleF
            Dim w As Single = Watermark.Width / Math.Max(1.0F, Watermark.HorizontalResolution)
            Dim h As Single = Watermark.Height / Math.Max(1.0F, Watermark.VerticalResolution)
            Dim scale As Single = Math.Min(1, Math.Min(PageWidth / w, PageHeight / h))
            w *= scale : h *= scale
            If WatermarkAlignment = Global.DataDynamics.ActiveReports.PictureAlignment.BottomRight Then
                Return New RectangleF(PageWidth - w, PageHeight - h, w, h)
            End If
            Return New RectangleF((PageWidth - w) / 2, (PageHeight - h) / 2, w, h)
        End Function
    End Class

    Public Class Bookmark
        Friend ReadOnly Label As String
        Friend ReadOnly PageIndex As Integer

        Friend Sub New(ByVal label As String, ByVal pageIndex As Integer)
            Me.Label = label
            Me.PageIndex = pageIndex
        End Sub
    End Class

    Friend Enum ItemKind
        Text
        Line
        Rect
    End Enum

    Friend Class PageItem
        Friend Kind As ItemKind
        Friend X, Y, Width, Height, X2, Y2, FontSize As Single
        Friend Text, Align As String
        Friend Bold As Boolean
        Friend Color, Fill As Color
    End Class

    Public Class Page
        Friend ReadOnly Items As New List(Of PageItem)

        Friend Sub AddText(ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal text As String, ByVal size As Single, ByVal bold As Boolean, ByVal align As String, ByVal color As Color)
            Items.Add(New PageItem With {.Kind = ItemKind.Text, .X = x, .Y = y, .Width = width, .Text = text, .FontSize = size, .Bold = bold, .Align = align, .Color = color})
        End Sub

        Friend Sub AddLine(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal color As Color)
            Items.Add(New PageItem With {.Kind = ItemKind.Line, .X = x1, .Y = y1, .X2 = x2, .Y2 = y2, .Color = color})
        End Sub

        Friend Sub AddRect(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal fill As Color, ByVal line As Color)
            Items.Add(New PageItem With {.Kind = ItemKind.Rect, .X = x, .Y = y, .Width = w, .Height = h, .Fill = fill, .Color = line})
        End Sub
    End Class

End Namespace

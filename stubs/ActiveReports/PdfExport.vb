' Stand-in for DataDynamics ActiveReports (commercial report engine): PDF export of a report document, written
' with PDFsharp over Debian's DejaVu fonts (package fonts-dejavu-core).
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Imports DataDynamics.ActiveReports.Document

Namespace DataDynamics.ActiveReports.Export.Pdf

    Public Class PdfExport
        Private Shared ReadOnly FontLock As New Object

        Public Sub Export(ByVal document As Global.DataDynamics.ActiveReports.Document.Document, ByVal filePath As String)
            SyncLock FontLock
                If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New DejaVuFontResolver
            End SyncLock
            Dim pdf As New PdfDocument
            For Each p As Page In document.Pages
                Dim pp As PdfPage = pdf.AddPage()
                pp.Width = XUnit.FromInch(document.PageWidth)
                pp.Height = XUnit.FromInch(document.PageHeight)
                Using gfx As XGraphics = XGraphics.FromPdfPage(pp)
                    If document.Watermark IsNot Nothing Then DrawWatermark(gfx, document)
                    For Each item As PageItem In p.Items
                        DrawItem(gfx, item)
                    Next
                End Using
            Next
            For Each b As Bookmark In document.Bookmarks
                pdf.Outlines.Add(b.Label, pdf.Pages(b.PageIndex), True)
            Next
            pdf.Save(filePath)
        End Sub

        Private Shared Function Pt(ByVal inches As Single) As Double
            Return inches * 72.0
        End Function

        Private Shared Function ToX(ByVal c As Color) As XColor
            Return XColor.FromArgb(c.A, c.R, c.G, c.B)
        End Function

        Private Shared Sub DrawItem(ByVal gfx As XGraphics, ByVal item As PageItem)
            Select Case item.Kind
                Case ItemKind.Rect
                    Dim brush As XBrush = If(item.Fill.A > 0, New XSolidBrush(ToX(item.Fill)), Nothing)
                    Dim pen As XPen = If(item.Color.A > 0, New XPen(ToX(item.Color), 0.5), Nothing)
                    If brush IsNot Nothing OrElse pen IsNot Nothing Then
                        gfx.DrawRectangle(pen, brush, Pt(item.X), Pt(item.Y), Pt(item.Width), Pt(item.Height))
                    End If
                Case ItemKind.Line
                    gfx.DrawLine(New XPen(ToX(item.Color), 0.75), Pt(item.X), Pt(item.Y), Pt(item.X2), Pt(item.Y2))
                Case ItemKind.Text
                    If item.Text = "" Then Return
                    Dim font As New XFont("DejaVu Sans", item.FontSize, If(item.Bold, XFontStyleEx.Bold, XFontStyleEx.Regular))
                    Dim brush As New XSolidBrush(ToX(item.Color))
                    Select Case item.Align
                        Case "right"
                            gfx.DrawString(item.Text, font, brush, Pt(item.X + item.Width), Pt(item.Y), XStringFormats.TopRight)
                        Case "center"
                            gfx.DrawString(item.Text, font, brush, Pt(item.X + item.Width / 2), Pt(item.Y), XStringFormats.TopCenter)
                        Case Else
                            gfx.DrawString(item.Text, font, brush, Pt(item.X), Pt(item.Y), XStringFormats.TopLeft)
                    End Select
            End Select
        End Sub

        Private Shared Sub DrawWatermark(ByVal gfx As XGraphics, ByVal document As Global.DataDynamics.ActiveReports.Document.Document)
            Using ms As New MemoryStream
                document.Watermark.Save(ms, Imaging.ImageFormat.Png)
                ms.Position = 0
                Dim r As RectangleF = document.WatermarkBounds()
                gfx.DrawImage(XImage.FromStream(ms), Pt(r.X), Pt(r.Y), Pt(r.Width), Pt(r.Height))
            End Using
        End Sub
    End Class

    ' Hands PDFsharp the DejaVu Sans faces for any family the report asks for.
    Friend Class DejaVuFontResolver
        Implements IFontResolver
        Private Const FontDir As String = "/usr/share/fonts/truetype/dejavu/"

        Public Function ResolveTypeface(ByVal familyName As String, ByVal bold As Boolean, ByVal italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Dim face As String = "DejaVuSans"
            If bold AndAlso italic Then
                face &= "-BoldOblique"
            ElseIf bold Then
                face &= "-Bold"
            ElseIf italic Then
                face &= "-Oblique"
            End If
            Return New FontResolverInfo(face)
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes(FontDir & faceName & ".ttf")
        End Function
    End Class

End Namespace

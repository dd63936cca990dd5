' Stand-in for DataDynamics ActiveReports (commercial report engine): the report viewer control. It draws the
' document's pages one under the other, lists its bookmarks in a table of contents, and has a toolbar whose
' added tools raise ToolClick.
Imports DataDynamics.ActiveReports.Document

Namespace DataDynamics.ActiveReports.Toolbar

    Public Enum ButtonStyle
        TextAndIcon
    End Enum

    Public Class Button
        Public ButtonStyle As ButtonStyle
        Public Caption As String = ""
        Public Id As Integer
        Public ImageIndex As Integer = -1
    End Class

    Public Class ToolClickEventArgs
        Inherits EventArgs
        Private ReadOnly _tool As Button

        Friend Sub New(ByVal tool As Button)
            _tool = tool
        End Sub

        Public ReadOnly Property Tool() As Button
            Get
                Return _tool
            End Get
        End Property
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Viewer

    Public Class Viewer
        Inherits UserControl
        Private _document As Global.DataDynamics.ActiveReports.Document.Document
        Private ReadOnly _toolbar As ViewerToolbar
        Private ReadOnly _toc As TableOfContentsPanel
        Private ReadOnly _pages As PageView

        Public Event ToolClick(ByVal sender As Object, ByVal e As Global.DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs)

        Public Sub New()
            _pages = New PageView With {.Dock = DockStyle.Fill}
            _toc = New TableOfContentsPanel(_pages) With {.Dock = DockStyle.Left, .Width = 200, .Visible = False}
            _toolbar = New ViewerToolbar(Me) With {.Dock = DockStyle.Top}
            Controls.Add(_pages)
            Controls.Add(_toc)
            Controls.Add(_toolbar)
        End Sub

        Public Property Document() As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return _document
            End Get
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                _document = value
                _pages.Document = value
                _toc.Document = value
            End Set
        End Property

        Public ReadOnly Property Toolbar() As ViewerToolbar
            Get
                Return _toolbar
            End Get
        End Property

        Public ReadOnly Property TableOfContents() As TableOfContentsPanel
            Get
                Return _toc
            End Get
        End Property

        Public ReadOnly Property ReportViewer() As PageView
            Get
                Return _pages
            End Get
        End Property

        Friend Sub OnToolClick(ByVal tool As Global.DataDynamics.ActiveReports.Toolbar.Button)
            RaiseEvent ToolClick(Me, New Global.DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs(tool))
        End Sub
    End Class

    Public Class ViewerToolbar
        Inherits ToolStrip
        Private ReadOnly _images As New ImageList
        Private ReadOnly _tools As ToolCollection

        Friend Sub New(ByVal viewer As Viewer)
            MyBase.New(New ToolStripItem() {})
            _tools = New ToolCollection(Me, viewer)
        End Sub

        Public ReadOnly Property Images() As ImageList
            Get
                Return _images
            End Get
        End Property

        Public ReadOnly Property Tools() As ToolCollection
            Get
                Return _tools
            End Get
        End Property
    End Class

    Public Class ToolCollection
        Private ReadOnly _bar As ViewerToolbar
        Private ReadOnly _viewer As Viewer

        Friend Sub New(ByVal bar As ViewerToolbar, ByVal viewer As Viewer)
            _bar = bar
            _viewer = viewer
        End Sub

        Public Sub Add(ByVal tool As Global.DataDynamics.ActiveReports.Toolbar.Button)
            Dim item As New ToolStripButton(tool.Caption)
            If tool.ImageIndex >= 0 AndAlso tool.ImageIndex < _bar.Images.Images.Count Then
                item.Image = _bar.Images.Images(tool.ImageIndex)
                item.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            End If
            AddHandler item.Click, Sub(sender As Object, e As EventArgs) _viewer.OnToolClick(tool)
            _bar.Items.Add(item)
        End Sub
    End Class

    Public Class TableOfContentsPanel
        Inherits Panel
        Private ReadOnly _caption As New System.Windows.Forms.Label With {.Dock = DockStyle.Top, .Height = 20}
        Private ReadOnly _list As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
        Private ReadOnly _pages As PageView
        Private _document As Global.DataDynamics.ActiveReports.Document.Document

        Friend Sub New(ByVal pages As PageView)
            _pages = pages
            Controls.Add(_list)
            Controls.Add(_caption)
            AddHandler _list.SelectedIndexChanged, AddressOf OnSelect
        End Sub

        Public Overrides Property Text() As String
            Get
                Return _caption.Text
            End Get
            Set(ByVal value As String)
                _caption.Text = value
            End Set
        End Property

        Friend WriteOnly Property Document() As Global.DataDynamics.ActiveReports.Document.Document
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                _document = value
                _list.Items.Clear()
                If value IsNot Nothing Then
                    For Each b As Bookmark In value.Bookmarks
                        _list.Items.Add(b.Label)
                    Next
                End If
                Visible = _list.Items.Count > 0
            End Set
        End Property

        Private Sub OnSelect(ByVal sender As Object, ByVal e As EventArgs)
            If _list.SelectedIndex >= 0 Then _pages.CurrentPage = _document.Bookmarks(_list.SelectedIndex).PageIndex
        End Sub
    End Class

    ' Draws the pages at screen size, one under the other.
    Public Class PageView
        Inherits Panel
        Private Const Gap As Integer = 16
        Private _document As Global.DataDynamics.ActiveReports.Document.Document
        Public MultiplePageCols As Integer = 1
        Public MultiplePageRows As Integer = 1

        Public Sub New()
            AutoScroll = True
            BackColor = Color.DimGray
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Private ReadOnly Property PixelsPerInch() As Single
            Get
                Return 96
            End Get
        End Property

        Private ReadOnly Property PageHeightPx() As Integer
            Get
                Return CInt(_document.PageHeight * PixelsPerInch)
            End Get
        End Property

        Friend WriteOnly Property Document() As Global.DataDynamics.ActiveReports.Document.Document
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                _document = value
                If value IsNot Nothing Then
                    AutoScrollMinSize = New Size(CInt(value.PageWidth * PixelsPerInch) + 2 * Gap, value.Pages.Count * (PageHeightPx + Gap) + Gap)
                End If
                Invalidate()
            End Set
        End Property

        ' The page at the top of the view; setting it scrolls to that page.
        Public Property CurrentPage() As Integer
            Get
                If _document Is Nothing Then Return 0
                Return -AutoScrollPosition.Y \ (PageHeightPx + Gap)
            End Get
            Set(ByVal value As Integer)
                If _document Is Nothing Then Return
                AutoScrollPosition = New Point(-AutoScrollPosition.X, value * (PageHeightPx + Gap))
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            If _document Is Nothing Then Return
            Dim ppi As Single = PixelsPerInch
            Dim w As Integer = CInt(_document.PageWidth * ppi)
            Dim left As Integer = Math.Max(Gap, (ClientSize.Width - w) \ 2) + AutoScrollPosition.X
            For i As Integer = 0 To _document.Pages.Count - 1
                Dim top As Integer = Gap + i * (PageHeightPx + Gap) + AutoScrollPosition.Y
                If top > ClientSize.Height OrElse top + PageHeightPx < 0 Then Continue For
                e.Graphics.FillRectangle(Brushes.White, left, top, w, PageHeightPx)
                e.Graphics.DrawRectangle(Pens.Black, left, top, w, PageHeightPx)
                If _document.Watermark IsNot Nothing Then
                    Dim r As RectangleF = _document.WatermarkBounds()
                    e.Graphics.DrawImage(_document.Watermark, left + r.X * ppi, top + r.Y * ppi, r.Width * ppi, r.Height * ppi)
                End If
                For Each item As PageItem In _document.Pages(i).Items
                    DrawItem(e.Graphics, item, left, top, ppi)
                Next
            Next
        End Sub

        Private Shared Sub DrawItem(ByVal g As Graphics, ByVal item As PageItem, ByVal left As Integer, ByVal top As Integer, ByVal ppi As Single)
            Dim x As Single = left + item.X * ppi, y As Single = top + item.Y * ppi
            Select Case item.Kind
                Case ItemKind.Rect
                    If item.Fill.A > 0 Then
                        Using b As New SolidBrush(item.Fill)
                            g.FillRectangle(b, x, y, item.Width * ppi, item.Height * ppi)
                        End Using
                    End If
                    If item.Color.A > 0 Then
                        Using p As New Pen(item.Color)
                            g.DrawRectangle(p, x, y, item.Width * ppi, item.Height * ppi)
                        End Using
                    End If
                Case ItemKind.Line
                    Using p As New Pen(item.Color)
                        g.DrawLine(p, x, y, left + item.X2 * ppi, top + item.Y2 * ppi)
                    End Using
                Case ItemKind.Text
                    Using f As New Font("DejaVu Sans", item.FontSize * ppi / 72, If(item.Bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Pixel), _
                          b As New SolidBrush(item.Color), _
                          sf As New StringFormat(StringFormatFlags.NoWrap)
                        sf.Alignment = If(item.Align = "right", StringAlignment.Far, If(item.Align = "center", StringAlignment.Center, StringAlignment.Near))
                        g.DrawString(item.Text, f, b, New RectangleF(x, y, item.Width * ppi, f.Height * 1.5F), sf)
                    End Using
            End Select
        End Sub
    End Class

End Namespace

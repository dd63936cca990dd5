' Stand-in for DataDynamics ActiveReports, the commercial report engine FenroDex's reports were written for
' (no registry serves it). It holds only the members the reports and ReportViewerForm call, and a plain engine:
' LoadLayout reads an .rpx layout (sections, controls, DataField bindings; Layouts/ holds stand-ins for the
' product's missing ones), Run raises ReportStart and each section's Format over the DataSource (grouped by
' the group headers' DataField; once with no DataSource) and lays the controls' text out in a Document of pages.
Imports System.IO
Imports System.Xml

Namespace DataDynamics.ActiveReports

    Public Enum PictureAlignment
        BottomRight = 4
    End Enum

    Public Class Margins
        Public Left As Single = 1
        Public Right As Single = 1
        Public Top As Single = 1
        Public Bottom As Single = 1
    End Class

    Public Class PageSettings
        Public ReadOnly Margins As New Margins
        Friend PaperWidth As Single = 8.5F
        Friend PaperHeight As Single = 11
    End Class

    Public Class Sections
        Implements IEnumerable
        Private ReadOnly _list As New List(Of Section)

        ' Looks a section up by name, ignoring case; Nothing where the layout has none of that name.
        Default Public ReadOnly Property Item(ByVal name As String) As Section
            Get
                For Each s As Section In _list
                    If String.Compare(s.Name, name, True) = 0 Then Return s
                Next
                Return Nothing
            End Get
        End Property

        Friend Sub Add(ByVal s As Section)
            _list.Add(s)
        End Sub

        Friend Sub Clear()
            _list.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class ActiveReport
        Private ReadOnly _sections As New Sections
        Private ReadOnly _pageSettings As New PageSettings
        Private _document As Global.DataDynamics.ActiveReports.Document.Document
        Private _page As Global.DataDynamics.ActiveReports.Document.Page
        Private _y, _bodyTop As Single
        Private _firstPage As Boolean

        Public PrintWidth As Single = 6.5F
        Public DataSource As Object
        Public Watermark As Image
        Public WatermarkAlignment As PictureAlignment = PictureAlignment.BottomRight

        Public Event ReportStart(ByVal sender As Object, ByVal e As EventArgs)

        Public ReadOnly Property Sections() As Sections
            Get
                Return _sections
            End Get
        End Property

        Public ReadOnly Property PageSettings() As PageSettings
            Get
                Return _pageSettings
            End Get
        End Property

        Public ReadOnly Property Document() As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return _document
            End Get
        End Property

        ' Loads the layout resource from the report's assembly, else from the stand-in layouts in this one.
        ' A layout found nowhere leaves the report without sections.
        Public Sub LoadLayout(ByVal type As Type, ByVal resourceName As String)
            If String.IsNullOrEmpty(resourceName) Then Return
            Dim s As Stream = Nothing
            If type IsNot Nothing Then s = type.Assembly.GetManifestResourceStream(resourceName)
            If s Is Nothing Then s = GetType(ActiveReport).Assembly.GetManifestResourceStream(resourceName)
            If s Is Nothing Then Return
            Using s
                Dim xml As New XmlDocument
                xml.Load(s)
                ReadLayout(xml.DocumentElement)
            End Using
        End Sub

        Private Sub ReadLayout(ByVal root As XmlElement)
            _sections.Clear()
            If root.HasAttribute("PrintWidth") Then PrintWidth = Twips(root, "PrintWidth")
            For Each se As XmlElement In root.SelectNodes("Sections/Section")
                Dim sec As Section
                Select Case se.GetAttribute("Type")
                    Case "ReportHeader" : sec = New ReportHeader
                    Case "ReportFooter" : sec = New ReportFooter
                    Case "PageHeader" : sec = New PageHeader
                    Case "PageFooter" : sec = New PageFooter
                    Case "GroupHeader" : sec = New GroupHeader
                    Case "GroupFooter" : sec = New GroupFooter
                    Case Else : sec = New Detail
                End Select
                sec.Report = Me
                sec.Name = se.GetAttribute("Name")
                sec.Height = Twips(se, "Height")
                sec.DataField = se.GetAttribute("DataField")
                If se.HasAttribute("BackColor") Then sec.BackColor = ColorTranslator.FromHtml(se.GetAttribute("BackColor"))
                For Each ce As XmlElement In se.SelectNodes("Control")
                    sec.Controls.Add(ARControl.FromLayout(ce))
                Next
                _sections.Add(sec)
            Next
        End Sub

        Friend Shared Function Twips(ByVal e As XmlElement, ByVal name As String) As Single
            If Not e.HasAttribute(name) Then Return 0
            Return CSng(Double.Parse(e.GetAttribute(name), Globalization.CultureInfo.InvariantCulture) / 1440)
        End Function

        ' Runs the report: ReportStart, then the sections over the data source's rows, into Document.
        Public Sub Run()
            _document = New Global.DataDynamics.ActiveReports.Document.Document
            RaiseEvent ReportStart(Me, EventArgs.Empty)
            _document.PageWidth = _pageSettings.PaperWidth
            _document.PageHeight = _pageSettings.PaperHeight
            _document.Watermark = Watermark
            _document.WatermarkAlignment = WatermarkAlignment

            Dim headers As New List(Of Section), footers As New List(Of Section)
            Dim detailSec As Section = Nothing, reportFooter As Section = Nothing
            For Each s As Section In _sections
                If TypeOf s Is GroupHeader Then headers.Add(s)
                If TypeOf s Is GroupFooter Then footers.Insert(0, s)
                If TypeOf s Is Detail Then detailSec = s
                If TypeOf s Is ReportFooter Then reportFooter = s
            Next
            While footers.Count < headers.Count
                footers.Add(Nothing)
            End While

            Dim rows As List(Of DataRow) = GetRows(DataSource)
            _firstPage = True
            StartPage()
            Dim prev As DataRow = Nothing
            For i As Integer = 0 To rows.Count - 1
                Dim row As DataRow = rows(i)
                Dim level As Integer = 0
                If i > 0 Then
                    level = headers.Count
                    For k As Integer = 0 To headers.Count - 1
                        If Not SameValue(headers(k).DataField, prev, row) Then
                            level = k
                            Exit For
                        End If
                    Next
                    For k As Integer = headers.Count - 1 To level Step -1
                        PrintSection(footers(k), prev)
                    Next
                End If
                For k As Integer = level To headers.Count - 1
                    PrintSection(headers(k), row)
                Next
                PrintSection(detailSec, row)
                prev = row
            Next
            If rows.Count > 0 Then
                For k As Integer = headers.Count - 1 To 0 Step -1
                    PrintSection(footers(k), prev)
                Next
            End If
            PrintSection(reportFooter, Nothing)
            EndPage()
        End Sub

        ' The rows of a DataTable, DataView or DataSet (its first table); one empty record with no data source.
        Private Shared Function GetRows(ByVal source As Object) As List(Of DataRow)
            Dim rows As New List(Of DataRow)
            If source Is Nothing Then
                rows.Add(Nothing)
            ElseIf TypeOf source Is DataView Then
                For Each v As DataRowView In CType(source, DataView)
                    rows.Add(v.Row)
                Next
            Else
                Dim table As DataTable = TryCast(source, DataTable)
                If table Is Nothing AndAlso TypeOf source Is DataSet AndAlso CType(source, DataSet).Tables.Count > 0 Then
                    table = CType(source, DataSet).Tables(0)
                End If
                If table IsNot Nothing Then
                    For Each r As DataRow In table.Rows
                        rows.Add(r)
                    Next
                End If
            End If
            Return rows
        End Function

        Private Shared Function FieldValue(ByVal row As DataRow, ByVal field As String) As Object
            If row Is Nothing OrElse String.IsNullOrEmpty(field) OrElse Not row.Table.Columns.Contains(field) Then Return Nothing
            Return row(field)
        End Function

        Private Shared Function SameValue(ByVal field As String, ByVal a As DataRow, ByVal b As DataRow) As Boolean
            Return Object.Equals(FieldValue(a, field), FieldValue(b, field))
        End Function

        Private ReadOnly Property BodyBottom() As Single
            Get
                Dim footer As Section = Nothing
                For Each s As Section In _sections
                    If TypeOf s Is PageFooter Then footer = s
                Next
                Return _pageSettings.PaperHeight - _pageSettings.Margins.Bottom - If(footer Is Nothing, 0, footer.Height)
            End Get
        End Property

        Private Sub StartPage()
            _page = New Global.DataDynamics.ActiveReports.Document.Page
            _document.Pages.Add(_page)
            _y = _pageSettings.Margins.Top
            _bodyTop = _y
            For Each s As Section In _sections
                If TypeOf s Is ReportHeader AndAlso _firstPage Then PrintSection(s, Nothing)
            Next
            _firstPage = False
            For Each s As Section In _sections
                If TypeOf s Is PageHeader Then PrintSection(s, Nothing)
            Next
            _bodyTop = _y
        End Sub

        Private Sub EndPage()
            _y = BodyBottom
            For Each s As Section In _sections
                If TypeOf s Is PageFooter Then PrintSection(s, Nothing)
            Next
        End Sub

        ' Binds the section's fields to the row, raises Format, and lays the section out (on a new page if it
        ' does not fit).
        Private Sub PrintSection(ByVal sec As Section, ByVal row As DataRow)
            If sec Is Nothing Then Return
            If row IsNot Nothing Then
                For Each c As ARControl In sec.Controls
                    Dim value As Object = FieldValue(row, c.DataField)
                    If value IsNot Nothing Then c.Bind(value)
                Next
            End If
            sec.OnFormat()
            Dim h As Single = sec.Measure()
            Dim isPageSection As Boolean = TypeOf sec Is PageHeader OrElse TypeOf sec Is PageFooter
            If Not isPageSection AndAlso _y + h > BodyBottom AndAlso _y > _bodyTop Then
                EndPage()
                StartPage()
            End If
            sec.Render(_page, _pageSettings.Margins.Left, _y, h, PrintWidth)
            _y += h
        End Sub

        Friend Sub AddBookmark(ByVal label As String)
            For Each b As Global.DataDynamics.ActiveReports.Document.Bookmark In _document.Bookmarks
                If b.Label = label Then Return
            Next
            _document.Bookmarks.Add(New Global.DataDynamics.ActiveReports.Document.Bookmark(label, _document.Pages.Count - 1))
        End Sub
    End Class

    Public Class Section
        Friend Report As ActiveReport
        Friend Name As String
        Friend Height As Single
        Friend DataField As String
        Private ReadOnly _controls As New ControlCollection
        Public BackColor As Color = Color.Transparent

        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)

        Public ReadOnly Property Controls() As ControlCollection
            Get
                Return _controls
            End Get
        End Property

        Public Sub AddBookmark(ByVal label As String)
            If Report IsNot Nothing Then Report.AddBookmark(label)
        End Sub

        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub

        ' The section's height: its layout height, grown to hold its text controls' wrapped lines.
        Friend Function Measure() As Single
            Dim h As Single = Height
            For Each c As ARControl In _controls
                If c.Visible Then h = Math.Max(h, c.Top + c.TextHeight())
            Next
            Return h
        End Function

        Friend Sub Render(ByVal page As Global.DataDynamics.ActiveReports.Document.Page, ByVal x As Single, ByVal y As Single, ByVal h As Single, ByVal width As Single)
            If BackColor.A > 0 Then page.AddRect(x, y, width, h, BackColor, BackColor)
            For Each c As ARControl In _controls
                If c.Visible Then c.Render(page, x, y)
            Next
        End Sub
    End Class

    Public Class ReportHeader
        Inherits Section
    End Class

    Public Class ReportFooter
        Inherits Section
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class GroupHeader
        Inherits Section
    End Class

    Public Class GroupFooter
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section
    End Class

End Namespace

' Builds a department listing report from a stored layout: each row's byte count is shown in
' readable form on an alternating background, and each group ends with a formatted total. The
' constructor calls InitializeControls, which binds sections and controls before any event handler
' or the DepartmentName property uses them. At ReportStart, before any section formats, an
' optional watermark is attached and the margins are fixed.
Imports DataDynamics.ActiveReports
Imports System.IO

Public Class DepartmentReport
    Inherits ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeControls()
    End Sub
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents ghDepartment As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents gfDepartment As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Private lblTitle As Label = Nothing
    Private Label1 As Label = Nothing
    Private TextBox1 As TextBox = Nothing
    Private Label2 As Label = Nothing
    Private Label3 As Label = Nothing
    Private shpRow As Shape = Nothing
    Private TextBox2 As TextBox = Nothing
    Private txtSize As TextBox = Nothing
    Private shpTotal As Shape = Nothing
    Private txtTotal As TextBox = Nothing
    Private lblTotal As Label = Nothing
    Private lnTotal As Line = Nothing
    ''' <summary>
    ''' Reads and writes the page header's first control, so it works only after InitializeControls
    ''' has bound lblTitle.
    ''' </summary>
    Public Property DepartmentName() As String
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal Value As String)
            lblTitle.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Loads the layout for this report type, then takes sections by name and controls by their
    ''' position within each section. The indexes must follow the control order saved in the layout,
    ''' or the casts fail.
    ''' </summary>
    Public Sub InitializeControls()
        Dim reportType As Type = Me.GetType
        Me.LoadLayout(reportType, TextDecoder.DecodeText("", 446366283))
        Me.PageHeader = CType(Me.Sections.Item("pageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.ghDepartment = CType(Me.Sections.Item(TextDecoder.DecodeText("", 2035866027)), DataDynamics.ActiveReports.GroupHeader)
        Me.Detail = CType(Me.Sections.Item("Detail"), DataDynamics.ActiveReports.Detail)
        Me.gfDepartment = CType(Me.Sections.Item(TextDecoder.DecodeText("", 1720873287)), DataDynamics.ActiveReports.GroupFooter)
        Me.PageFooter = CType(Me.Sections.Item("pageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.lblTitle = CType(Me.PageHeader.Controls(0), Label)
        Me.Label1 = CType(Me.ghDepartment.Controls(0), Label)
        Me.TextBox1 = CType(Me.ghDepartment.Controls(1), TextBox)
        Me.Label2 = CType(Me.ghDepartment.Controls(2), Label)
        Me.Label3 = CType(Me.ghDepartment.Controls(3), Label)
        Me.shpRow = CType(Me.Detail.Controls(0), Shape)
        Me.TextBox2 = CType(Me.Detail.Controls(1), TextBox)
        Me.txtSize = CType(Me.Detail.Controls(2), TextBox)
        Me.shpTotal = CType(Me.gfDepartment.Controls(0), Shape)
        Me.txtTotal = CType(Me.gfDepartment.Controls(1), TextBox)
        Me.lblTotal = CType(Me.gfDepartment.Controls(2), Label)
        Me.lnTotal = CType(Me.gfDepartment.Controls(3), Line)
    End Sub
    ''' <summary>
    ''' The watermark is attached only when the file exists, and any load error is ignored so the
    ''' report still prints without it. Margins are 0.5 on every side in the layout's units.
    ''' </summary>
    Private Sub Report_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        Dim spath As String = TextDecoder.DecodeText("C\p\I\CV_CV\bP\_`J\M]`\[5w\be]""<>"";g", 1498807080)
        If File.Exists(spath) Then
            Try
                Me.Watermark = System.Drawing.Image.FromFile(TextDecoder.DecodeText("C\p\I\CV_CV\bP\_`J\M]`\[`su""<>""`", 478958560))
                Me.WatermarkAlignment = PictureAlignment.BottomRight
            Catch ex As Exception
            End Try
        End If
        With Me.PageSettings
            .Margins.Left = 0.5
            .Margins.Right = 0.5
            .Margins.Top = 0.5
            .Margins.Bottom = 0.5
        End With
    End Sub
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The Static value keeps its state between rows of the same report instance. It starts
        ' True and is flipped before use, so the first row is SteelBlue, the second White, and so
        ' on.
        Static bAlternate As Boolean = True
        bAlternate = Not bAlternate
        If bAlternate Then
            Me.shpRow.BackColor = Color.White
        Else
            Me.shpRow.BackColor = Color.SteelBlue
        End If
        ' Matching the outline to the fill hides the shape's border, so rows read as solid bands.
        Me.shpRow.LineColor = Me.shpRow.BackColor
        ' Empty or non-numeric size text is shown as 0. Numeric text such as "2048" is converted
        ' and then replaced by its formatted form.
        Dim bytes As Int64 = 0
        If IsNumeric(Me.txtSize.Text) Then
            bytes = CLng(Me.txtSize.Text)
        End If
        Me.txtSize.Text = StaffHelpers.FormatByteSize(bytes)
    End Sub
    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
    End Sub
#Region " Group Footer "
    Private Sub gfDepartment_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles gfDepartment.Format
        ' Stretches the rule across the whole printable width, whatever width it had at design
        ' time.
        Me.lnTotal.X1 = 0
        Me.lnTotal.X2 = Me.PrintWidth
        ' The total text is converted without a numeric check, so a non-numeric total raises a
        ' conversion error here.
        Me.txtTotal.Text = StaffHelpers.FormatByteSize(CType(Me.txtTotal.Text, Int64))
    End Sub
    Private Sub gfDepartment_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.txtSize.Text = "Total: "
    End Sub
#End Region
End Class

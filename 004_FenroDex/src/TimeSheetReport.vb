''' <summary>
''' An ActiveReports time-sheet report whose layout has group sections for a weekday, a department
''' and an employee, with clock punches as detail rows. As each detail row formats, an in-punch is
''' paired with the next out-punch to show that pair's duration, the row shading changes once per
''' completed pair, and every punch is recorded in a list. When the employee footer formats, that
''' list is summed into the employee's total time, and all pairing state is reset for the next
''' employee. ReportStart sets the print stamp, an optional watermark and the margins, and the
''' header handlers stretch a shape and a line across the print width.
''' </summary>
Public Class TimeSheetReport
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' TimeEntry records for every detail row of the current employee, read by GetTimes and
    ''' replaced in gfEmployee_Format.
    ''' </summary>
    Private mcolDates As New ArrayList
    ''' <summary>
    ''' Time text of the pending in-punch, or empty when no in-punch is waiting for its out-punch.
    ''' </summary>
    Private mDateVal As String = String.Empty
    ''' <summary>
    ''' Shading toggle that flips only on an out row that closes a pair, so both rows of a pair
    ''' share one colour.
    ''' </summary>
    Private mblnNextRow As Boolean = True

    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents ghWeekDay As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents ghDepartment As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents ghEmployee As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents gfEmployee As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents gfDepartment As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents gfWeekDay As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Private lblTitle As DataDynamics.ActiveReports.Label = Nothing
    Private lblPrintDate As DataDynamics.ActiveReports.Label = Nothing
    Private shpWeekDay As DataDynamics.ActiveReports.Shape = Nothing
    Private txtWeekDay As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblDepartment As DataDynamics.ActiveReports.Label = Nothing
    Private txtDepartment As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblEmployeeCaption As DataDynamics.ActiveReports.Label = Nothing
    Private lblEmployeeName As DataDynamics.ActiveReports.Label = Nothing
    Private txtEmployee As DataDynamics.ActiveReports.TextBox = Nothing
    Private lnEmployee As DataDynamics.ActiveReports.Line = Nothing
    Private txtDetail As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtTime As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtIsIn As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtDuration As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtTotal As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblTotal As DataDynamics.ActiveReports.Label = Nothing
    Private txtPage As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtPageCount As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblFooter1 As DataDynamics.ActiveReports.Label = Nothing
    Private lblFooter2 As DataDynamics.ActiveReports.Label = Nothing

    Public Sub New()
        MyBase.New()
        BindControls()
    End Sub

    Public Sub BindControls()
        ' Sections are fetched by name and controls by index, so the control order inside each
        ' layout section must match the indices below or the casts fail or bind the wrong control.
        Me.LoadLayout(Me.GetType(), "FenroDex.cf.rpx")
        Me.PageHeader = CType(Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.ghWeekDay = CType(Sections("GroupHeader5"), DataDynamics.ActiveReports.GroupHeader)
        Me.ghDepartment = CType(Sections("GroupHeader1"), DataDynamics.ActiveReports.GroupHeader)
        Me.ghEmployee = CType(Sections("GroupHeader4"), DataDynamics.ActiveReports.GroupHeader)
        Me.Detail = CType(Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.gfEmployee = CType(Sections("GroupFooter3"), DataDynamics.ActiveReports.GroupFooter)
        Me.gfDepartment = CType(Sections("GroupFooter1"), DataDynamics.ActiveReports.GroupFooter)
        Me.gfWeekDay = CType(Sections("GroupFooter5"), DataDynamics.ActiveReports.GroupFooter)
        Me.PageFooter = CType(Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.lblTitle = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblPrintDate = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Label)
        Me.shpWeekDay = CType(Me.ghWeekDay.Controls(0), DataDynamics.ActiveReports.Shape)
        Me.txtWeekDay = CType(Me.ghWeekDay.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.lblDepartment = CType(Me.ghDepartment.Controls(0), DataDynamics.ActiveReports.Label)
        Me.txtDepartment = CType(Me.ghDepartment.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.lblEmployeeCaption = CType(Me.ghEmployee.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblEmployeeName = CType(Me.ghEmployee.Controls(1), DataDynamics.ActiveReports.Label)
        Me.txtEmployee = CType(Me.ghEmployee.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.lnEmployee = CType(Me.ghEmployee.Controls(3), DataDynamics.ActiveReports.Line)
        Me.txtDetail = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtTime = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtIsIn = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.txtDuration = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtTotal = CType(Me.gfEmployee.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.lblTotal = CType(Me.gfEmployee.Controls(1), DataDynamics.ActiveReports.Label)
        Me.txtPage = CType(Me.PageFooter.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtPageCount = CType(Me.PageFooter.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.lblFooter1 = CType(Me.PageFooter.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblFooter2 = CType(Me.PageFooter.Controls(3), DataDynamics.ActiveReports.Label)
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles Detail.Format

        ' The colour is picked before any toggle, so the out row closing a pair still gets the
        ' same colour as its in row.
        If mblnNextRow Then
            Detail.BackColor = Color.Lavender
        Else
            Detail.BackColor = Color.LightGray
        End If

        ' Hidden by default and shown only on an out row that closes a pair.
        txtDuration.Visible = False

        ' A pending in-punch exists.
        If IsDate(mDateVal) Then

            ' A second in-punch while one is pending changes nothing, so the first in-punch is
            ' kept.
            If Not CBool(txtIsIn.Text) Then

                mblnNextRow = Not mblnNextRow

                ' Seconds from the pending in-punch to this out-punch; txtTime still holds the
                ' full value here because it is rewritten to a time string further down. For
                ' example, 08:15:00 to 12:45:30 is 16530 seconds, shown as 04:30:30.
                Dim strDiff As New TimeSpan(0, 0, CInt(DateDiff(DateInterval.Second, CDate(mDateVal), _
                                                             CDate(txtTime.Text))))
                txtDuration.Text = String.Format("{0}:{1}:{2}", Format(strDiff.Hours, "00"), _
                                        Format(strDiff.Minutes, "00"), Format(strDiff.Seconds, "00"))
                txtDuration.Visible = True

                ' Clearing closes the pair so the next in-punch starts a new one.
                mDateVal = String.Empty

            End If

        Else

            ' An out-punch with no pending in-punch gets no duration and does not change the
            ' shading.
            If CBool(txtIsIn.Text) Then
                mDateVal = txtTime.Text
            End If

        End If

        'Store dates for the totals
        mcolDates.Add(New TimeEntry(CDate(txtTime.Text), CBool(txtIsIn.Text)))

        'Set the actual time despite what the dataset returns
        'Note: dates can end in the next day and dataset
        'will only return the time not the date
        txtTime.Text = CDate(txtTime.Text).ToLongTimeString

        ' The bookmark text joins the current weekday, department and employee header values, so
        ' each detail row is listed under its group path.
        Detail.AddBookmark(txtWeekDay.Text & "" & txtDepartment.Text & "" & txtEmployee.Text)

    End Sub

    Private Sub ghWeekDay_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ghWeekDay.Format

        ' Text that does not parse as a date is left as it is.
        If IsDate(txtWeekDay.Text) Then

            txtWeekDay.Text = CDate(txtWeekDay.Text).ToLongDateString

        End If

        ' Stretches the band shape across the printable width.
        shpWeekDay.Left = 0
        shpWeekDay.Width = PrintWidth

    End Sub

    Private Sub TimeSheetReport_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        lblPrintDate.Text = Now.ToLongDateString & "     " & Now.ToShortTimeString & ""

        ' The watermark path is relative to the current working directory; without the file the
        ' report prints with no watermark.
        If System.IO.File.Exists("reports.dat") Then

            ' An unreadable image is ignored and the report continues with no watermark.
            Try
                Me.Watermark = System.Drawing.Image.FromFile("reports.dat")
                Me.WatermarkAlignment = DataDynamics.ActiveReports.PictureAlignment.BottomRight
            Catch ex As Exception

            End Try

        End If

        With PageSettings

            ' Half-inch margins on every side, in ActiveReports' inch units.
            .Margins.Left = 0.5
            .Margins.Right = 0.5
            .Margins.Top = 0.5
            .Margins.Bottom = 0.5

        End With

    End Sub

    Private Sub gfEmployee_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles gfEmployee.Format

        ' Must run before the reset below, because GetTimes reads mcolDates.
        Dim Times As TimeSpan = GetTimes()

        ' Uses the same hh:mm:ss formatting as the per-row durations.
        txtTotal.Text = String.Format("{0}:{1}:{2}", Format(Times.Hours, "00"), Format(Times.Minutes, "00"), Format(Times.Seconds, "00"))

        'Clear the arraylist
        mcolDates = New ArrayList

        'Clear the stored date
        mDateVal = String.Empty

        'Clear the next row flag
        mblnNextRow = True

    End Sub

    ''' <summary>
    ''' Pairing follows the same rules as Detail_Format. Entries are walked in detail order, the
    ''' first in-punch is matched with the next out-punch, and each pair's seconds are summed. For
    ''' example, in 08:00, out 12:00, in 13:00, out 17:30 gives 14400 + 16200 = 30600 seconds, which
    ''' is 08:30:00.
    ''' </summary>
    Private Function GetTimes() As TimeSpan

        Dim lngSeconds As Integer
        Dim sDate As String = String.Empty

        For Each d As TimeEntry In mcolDates
            If d.blnIN Then
                If sDate = String.Empty Then
                    ' Later in-punches before an out-punch are ignored, so the first one is kept.
                    sDate = d.dtTime.ToString
                End If
            Else
                ' An out-punch with no open in-punch adds nothing.
                If IsDate(sDate) Then
                    lngSeconds += CInt(DateDiff(DateInterval.Second, CDate(sDate), d.dtTime))
                    sDate = String.Empty
                End If
            End If
        Next

        ' A trailing in-punch with no out-punch adds nothing to the total.
        Return (New TimeSpan(0, 0, lngSeconds))

    End Function

    Private Sub ghEmployee_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ghEmployee.Format

        ' Stretches the employee separator line across the printable width.
        lnEmployee.Left = 0
        lnEmployee.Width = PrintWidth

    End Sub

End Class

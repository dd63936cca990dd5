Imports System.Diagnostics
Imports System.IO
Imports FenroDex
Imports RemotingObjects

' The report jobs through the report classes, ReportViewerForm and the ActiveReports stand-in (stubs/ActiveReports),
' read back from the PDF that the viewer's Export Report tool writes (needs a display and poppler's pdftotext).
Public Class ReportTests

    <Fact>
    Public Sub TimeSheetTotalsEachEmployeesTimeBetweenInsAndOuts()
        Dim Entries As New DataTable
        Entries.Columns.Add("WeekDay", GetType(Date))
        Entries.Columns.Add("Department", GetType(String))
        Entries.Columns.Add("Employee", GetType(String))
        Entries.Columns.Add("Status", GetType(String))
        Entries.Columns.Add("EntryDate", GetType(Date))
        Entries.Columns.Add("IsIn", GetType(Boolean))
        Dim Day As New Date(2026, 12, 14)
        For Each Punch As Object() In {New Object() {"Ann Smith", 9.0, True}, New Object() {"Ann Smith", 12.0, False},
                                       New Object() {"Ann Smith", 13.0, True}, New Object() {"Ann Smith", 14.5, False},
                                       New Object() {"Bob Jones", 8.0, True}, New Object() {"Bob Jones", 9.0, False},
                                       New Object() {"Bob Jones", 10.0, True}, New Object() {"Bob Jones", 11.25, False}}
            Entries.Rows.Add(Day, "Sales", Punch(0), If(Punch(2), "In", "Out"), Day.AddHours(Punch(1)), Punch(2))
        Next

        Dim Report As New TimeSheetReport
        Report.DataSource = Entries
        Dim Text As String = PrintedText(Report)

        Assert.Contains("03:00:00", Text)
        Assert.Contains("01:15:00", Text)
        Assert.Matches("Total:\s+04:30:00", Text)
        Assert.Matches("Total:\s+02:15:00", Text)
    End Sub

    <Fact>
    Public Sub PrintedMessageShowsSubjectSenderAndBody()
        AppState.CurrentEmployee = New Employee2 With {.FirstName = "Pat", .LastName = "Printer"}
        Dim Message As New Message2 With {.Subject = "Quarterly figures", .SenderName = "Ann Smith",
                                          .Body = "{\rtf1\ansi Please see the {\b attached} sheet.\par}"}

        Dim Text As String = PrintedText(New MessageReport(Message))

        Assert.Contains("Quarterly figures", Text)
        Assert.Contains("Ann Smith", Text)
        Assert.Contains("Pat Printer", Text)
        Assert.Contains("Please see the attached sheet.", Text)
    End Sub

    ' Shows the report in ReportViewerForm, exports the viewer's document as its Export Report tool does, and
    ' returns the PDF's text.
    Private Function PrintedText(ByVal Report As DataDynamics.ActiveReports.ActiveReport) As String
        Dim PdfFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".pdf")
        Try
            Using Viewer As New ReportViewerForm(Report)
                Dim Pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
                Pdf.Export(Viewer.Viewer.Document, PdfFile)
            End Using
            Assert.Equal("%PDF-", System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(PdfFile), 0, 5))
            Dim ToText As New ProcessStartInfo("pdftotext", "-layout """ & PdfFile & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Using Proc As Process = Process.Start(ToText)
                Dim Text As String = Proc.StandardOutput.ReadToEnd()
                Proc.WaitForExit()
                Return Text
            End Using
        Finally
            File.Delete(PdfFile)
        End Try
    End Function

End Class

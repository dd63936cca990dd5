''' <summary>
''' Shows an ActiveReports report in a viewer, running it once when the form is built. On load it
''' adds a toolbar button with Id 5001, and clicking that button saves the viewed document as a PDF
''' file the user chooses.
''' </summary>
Public Class ReportViewerForm

    Private _Report As DataDynamics.ActiveReports.ActiveReport
    Public Sub New(ByVal Report As DataDynamics.ActiveReports.ActiveReport)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _Report = Report

        ' The report is run here so its Document holds pages before the viewer is given it.
        _Report.Run()
        Viewer.Document = _Report.Document
    End Sub

    Private Sub ReportViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim btn As New DataDynamics.ActiveReports.Toolbar.Button
        Dim ImageID As Integer

        With Viewer.Toolbar.Images
            ' Add returns the new image's index, which becomes the button's ImageIndex; white is
            ' treated as transparent.
            ImageID = .Images.Add(ExportPicture.Image, Color.White)
        End With
        With Viewer.Toolbar.Tools
            btn.ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.TextAndIcon
            btn.Caption = "Export Report"
            btn.Id = 5001
            btn.ImageIndex = ImageID
            .Add(btn)
        End With
    End Sub

    Private Sub Viewer_ToolClick(ByVal sender As Object, ByVal e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) Handles Viewer.ToolClick
        Select Case e.Tool.Id
            ' Matches the Id given to the export button on load; other toolbar buttons are not
            ' handled here.
            Case 5001
                Dim dbExport As New SaveFileDialog
                dbExport.Filter = "PDF Files|*.pdf"
                dbExport.Title = "Export Report"
                If dbExport.ShowDialog() = DialogResult.OK Then
                    Dim pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
                    pdf.Export(Viewer.Document, dbExport.FileName)
                End If
                ' A new dialog is created on each click, so it is disposed whether or not the user
                ' confirmed.
                dbExport.Dispose()
        End Select
    End Sub
End Class

' Builds a printable ActiveReports report for one Message2. The constructor loads the layout from
' an embedded .rpx resource and binds its controls to fields by position. It then stores the
' message, which ReportStart reads to fill the header and the rich-text body. When the report
' starts, it also applies margins and an optional watermark loaded from a fixed local path,
' ignoring any failure to load that image.
Imports System.Data.SqlClient
Imports DataDynamics
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports RemotingObjects

Public Class MessageReport
    Inherits ActiveReports.ActiveReport

#Region " ActiveReports Designer generated code "

    Public Sub New(ByVal Message As Message2)
        MyBase.New()

        'Required by the ActiveReports Designer
        InitializeControls()

        _Message = Message
    End Sub
    Private WithEvents ReportHeader As ActiveReports.ReportHeader = Nothing
    Private WithEvents Detail As ActiveReports.Detail = Nothing
    Private WithEvents ReportFooter As ActiveReports.ReportFooter = Nothing

#Region "Report Designer Layout"


    Public Sub InitializeControls()

        ' The resource is looked up in the assembly of the report's own type, so the name must
        ' match the embedded resource exactly.
        LoadLayout(Me.GetType, "FenroDex.AlertMessage.rpx")


        ReportHeader = Sections("ReportHeader")
        Detail = Sections("Detail")
        ReportFooter = Sections("ReportFooter")
        ' Controls are taken by index. If their order in the .rpx layout changes, each field gets
        ' a different control, or the assignment fails when the control's type differs.
        Label1 = ReportHeader.Controls(0)
        TextBox1 = ReportHeader.Controls(1)
        Label2 = ReportHeader.Controls(2)
        Label3 = ReportHeader.Controls(3)
        TextBox2 = ReportHeader.Controls(4)
        Label4 = ReportHeader.Controls(5)
        TextBox3 = ReportHeader.Controls(6)
        Label5 = ReportHeader.Controls(7)
        TextBox4 = ReportHeader.Controls(8)
        Line1 = ReportHeader.Controls(9)
        RichTextBox1 = Detail.Controls(0)

    End Sub
#End Region

#End Region
    Private Label1 As ActiveReports.Label = Nothing
    Private TextBox1 As ActiveReports.TextBox = Nothing
    Private Label2 As ActiveReports.Label = Nothing
    Private Label3 As ActiveReports.Label = Nothing
    Private TextBox2 As ActiveReports.TextBox = Nothing
    Private Label4 As ActiveReports.Label = Nothing
    Private TextBox3 As ActiveReports.TextBox = Nothing
    Private Label5 As ActiveReports.Label = Nothing
    Private TextBox4 As ActiveReports.TextBox = Nothing
    Private Line1 As ActiveReports.Line = Nothing
    Private RichTextBox1 As ActiveReports.RichTextBox = Nothing
    Dim _Message As Message2

    ''' <summary>
    ''' This handler runs before rendering. By then the constructor has bound the controls and set
    ''' _Message, both of which it relies on.
    ''' </summary>
    Private Sub ActiveReport1_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        ' Without the file, the report prints with no watermark. If the image cannot be loaded,
        ' the empty catch also leaves the report without one.
        If System.IO.File.Exists("c:\4staff\lorriria_co.cpi") Then
            Try
                Me.Watermark = System.Drawing.Image.FromFile("c:\4staff\lorriria_co.cpi")
                Me.WatermarkAlignment = PictureAlignment.BottomRight
            Catch e2 As Exception

            End Try
        End If

        With Me.PageSettings
            .Margins.Left = 0.5
            .Margins.Right = 0.5
            .Margins.Top = 0.5
            .Margins.Bottom = 0.5

        End With

        With _Message
            ' This box takes the signed-in employee from AppState, not from the message.
            Me.TextBox2.Text = AppState.CurrentEmployee.FullName
            Me.TextBox1.Text = .SenderName
            Me.TextBox3.Text = .Timestamp
            Me.TextBox4.Text = .Subject
        End With

        ' Selecting the whole body and colouring it black makes the text print black, whatever
        ' colours the RTF carries.
        Me.RichTextBox1.RTF = _Message.Body
        Me.RichTextBox1.SelectionStart = 0
        Me.RichTextBox1.SelectionLength = Len(Me.RichTextBox1.Text)
        Me.RichTextBox1.SelectionColor = System.Drawing.Color.Black
    End Sub

    Private Sub RichTextBox1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

End Class

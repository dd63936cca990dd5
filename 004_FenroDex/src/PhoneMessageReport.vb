' Prints a single phone message slip. The constructor binds the layout's controls and stores the
' message. At ReportStart the header fields and checkboxes are filled from that message, and the
' detail section shows the message body as rich text forced to black. Because the message is
' stored before ReportStart can fire, the fields are always filled from the object passed in.
Imports DataDynamics.ActiveReports
Imports RemotingObjects
Imports System.IO

Public Class PhoneMessageReport
    Inherits ActiveReport

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    ''' <summary>
    ''' The message being printed; it is read only during ReportStart.
    ''' </summary>
    Private m_Message As PhoneMessage2
    Private Label1 As Label = Nothing
    Private TextBox1 As TextBox = Nothing
    Private Label2 As Label = Nothing
    Private Label3 As Label = Nothing
    Private TextBox2 As TextBox = Nothing
    Private Label4 As Label = Nothing
    Private TextBox3 As TextBox = Nothing
    Private Line1 As Line = Nothing
    Private Label5 As Label = Nothing
    Private TextBox4 As TextBox = Nothing
    Private Label6 As Label = Nothing
    Private TextBox5 As TextBox = Nothing
    Private CheckBox1 As CheckBox = Nothing
    Private CheckBox2 As CheckBox = Nothing
    Private CheckBox3 As CheckBox = Nothing
    Private CheckBox4 As CheckBox = Nothing
    Private CheckBox5 As CheckBox = Nothing
    Private CheckBox6 As CheckBox = Nothing
    Private txtExtension As TextBox = Nothing
    Private Label7 As Label = Nothing
    Private txtTakenBy As TextBox = Nothing
    Private MessageTextBox As RichTextBox = Nothing

    Public Sub New(ByVal PhoneMessage As PhoneMessage2)
        MyBase.New()
        InitializeControls()
        Me.m_Message = PhoneMessage
    End Sub

    ''' <summary>
    ''' Binds three named sections and then controls by position: 21 header controls (indexes 0–20)
    ''' and one rich text box in the detail. The positions must match the saved layout's order.
    ''' </summary>
    Public Sub InitializeControls()
        Dim mt As Type = Me.GetType
        Me.LoadLayout(mt, TextDecoder.DecodeText("", 588989783))
        Me.ReportHeader = CType(Me.Sections.Item(TextDecoder.DecodeText("", 946251049)), DataDynamics.ActiveReports.ReportHeader)
        Me.Detail = CType(Me.Sections.Item(TextDecoder.DecodeText("", 299834235)), DataDynamics.ActiveReports.Detail)
        Me.ReportFooter = CType(Me.Sections.Item(TextDecoder.DecodeText("", 1636445341)), DataDynamics.ActiveReports.ReportFooter)
        Me.Label1 = CType(Me.ReportHeader.Controls(0), Label)
        Me.TextBox1 = CType(Me.ReportHeader.Controls(1), TextBox)
        Me.Label2 = CType(Me.ReportHeader.Controls(2), Label)
        Me.Label3 = CType(Me.ReportHeader.Controls(3), Label)
        Me.TextBox2 = CType(Me.ReportHeader.Controls(4), TextBox)
        Me.Label4 = CType(Me.ReportHeader.Controls(5), Label)
        Me.TextBox3 = CType(Me.ReportHeader.Controls(6), TextBox)
        Me.Line1 = CType(Me.ReportHeader.Controls(7), Line)
        Me.Label5 = CType(Me.ReportHeader.Controls(8), Label)
        Me.TextBox4 = CType(Me.ReportHeader.Controls(9), TextBox)
        Me.Label6 = CType(Me.ReportHeader.Controls(10), Label)
        Me.TextBox5 = CType(Me.ReportHeader.Controls(11), TextBox)
        Me.CheckBox1 = CType(Me.ReportHeader.Controls(12), CheckBox)
        Me.CheckBox2 = CType(Me.ReportHeader.Controls(13), CheckBox)
        Me.CheckBox3 = CType(Me.ReportHeader.Controls(14), CheckBox)
        Me.CheckBox4 = CType(Me.ReportHeader.Controls(15), CheckBox)
        Me.CheckBox5 = CType(Me.ReportHeader.Controls(16), CheckBox)
        Me.CheckBox6 = CType(Me.ReportHeader.Controls(17), CheckBox)
        Me.txtExtension = CType(Me.ReportHeader.Controls(18), TextBox)
        Me.Label7 = CType(Me.ReportHeader.Controls(19), Label)
        Me.txtTakenBy = CType(Me.ReportHeader.Controls(20), TextBox)
        Me.MessageTextBox = CType(Me.Detail.Controls(0), RichTextBox)
    End Sub

    ''' <summary>
    ''' As in the other reports, the watermark is optional and load failures are ignored. Margins
    ''' are 0.5 on each side.
    ''' </summary>
    Private Sub Report_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        Dim sPath As String = TextDecoder.DecodeText("", 838484683)
        If File.Exists(sPath) Then
            Try
                Me.Watermark = System.Drawing.Image.FromFile(TextDecoder.DecodeText("", 1385698496))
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
        With Me.m_Message
            ' The "taken by" name comes from the current employee in AppState, not from the
            ' message.
            Me.txtTakenBy.Text = AppState.CurrentEmployee.FullName
            ' Always prefixes "x": an extension of 214 prints "x214", and an empty one prints just
            ' "x".
            Me.txtExtension.Text = "x" & .Extension
            Me.TextBox3.Text = .Timestamp
            Me.TextBox5.Text = .MobileNumber
            Me.TextBox1.Text = .CallerName
            Me.TextBox4.Text = .Phone
            Me.TextBox2.Text = .Company
            ' Flags go to checkboxes by the layout's placement, not by numeric order; for example,
            ' Urgent is CheckBox4 and WantsToSeeYou is CheckBox5. Check the layout before changing
            ' this mapping.
            Me.CheckBox1.Checked = .CallBack
            Me.CheckBox5.Checked = .WantsToSeeYou
            Me.CheckBox4.Checked = .Urgent
            Me.CheckBox2.Checked = .Telephoned
            Me.CheckBox3.Checked = .ReturnedCall
            Me.CheckBox6.Checked = .WillCallBack
            Me.CheckBox1.Checked = .CallBack
        End With
        ' The message body is loaded as RTF. Selecting all of its plain text and setting the
        ' colour to black overrides any colours embedded in the RTF.
        Me.MessageTextBox.RTF = Me.m_Message.Message
        Me.MessageTextBox.SelectionStart = 0
        Me.MessageTextBox.SelectionLength = Len(Me.MessageTextBox.Text)
        Me.MessageTextBox.SelectionColor = Color.Black
    End Sub
End Class

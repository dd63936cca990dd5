' Stand-in for DataDynamics ActiveReports (commercial report engine): the report controls the reports pick by
' index from their sections, laid out in inches as the .rpx layout places them.
Imports System.Text
Imports System.Xml

Namespace DataDynamics.ActiveReports

    Public Class ControlCollection
        Implements IEnumerable
        Private ReadOnly _list As New List(Of ARControl)

        Default Public ReadOnly Property Item(ByVal index As Integer) As ARControl
            Get
                Return _list(index)
            End Get
        End Property

        Friend Sub Add(ByVal c As ARControl)
            _list.Add(c)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class ARControl
        Friend Name As String
        Friend Top, Height As Single
        Private _left, _width As Single
        Friend DataField As String
        Friend FontSize As Single = 10
        Friend Bold As Boolean
        Friend Align As String = "left"
        Public Visible As Boolean = True

        Public Overridable Property Left() As Single
            Get
                Return _left
            End Get
            Set(ByVal value As Single)
                _left = value
            End Set
        End Property

        Public Overridable Property Width() As Single
            Get
                Return _width
            End Get
            Set(ByVal value As Single)
                _width = value
            End Set
        End Property

        Friend Shared Function FromLayout(ByVal e As XmlElement) As ARControl
            Dim c As ARControl
            Select Case e.GetAttribute("Type")
                Case "AR.Label" : c = New Label With {.Text = e.GetAttribute("Caption")}
                Case "AR.CheckBox" : c = New CheckBox With {.Text = e.GetAttribute("Caption")}
                Case "AR.RTF" : c = New RichTextBox
                Case "AR.Shape"
                    Dim sh As New Shape
                    If e.HasAttribute("BackColor") Then sh.BackColor = ColorTranslator.FromHtml(e.GetAttribute("BackColor"))
                    If e.HasAttribute("LineColor") Then sh.LineColor = ColorTranslator.FromHtml(e.GetAttribute("LineColor"))
                    c = sh
                Case "AR.Line"
                    Dim ln As New Line
                    ln.X1 = ActiveReport.Twips(e, "X1") : ln.Y1 = ActiveReport.Twips(e, "Y1")
                    ln.X2 = ActiveReport.Twips(e, "X2") : ln.Y2 = ActiveReport.Twips(e, "Y2")
                    c = ln
                Case Else : c = New TextBox With {.Text = e.GetAttribute("Text")}
            End Select
            c.Name = e.GetAttribute("Name")
            c.DataField = e.GetAttribute("DataField")
            c.Visible = e.GetAttribute("Visible") <> "0"
            If Not TypeOf c Is Line Then
                c.Left = ActiveReport.Twips(e, "Left") : c.Width = ActiveReport.Twips(e, "Width")
                c.Top = ActiveReport.Twips(e, "Top") : c.Height = ActiveReport.Twips(e, "Height")
            End If
            For Each part As String In e.GetAttribute("Style").Split(";"c)
                Dim kv() As String = part.Split(":"c)
                If kv.Length <> 2 Then Continue For
                Select Case kv(0).Trim().ToLowerInvariant()
                    Case "font-size" : c.FontSize = CSng(Val(kv(1).Trim()))
                    Case "font-weight" : c.Bold = kv(1).Trim().ToLowerInvariant() = "bold"
                    Case "text-align" : c.Align = kv(1).Trim().ToLowerInvariant()
                End Select
            Next
            Return c
        End Function

        ' The text the control prints; Nothing for controls that print none.
        Friend Overridable Function PrintText() As String
            Return Nothing
        End Function

        Friend Overridable Sub Bind(ByVal value As Object)
        End Sub

        Friend ReadOnly Property LineHeight() As Single
            Get
                Return FontSize * 1.25F / 72
            End Get
        End Property

        Friend Function TextHeight() As Single
            Dim t As String = PrintText()
            If t Is Nothing Then Return 0
            Return WrapText(t, Width, FontSize).Count * LineHeight
        End Function

        Friend Overridable Sub Render(ByVal page As Global.DataDynamics.ActiveReports.Document.Page, ByVal x As Single, ByVal y As Single)
            Dim t As String = PrintText()
            If t Is Nothing Then Return
            Dim i As Integer = 0
            For Each lineText As String In WrapText(t, Width, FontSize)
                page.AddText(x + Left, y + Top + i * LineHeight, Width, lineText, FontSize, Bold, Align, TextColor)
                i += 1
            Next
        End Sub

        Friend Overridable ReadOnly Property TextColor() As Color
            Get
                Return Color.Black
            End Get
        End Property

        ' Word-wraps text to the width (inches) by an average glyph width of the font size.
        Friend Shared Function WrapText(ByVal text As String, ByVal width As Single, ByVal size As Single) As List(Of String)
            Dim lines As New List(Of String)
            Dim maxChars As Integer = Math.Max(1, CInt(Math.Floor(width * 72 / (size * 0.55F))))
            For Each para As String In text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10))
                Dim current As String = ""
                For Each word As String In para.Split(" "c)
                    Dim w As String = word
                    While w.Length > maxChars
                        If current <> "" Then lines.Add(current) : current = ""
                        lines.Add(w.Substring(0, maxChars))
                        w = w.Substring(maxChars)
                    End While
                    If current = "" Then
                        current = w
                    ElseIf current.Length + 1 + w.Length <= maxChars Then
                        current &= " " & w
                    Else
                        lines.Add(current)
                        current = w
                    End If
                Next
                lines.Add(current)
            Next
            Return lines
        End Function

        Friend Shared Function ValueText(ByVal value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Return value.ToString()
        End Function
    End Class

    Public Class Label
        Inherits ARControl
        Public Text As String = ""

        Friend Overrides Function PrintText() As String
            Return Text
        End Function
    End Class

    Public Class TextBox
        Inherits ARControl
        Public Text As String = ""

        Friend Overrides Function PrintText() As String
            Return Text
        End Function

        Friend Overrides Sub Bind(ByVal value As Object)
            Text = ValueText(value)
        End Sub
    End Class

    Public Class CheckBox
        Inherits ARControl
        Friend Text As String = ""
        Public Checked As Boolean

        Friend Overrides Function PrintText() As String
            Return If(Checked, ChrW(&H2612), ChrW(&H2610)) & " " & Text
        End Function

        Friend Overrides Sub Bind(ByVal value As Object)
            Checked = Not TypeOf value Is DBNull AndAlso CBool(value)
        End Sub
    End Class

    Public Class Shape
        Inherits ARControl
        Public BackColor As Color = Color.Transparent
        Public LineColor As Color = Color.Black

        Friend Overrides Sub Render(ByVal page As Global.DataDynamics.ActiveReports.Document.Page, ByVal x As Single, ByVal y As Single)
            page.AddRect(x + Left, y + Top, Width, Height, BackColor, LineColor)
        End Sub
    End Class

    Public Class Line
        Inherits ARControl
        Public X1, Y1, X2, Y2 As Single
        Friend LineColor As Color = Color.Black

        Public Overrides Property Left() As Single
            Get
                Return X1
            End Get
            Set(ByVal value As Single)
                X2 += value - X1
                X1 = value
            End Set
        End Property

        Public Overrides Property Width() As Single
            Get
                Return X2 - X1
            End Get
            Set(ByVal value As Single)
                X2 = X1 + value
            End Set
        End Property

        Friend Overrides Sub Render(ByVal page As Global.DataDynamics.ActiveReports.Document.Page, ByVal x As Single, ByVal y As Single)
            page.AddLine(x + X1, y + Y1, x + X2, y + Y2, LineColor)
        End Sub
    End Class

    Public Class RichTextBox
        Inherits ARControl
        Private _rtf As String = ""
        Private _text As String = ""
        Private _color As Color = Color.Black
        Public SelectionStart As Integer
        Public SelectionLength As Integer

        Public Property RTF() As String
            Get
                Return _rtf
            End Get
            Set(ByVal value As String)
                _rtf = If(value, "")
                _text = RtfToText(_rtf)
            End Set
        End Property

        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = If(value, "")
                _rtf = _text
            End Set
        End Property

        ' Colours the selected text; the stand-in prints in one colour, so a selection of the whole text sets it.
        Public Property SelectionColor() As Color
            Get
                Return _color
            End Get
            Set(ByVal value As Color)
                If SelectionStart = 0 AndAlso SelectionLength >= _text.Length Then _color = value
            End Set
        End Property

        Friend Overrides ReadOnly Property TextColor() As Color
            Get
                Return _color
            End Get
        End Property

        Friend Overrides Function PrintText() As String
            Return _text
        End Function

        Friend Overrides Sub Bind(ByVal value As Object)
            RTF = ValueText(value)
        End Sub

        ' The plain text of an RTF document (paragraphs, tabs, \'hh (as Latin-1) and \u escapes); text that is not RTF as it is.
        Friend Shared Function RtfToText(ByVal rtf As String) As String
            If Not rtf.TrimStart().StartsWith("{\rtf") Then Return rtf
            Dim sb As New StringBuilder
            Dim depth As Integer = 0, skipDepth As Integer = -1, ucSkip As Integer = 1, toSkip As Integer = 0
            Dim i As Integer = 0
            While i < rtf.Length
                Dim ch As Char = rtf(i)
                Dim emit As String = Nothing
                If ch = "{"c Then
                    depth += 1 : i += 1
                ElseIf ch = "}"c Then
                    If skipDepth = depth Then skipDepth = -1
                    depth -= 1 : i += 1
                ElseIf ch = "\"c AndAlso i + 1 < rtf.Length Then
                    Dim c2 As Char = rtf(i + 1)
                    If c2 = "\"c OrElse c2 = "{"c OrElse c2 = "}"c Then
                        emit = c2 : i += 2
                    ElseIf c2 = "'"c AndAlso i + 3 < rtf.Length Then
                        emit = ChrW(Convert.ToByte(rtf.Substring(i + 2, 2), 16)) : i += 4
                    ElseIf c2 = "*"c Then
                        If skipDepth < 0 Then skipDepth = depth
                        i += 2
                    ElseIf Char.IsLetter(c2) Then
                        Dim j As Integer = i + 1
                        While j < rtf.Length AndAlso Char.IsLetter(rtf(j))
                            j += 1
                        End While
                        Dim word As String = rtf.Substring(i + 1, j - i - 1)
                        Dim k As Integer = j
                        If k < rtf.Length AndAlso rtf(k) = "-"c Then k += 1
                        While k < rtf.Length AndAlso Char.IsDigit(rtf(k))
                            k += 1
                        End While
                        Dim num As Integer = If(k > j AndAlso rtf.Substring(j, k - j) <> "-", CInt(rtf.Substring(j, k - j)), 0)
                        If k < rtf.Length AndAlso rtf(k) = " "c Then k += 1
                        i = k
                        Select Case word
                            Case "par", "line" : emit = vbLf
                            Case "tab" : emit = vbTab
                            Case "uc" : ucSkip = num
                            Case "u"
                                emit = ChrW(If(num < 0, num + 65536, num))
                            Case "fonttbl", "colortbl", "stylesheet", "info", "pict", "header", "footer"
                                If skipDepth < 0 Then skipDepth = depth
                        End Select
                        If skipDepth < 0 AndAlso emit IsNot Nothing Then
                            sb.Append(emit)
                            If word = "u" Then toSkip = ucSkip
                            emit = Nothing
                        End If
                        Continue While
                    Else
                        i += 2
                    End If
                ElseIf ch = vbCr OrElse ch = vbLf Then
                    i += 1
                Else
                    emit = ch : i += 1
                End If
                If emit IsNot Nothing AndAlso skipDepth < 0 Then
                    If toSkip > 0 Then toSkip -= 1 Else sb.Append(emit)
                End If
            End While
            Return sb.ToString().TrimEnd(ChrW(10))
        End Function
    End Class

End Namespace

' Part of the stand-in for the ReportViewer WebForms control (Microsoft.Reporting.WebForms): writes
' the lines of a rendered report as a plain PDF file - A4 landscape pages of Courier text, long
' lines wrapped, characters outside Latin-1 shown as "?".

Imports System.IO
Imports System.Text

Namespace Microsoft.Reporting.WebForms

    Friend Class PdfDocument

        Private Const PageWidth As Integer = 842
        Private Const PageHeight As Integer = 595
        Private Const Margin As Integer = 36
        Private Const FontSize As Integer = 7
        Private Const Leading As Integer = 9

        Private _Lines As New List(Of String)

        ''' <summary>
        ''' Adds a line of text, wrapped at the width of the page.
        ''' </summary>
        Public Sub AddLine(ByVal Text As String)
            ' Courier is 0.6 of the font size wide.
            Dim MaxChars As Integer = CInt(Math.Floor((PageWidth - 2 * Margin) / (FontSize * 0.6)))
            Text = Text.Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ")
            Do While Text.Length > MaxChars
                _Lines.Add(Text.Substring(0, MaxChars))
                Text = Text.Substring(MaxChars)
            Loop
            _Lines.Add(Text)
        End Sub

        Public Function GetBytes() As Byte()
            Dim LinesPerPage As Integer = (PageHeight - 2 * Margin) \ Leading
            Dim PageCount As Integer = Math.Max(1, CInt(Math.Ceiling(_Lines.Count / LinesPerPage)))
            Dim Latin1 As Encoding = Encoding.GetEncoding(28591)
            Dim Objects As New List(Of Byte())

            ' 1 catalog, 2 page tree, 3 font, then a page object and its content stream per page.
            Dim Kids As New StringBuilder
            For PageNo As Integer = 0 To PageCount - 1
                Kids.Append((4 + 2 * PageNo) & " 0 R ")
            Next
            Objects.Add(Latin1.GetBytes("<< /Type /Catalog /Pages 2 0 R >>"))
            Objects.Add(Latin1.GetBytes("<< /Type /Pages /Kids [" & Kids.ToString() & "] /Count " & PageCount & " >>"))
            Objects.Add(Latin1.GetBytes("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>"))
            For PageNo As Integer = 0 To PageCount - 1
                Dim Content As New StringBuilder
                Content.Append("BT /F1 " & FontSize & " Tf " & Leading & " TL " & Margin & " " & (PageHeight - Margin) & " Td" & vbLf)
                For LineNo As Integer = PageNo * LinesPerPage To Math.Min(_Lines.Count, (PageNo + 1) * LinesPerPage) - 1
                    Content.Append("(" & _Lines(LineNo).Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*" & vbLf)
                Next
                Content.Append("ET")
                Dim Stream() As Byte = Latin1.GetBytes(Content.ToString())
                Objects.Add(Latin1.GetBytes("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & PageWidth & " " & PageHeight & "] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + 2 * PageNo) & " 0 R >>"))
                Dim StreamObject As New MemoryStream
                Dim Head() As Byte = Latin1.GetBytes("<< /Length " & Stream.Length & " >>" & vbLf & "stream" & vbLf)
                Dim Tail() As Byte = Latin1.GetBytes(vbLf & "endstream")
                StreamObject.Write(Head, 0, Head.Length)
                StreamObject.Write(Stream, 0, Stream.Length)
                StreamObject.Write(Tail, 0, Tail.Length)
                Objects.Add(StreamObject.ToArray())
            Next

            Dim Output As New MemoryStream
            Dim Offsets As New List(Of Long)
            WriteText(Output, "%PDF-1.4" & vbLf)
            For ObjectNo As Integer = 0 To Objects.Count - 1
                Offsets.Add(Output.Position)
                WriteText(Output, (ObjectNo + 1) & " 0 obj" & vbLf)
                Output.Write(Objects(ObjectNo), 0, Objects(ObjectNo).Length)
                WriteText(Output, vbLf & "endobj" & vbLf)
            Next
            Dim XrefOffset As Long = Output.Position
            WriteText(Output, "xref" & vbLf & "0 " & (Objects.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each Offset As Long In Offsets
                WriteText(Output, Offset.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            WriteText(Output, "trailer" & vbLf & "<< /Size " & (Objects.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & XrefOffset & vbLf & "%%EOF" & vbLf)
            Return Output.ToArray()
        End Function

        Private Sub WriteText(ByVal Output As Stream, ByVal Text As String)
            Dim Bytes() As Byte = Encoding.ASCII.GetBytes(Text)
            Output.Write(Bytes, 0, Bytes.Length)
        End Sub

    End Class

End Namespace

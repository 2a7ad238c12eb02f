' Stand-in for the Microsoft Word object library (Microsoft.Office.Interop.Word, Word automation
' through COM). A document holds the text of the file it was opened from (HTML stays HTML), the
' pictures put in its header and its left margin; Content adds text to it. SaveAs2 writes that back
' (a .docx as a Word document); ExportAsFixedFormat writes a plain PDF of the text lines. Only the
' members NorlaLor calls.
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Word

    Public Enum WdHeaderFooterIndex
        wdHeaderFooterPrimary = 1
    End Enum

    Public Enum WdExportFormat
        wdExportFormatPDF = 17
    End Enum

    Public Enum WdSaveOptions
        wdDoNotSaveChanges = 0
    End Enum

    ''' <summary>Word.Application. CreateObject("Word.Application") finds it by its ProgId.</summary>
    <ComVisible(True), ProgId("Word.Application")>
    Public Class Application
        Private ReadOnly _documents As New Documents()

        Public ReadOnly Property Documents As Documents
            Get
                Return _documents
            End Get
        End Property

        ''' <summary>
        ''' Quit does nothing in this stub and ignores SaveChanges, while Word's Quit closes the
        ''' Word application.
        ''' </summary>
        Public Sub Quit(Optional SaveChanges As Object = Nothing)
        End Sub
    End Class

    Public Class Documents
        Public Function Add() As Document
            Return New Document("", False)
        End Function

        ''' <summary>Reads the file: .docx paragraphs, otherwise the text as it is (HTML included).</summary>
        Public Function Open(FileName As Object, Optional ConfirmConversions As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional AddToRecentFiles As Object = Nothing, Optional PasswordDocument As Object = Nothing) As Document
            ' ConfirmConversions, ReadOnly, AddToRecentFiles and PasswordDocument are ignored
            ' here. A .docx keeps only its paragraph text, and any other file stays raw text with
            ' its HTML tags. Word instead opens the full formatted document and renders HTML as a
            ' document.
            Dim path = CStr(FileName)
            Dim ext = System.IO.Path.GetExtension(path).ToLowerInvariant()
            If ext = ".docx" Then
                Using fs = File.OpenRead(path)
                    Dim doc As New NPOI.XWPF.UserModel.XWPFDocument(fs)
                    Return New Document(String.Join(vbLf, doc.Paragraphs.Select(Function(p) p.Text)), False)
                End Using
            End If
            Dim text = File.ReadAllText(path)
            Dim html = ext = ".htm" OrElse ext = ".html" OrElse text.TrimStart().StartsWith("<")
            Return New Document(text, html)
        End Function
    End Class

    Public Class Document
        Friend Text As String
        Friend ReadOnly IsHtml As Boolean
        Friend ReadOnly Pictures As New List(Of HeaderPicture)
        Private ReadOnly _sections As Sections

        Friend Sub New(text As String, isHtml As Boolean)
            Me.Text = text
            Me.IsHtml = isHtml
            _sections = New Sections(Me)
        End Sub

        Public ReadOnly Property Sections As Sections
            Get
                Return _sections
            End Get
        End Property

        ''' <summary>The whole text of the document.</summary>
        Public ReadOnly Property Content As Range
            Get
                Return New Range(Me)
            End Get
        End Property

        ''' <summary>
        ''' HTML is written as HTML, with its header pictures copied into the "&lt;name&gt;_archivos"
        ''' folder next to it, as Word does; other text as plain text.
        ''' </summary>
        Public Sub SaveAs2(FileName As Object)
            Dim target = CStr(FileName)
            If Not IsHtml AndAlso System.IO.Path.GetExtension(target).ToLowerInvariant() = ".docx" Then
                ' A .docx of one paragraph a line, as Documents.Open reads it back.
                Dim doc As New NPOI.XWPF.UserModel.XWPFDocument()
                For Each line In Text.Replace(vbCr, "").Split(ChrW(10))
                    doc.CreateParagraph().CreateRun().SetText(line)
                Next
                Using fs As New FileStream(target, FileMode.Create, FileAccess.Write)
                    doc.Write(fs)
                End Using
                Return
            End If
            If Not IsHtml Then
                File.WriteAllText(target, Text)
                Return
            End If
            Dim folder = target.Substring(0, target.Length - System.IO.Path.GetExtension(target).Length) & "_archivos"
            Directory.CreateDirectory(folder)
            Dim imgs As New StringBuilder()
            For i = 0 To Pictures.Count - 1
                Dim p = Pictures(i)
                Dim name = "image" & (i + 1).ToString("000") & System.IO.Path.GetExtension(p.File)
                File.Copy(p.File, System.IO.Path.Combine(folder, name), True)
                imgs.AppendFormat("<img src=""{0}/{1}"" width=""{2}"" height=""{3}"">", System.IO.Path.GetFileName(folder), name, p.Width, p.Height)
            Next
            Dim html = Text
            Dim margin = String.Format(Globalization.CultureInfo.InvariantCulture, "<div style=""margin-left:{0}pt"">", Sections(1).PageSetup.LeftMargin)
            Dim body = Regex.Match(html, "<body[^>]*>", RegexOptions.IgnoreCase)
            If body.Success Then
                html = html.Insert(body.Index + body.Length, imgs.ToString() & margin) 
                Dim closing = html.LastIndexOf("</body>", StringComparison.OrdinalIgnoreCase)
                html = If(closing >= 0, html.Insert(closing, "</div>"), html & "</div>")
            Else
                html = imgs.ToString() & margin & html & "</div>"
            End If
            File.WriteAllText(target, html)
        End Sub

        ''' <summary>A PDF (Helvetica, A4) of the document's text lines.</summary>
        Public Sub ExportAsFixedFormat(OutputFileName As String, ExportFormat As WdExportFormat)
            ' ExportFormat is ignored, and the PDF holds only text lines, without pictures or
            ' formatting. Word instead lays out the whole document, header pictures included.
            SimplePdf.Write(OutputFileName, PlainLines(), Sections(1).PageSetup.LeftMargin)
        End Sub

        ''' <summary>
        ''' Close does nothing here and ignores SaveChanges, while Word closes the document and
        ''' removes it from the Documents collection.
        ''' </summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing)
        End Sub

        Private Function PlainLines() As List(Of String)
            Dim t = Text
            If IsHtml Then
                t = Regex.Replace(t, "<(style|script|head)[^>]*>.*?</\1>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                t = Regex.Replace(t, "\s+", " ")
                t = Regex.Replace(t, "<(br|/p|/div|/tr|/h[1-6]|/li|/table)[^>]*>", vbLf, RegexOptions.IgnoreCase)
                t = Regex.Replace(t, "</t[dh]>", vbTab, RegexOptions.IgnoreCase)
                t = WebUtility.HtmlDecode(Regex.Replace(t, "<[^>]*>", ""))
            End If
            Dim lines As New List(Of String)
            For Each raw In t.Replace(vbCr, "").Split(ChrW(10))
                Dim line = Regex.Replace(raw.Replace(vbTab, "   "), " {4,}", "   ").Trim()
                If IsHtml AndAlso line = "" Then Continue For
                ' Wrap at about 95 characters, the width of the page in 10-point Helvetica.
                Do While line.Length > 95
                    Dim cut = line.LastIndexOf(" "c, 95)
                    If cut <= 0 Then cut = 95
                    lines.Add(line.Substring(0, cut))
                    line = line.Substring(cut).TrimStart()
                Loop
                lines.Add(line)
            Next
            Return lines
        End Function
    End Class

    ''' <summary>Document.Content: the text of the whole document.</summary>
    Public Class Range
        Private ReadOnly _doc As Document

        Friend Sub New(doc As Document)
            _doc = doc
        End Sub

        Public Property Text As String
            Get
                ' Paragraphs read from a .docx are joined by line feeds in this stub, while Word's
                ' Range.Text ends each paragraph with a carriage return.
                Return _doc.Text
            End Get
            Set(value As String)
                _doc.Text = value
            End Set
        End Property

        ''' <summary>Adds the text at the end of the document.</summary>
        Public Sub InsertAfter(Text As String)
            _doc.Text &= Text
        End Sub
    End Class

    Friend Class HeaderPicture
        Friend File As String
        Friend Width, Height As Single
    End Class

    Public Class Sections
        Private ReadOnly _section As Section

        Friend Sub New(doc As Document)
            _section = New Section(doc)
        End Sub

        ''' <summary>The document has one section.</summary>
        Default Public ReadOnly Property Item(Index As Integer) As Section
            Get
                If Index <> 1 Then Throw New COMException("The requested member of the collection does not exist.")
                Return _section
            End Get
        End Property
    End Class

    Public Class Section
        Private ReadOnly _headers As HeadersFooters
        Private ReadOnly _pageSetup As New PageSetup()

        Friend Sub New(doc As Document)
            _headers = New HeadersFooters(doc)
        End Sub

        Public ReadOnly Property Headers As HeadersFooters
            Get
                Return _headers
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return _pageSetup
            End Get
        End Property
    End Class

    Public Class PageSetup
        ''' <summary>Points; Word's default is 85 (3 cm).</summary>
        Public Property LeftMargin As Single = 85
    End Class

    Public Class HeadersFooters
        Private ReadOnly _header As HeaderFooter

        Friend Sub New(doc As Document)
            _header = New HeaderFooter(doc)
        End Sub

        Default Public ReadOnly Property Item(Index As WdHeaderFooterIndex) As HeaderFooter
            Get
                ' Index is ignored, so every index returns the same header. In Word, the
                ' first-page and even-page headers are separate objects.
                Return _header
            End Get
        End Property
    End Class

    Public Class HeaderFooter
        Private ReadOnly _shapes As Shapes

        Friend Sub New(doc As Document)
            _shapes = New Shapes(doc)
        End Sub

        Public ReadOnly Property Shapes As Shapes
            Get
                Return _shapes
            End Get
        End Property
    End Class

    Public Class Shapes
        Private ReadOnly _doc As Document

        Friend Sub New(doc As Document)
            _doc = doc
        End Sub

        ''' <summary>Remembers the picture (a copy of the file, so the caller may delete it) for SaveAs2.</summary>
        Public Function AddPicture(FileName As String, Optional LinkToFile As Object = Nothing, Optional SaveWithDocument As Object = Nothing,
                                   Optional Left As Object = Nothing, Optional Top As Object = Nothing,
                                   Optional Width As Object = Nothing, Optional Height As Object = Nothing, Optional Anchor As Object = Nothing) As Object
            ' LinkToFile, SaveWithDocument, Left, Top and Anchor are ignored, and the stub returns
            ' Nothing, while Word places the picture and returns its Shape. A missing Width or
            ' Height becomes 100 or 50 points here, not the picture's own size.
            Dim copy = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "word-picture-" & Guid.NewGuid().ToString("N") & System.IO.Path.GetExtension(FileName))
            File.Copy(FileName, copy, True)
            _doc.Pictures.Add(New HeaderPicture With {.File = copy, .Width = If(Width Is Nothing, 100, CSng(Width)), .Height = If(Height Is Nothing, 50, CSng(Height))})
            Return Nothing
        End Function
    End Class

    ''' <summary>A minimal PDF 1.4 writer: text lines in Helvetica 10 pt on A4 pages.</summary>
    Friend Module SimplePdf
        Sub Write(path As String, lines As List(Of String), leftMargin As Single)
            Const perPage = 64
            Dim pages As New List(Of String)
            For start = 0 To Math.Max(0, lines.Count - 1) Step perPage
                Dim sb As New StringBuilder()
                sb.AppendFormat(Globalization.CultureInfo.InvariantCulture, "BT /F1 10 Tf 12 TL {0} 800 Td" & vbLf, leftMargin)
                For i = start To Math.Min(lines.Count, start + perPage) - 1
                    sb.Append("(").Append(Escape(lines(i))).Append(") Tj T*" & vbLf)
                Next
                sb.Append("ET")
                pages.Add(sb.ToString())
            Next
            ' Objects: 1 catalog, 2 page tree, 3 font, then a page and its content for each page.
            Dim objects As New List(Of String)
            Dim kids = String.Join(" ", Enumerable.Range(0, pages.Count).Select(Function(i) (4 + 2 * i) & " 0 R"))
            objects.Add("<< /Type /Catalog /Pages 2 0 R >>")
            objects.Add("<< /Type /Pages /Kids [" & kids & "] /Count " & pages.Count & " >>")
            objects.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>")
            For i = 0 To pages.Count - 1
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + 2 * i) & " 0 R >>")
                objects.Add("<< /Length " & pages(i).Length & " >>" & vbLf & "stream" & vbLf & pages(i) & vbLf & "endstream")
            Next
            Dim pdf As New StringBuilder("%PDF-1.4" & vbLf)
            Dim offsets As New List(Of Integer)
            For i = 0 To objects.Count - 1
                offsets.Add(pdf.Length)
                pdf.Append(i + 1).Append(" 0 obj" & vbLf).Append(objects(i)).Append(vbLf & "endobj" & vbLf)
            Next
            Dim xref = pdf.Length
            pdf.Append("xref" & vbLf & "0 ").Append(objects.Count + 1).Append(vbLf & "0000000000 65535 f " & vbLf)
            For Each o In offsets
                pdf.Append(o.ToString("0000000000")).Append(" 00000 n " & vbLf)
            Next
            pdf.Append("trailer" & vbLf & "<< /Size ").Append(objects.Count + 1).Append(" /Root 1 0 R >>" & vbLf & "startxref" & vbLf).Append(xref).Append(vbLf & "%%EOF" & vbLf)
            ' Everything is ASCII (other characters are escaped), so lengths are byte counts.
            File.WriteAllBytes(path, Encoding.ASCII.GetBytes(pdf.ToString()))
        End Sub

        ' Latin-1 characters as octal escapes (WinAnsi has them at the same codes), others as "?".
        Private Function Escape(s As String) As String
            Dim sb As New StringBuilder()
            For Each ch In s
                Dim code = AscW(ch)
                If ch = "("c OrElse ch = ")"c OrElse ch = "\"c Then
                    sb.Append("\"c).Append(ch)
                ElseIf code >= 32 AndAlso code < 127 Then
                    sb.Append(ch)
                ElseIf code >= 160 AndAlso code <= 255 Then
                    sb.Append("\"c).Append(Convert.ToString(code, 8))
                ElseIf code = &H20AC Then
                    sb.Append("\200")
                Else
                    sb.Append("?"c)
                End If
            Next
            Return sb.ToString()
        End Function
    End Module

End Namespace

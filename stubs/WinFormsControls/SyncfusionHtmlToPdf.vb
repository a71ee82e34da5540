' Stand-in for the Syncfusion HTML-to-PDF converter and its PdfDocument (paid licence, not to be
' had here). It is no HTML renderer: Convert takes the text of the page, without its tags, and
' Save writes it as a plain PDF of Helvetica text pages.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Syncfusion.HtmlConverter

    Public Enum HtmlRenderingEngine
        IE
        WebKit
        Blink
    End Enum

    Public Class IEConverterSettings
    End Class

    Public Class HtmlToPdfConverter
        Public Property ConverterSettings As Object

        ''' <summary>
        ''' The engine argument is ignored in this stub, whereas Syncfusion's converter renders with
        ''' the engine it is given.
        ''' </summary>
        Public Sub New(ByVal engine As HtmlRenderingEngine)
        End Sub

        Public Function Convert(ByVal url As String) As Syncfusion.Pdf.PdfDocument
            ' The argument is read as a local file, so a web address, which Syncfusion's Convert
            ' would load, fails here.
            Dim strhtml = File.ReadAllText(url)
            strhtml = Regex.Replace(strhtml, "<(script|style)[^>]*>.*?</\1>", "", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            strhtml = Regex.Replace(strhtml, "<(br|/p|/tr|/div|/h\d|/li)[^>]*>", vbLf, RegexOptions.IgnoreCase)
            strhtml = Regex.Replace(strhtml, "<[^>]+>", " ")
            Dim lines As New List(Of String)
            For Each strline In WebUtility.HtmlDecode(strhtml).Split(ChrW(10))
                strline = Regex.Replace(strline, "\s+", " ").Trim()
                If strline <> "" Then lines.Add(strline)
            Next
            Return New Syncfusion.Pdf.PdfDocument(lines)
        End Function
    End Class

End Namespace

Namespace Syncfusion.Pdf

    Public Class PdfDocument
        Private ReadOnly lines As List(Of String)

        Friend Sub New(ByVal textlines As List(Of String))
            lines = textlines
        End Sub

        Public Sub Save(ByVal fileName As String)
            Const linesperpage As Integer = 50
            Dim objects As New List(Of String)
            Dim pagecount = Math.Max(1, CInt(Math.Ceiling(lines.Count / linesperpage)))
            objects.Add("<< /Type /Catalog /Pages 2 0 R >>")
            Dim kids As New StringBuilder()
            For p = 0 To pagecount - 1
                kids.Append(4 + p * 2 & " 0 R ")
            Next
            objects.Add("<< /Type /Pages /Kids [" & kids.ToString() & "] /Count " & pagecount & " >>")
            objects.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>")
            For p = 0 To pagecount - 1
                Dim content As New StringBuilder("BT /F1 10 Tf 40 800 Td 14 TL" & vbLf)
                For Each strline In lines.Skip(p * linesperpage).Take(linesperpage)
                    content.Append("(" & strline.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*" & vbLf)
                Next
                content.Append("ET")
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & 5 + p * 2 & " 0 R >>")
                objects.Add("<< /Length " & Encoding.GetEncoding(1252).GetByteCount(content.ToString()) & " >>" & vbLf & "stream" & vbLf & content.ToString() & vbLf & "endstream")
            Next
            Dim enc = Encoding.GetEncoding(1252)
            Using fs As New FileStream(fileName, FileMode.Create)
                Dim offsets As New List(Of Long)
                Dim write = Sub(s As String)
                                Dim b = enc.GetBytes(s)
                                fs.Write(b, 0, b.Length)
                            End Sub
                write("%PDF-1.4" & vbLf)
                For i = 0 To objects.Count - 1
                    offsets.Add(fs.Position)
                    write(i + 1 & " 0 obj" & vbLf & objects(i) & vbLf & "endobj" & vbLf)
                Next
                Dim xref = fs.Position
                write("xref" & vbLf & "0 " & objects.Count + 1 & vbLf & "0000000000 65535 f " & vbLf)
                For Each o In offsets
                    write(o.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                write("trailer" & vbLf & "<< /Size " & objects.Count + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            End Using
        End Sub

        ''' <summary>
        ''' This stub's Close is empty, whereas Syncfusion's Close releases the document.
        ''' </summary>
        Public Sub Close(ByVal completely As Boolean)
        End Sub
    End Class

End Namespace

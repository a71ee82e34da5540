Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' Windows form that shows one exam question by its id, either as PDF files in two viewers or as an
''' HTML page built on disk and opened in a browser control; the form's fields carry the question
''' data from the server lookup into both display paths.
''' </summary>
Public Class frmviewpaperpenques

    Dim strtmptext As String
    ''' <summary>
    ''' Question id passed to the constructor; it is sent to the server and printed as the number
    ''' prefix in HTML questions.
    ''' </summary>
    Dim intcurqid As Short

    ''' <summary>
    ''' Filled only when the server answers "4" and Question.xml downloads; otherwise it stays
    ''' Nothing, or becomes an empty table if the file is missing.
    ''' </summary>
    Dim dtques As DataTable
    Dim strqtype As String = ""

    ''' <summary>
    ''' Explanation text or file name; the literal "NA" means there is no explanation.
    ''' </summary>
    Dim strpdfexpln As String
    Dim strexhibitpath As String
    ''' <summary>
    ''' Opened by procto_createfile and closed by display_quesans_inbrowser, so those two must run
    ''' in that order and share this writer.
    ''' </summary>
    Dim objwriter As System.IO.StreamWriter

    ''' <summary>
    ''' strtmpques is either a PDF file name or question HTML/text, depending on the type the server
    ''' data gives.
    ''' </summary>
    Public Sub New(ByVal shqid As Short, ByVal strtmpques As String)
        InitializeComponent()
        strtmptext = strtmpques
        intcurqid = shqid

    End Sub

    Private Sub frmviewpaperpenques_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Cursor = Cursors.WaitCursor
        WebBrowser1.Visible = False
        WebBrowser2.Visible = False
        PdfViewerControl1.Visible = False
        PdfViewerControl2.Visible = False
        ' Runs synchronously before the fields below are read, because it is what fills dtques.
        proto_sendqid_toserver(intcurqid)

        If dtques IsNot Nothing Then
            ' If several rows come back, the values from the last row are the ones used.
            For Each dtrow As DataRow In dtques.Rows
                strqtype = dtrow.Item("QType")
                strpdfexpln = dtrow.Item("Expln")
                strexhibitpath = dtrow.Item("Exhibit")
            Next
        End If

        ' When dtques is Nothing or empty, strqtype stays "" and the HTML branch is taken.
        If strqtype = "PDF" Then
            proctoset_tablepanellayoutdef()

            ' The PDF is downloaded next to the executable first, because the viewers load it from
            ' that local path.
            procto_download_imagefile(strtmptext)
            If strpdfexpln <> "NA" Then
                procto_download_imagefile(strpdfexpln)
            End If


            PdfViewerControl1.Visible = True
            PdfViewerControl1.Dock = DockStyle.Fill
            ' Open, save and print are disabled on both viewers.
            PdfViewerControl1.ToolbarSettings.OpenButton.IsEnabled = False
            PdfViewerControl1.ToolbarSettings.SaveButton.IsEnabled = False
            PdfViewerControl1.ToolbarSettings.PrintButton.IsEnabled = False
            PdfViewerControl1.Load(Modcon.App_path() & "\" & strtmptext)

            If strpdfexpln <> "NA" Then
                PdfViewerControl2.Visible = True
                PdfViewerControl2.Dock = DockStyle.Fill
                PdfViewerControl2.ToolbarSettings.OpenButton.IsEnabled = False
                PdfViewerControl2.ToolbarSettings.SaveButton.IsEnabled = False
                PdfViewerControl2.ToolbarSettings.PrintButton.IsEnabled = False
                PdfViewerControl2.Load(Modcon.App_path() & "\" & strpdfexpln)
            End If

            Me.Cursor = Cursors.Default
        Else

            PdfViewerControl1.Visible = False
            PdfViewerControl2.Visible = False
            WebBrowser1.Visible = True
            WebBrowser1.Dock = DockStyle.Fill
            proctoset_tablepanellayoutdef1()
            populate_question()
            Me.Cursor = Cursors.Default
        End If


        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Starts testexpln.html in the application folder with the page header and an opening table
    ''' tag, and leaves the writer open so rows can be appended.
    ''' </summary>
    Private Sub procto_createfile()
        Dim strhead As String
        Dim fs As String
        fs = Modcon.App_path() & "\" & "testexpln.html"
        File.WriteAllText(fs, "")
        objwriter = New System.IO.StreamWriter(fs)
        objwriter.Write("")

        strhead = "<HTML>" & vbCrLf & _
           "<head>" & vbCrLf & _
           "</head>" & vbCrLf & _
            "<body>" & vbCrLf & _
           "<p STYLE=" & Chr(34) & "margin-bottom: 0in" & Chr(34) & "><FONT FACE=" & Chr(34) & "Microsoft Sans Serif, sans-serif" & Chr(34) & ">" & vbCrLf


        ' Rows written later by display_quesans_inbrowser are placed inside this table.
        strhead = strhead & "<table>"

        objwriter.WriteLine(strhead)


    End Sub

    Private Sub populate_question()
        If strtmptext <> "" Then
            procto_createfile()
            ' For "HT" questions, images referenced in the question and explanation HTML are
            ' fetched before the page is written, so the relative img paths resolve against the
            ' local folder.
            If strqtype = "HT" Then
                functoret_imagefile(strtmptext)
                If strpdfexpln <> "NA" Then
                    functoret_imagefile(strpdfexpln)
                End If
            End If

            ' The exhibit file is saved beside testexpln.html, so the bare file name used in the
            ' img tag later points at it.
            If strexhibitpath <> "NA" Then
                procto_download_imagefile(strexhibitpath)


            End If
            display_quesans_inbrowser(strqtype, strtmptext, strexhibitpath, strpdfexpln)

        End If


    End Sub

    ''' <summary>
    ''' Collapses each pair of double quotes into one, e.g. a text holding src=""a.png"" comes out
    ''' as src="a.png".
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strexistvar As String = Chr(34) & Chr(34)
        Dim strnewvar As String = Chr(34)
        strtmpstring = Replace(strtmpstring, strexistvar, strnewvar)
        Return strtmpstring
    End Function

    ''' <summary>
    ''' Appends table rows for the question and optional explanation, then closes the file and shows
    ''' it; for any type other than "S" or "HT", only the header reaches the file.
    ''' </summary>
    Private Sub display_quesans_inbrowser(ByVal strqtype As String, ByVal strques As String, ByVal strexhibitpath As String, ByVal strexpln As String)
        Dim objhtml_element As String
        Dim strpdftext As String
        Dim strquofile As String
        Select Case strqtype
            Case "S"
                ' Prefixes the question with its id, e.g. id 5 and "What is X?" gives "5. What is
                ' X?".
                strques = intcurqid & ". " & strques
                ' With an exhibit, the question paragraph is followed by an img tag whose src is
                ' the exhibit file name.
                If strexhibitpath <> "NA" And strexhibitpath <> "" Then
                    strpdftext = functoret_imgtag(strexhibitpath, strques)
                    objhtml_element = "<tr>" & vbCrLf & _
                   "<td>" & strpdftext & "</td>" & vbCrLf & _
                    "</tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>"

                    objwriter.WriteLine(objhtml_element)

                Else
                    objhtml_element = "<tr>" & vbCrLf & _
                    "<td><p>" & strques & "</p></td>" & vbCrLf & _
                    "</tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>"

                    objwriter.WriteLine(objhtml_element)
                End If

                If strexpln <> "NA" Then
                    objhtml_element = "<tr>" & vbCrLf & _
                   "<td>" & "Explanation" & ":" & strexpln & "</td>" & vbCrLf & _
                    "</tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>"
                    objwriter.WriteLine(objhtml_element)

                End If

            Case "HT"
                ' Every double-quote character is removed from the question before it is embedded.
                strques = Replace(strques, Chr(34), "")
                strques = intcurqid & ". " & strques

                objhtml_element = "<tr>" & vbCrLf & _
                           "<td>" & strques & "</td>" & vbCrLf & _
                            "</tr>" & vbCrLf & _
                            "<tr><td><br/></td></tr>" & vbCrLf & _
                            "<tr><td><br/></td></tr>"
                objwriter.WriteLine(objhtml_element)
                If strexpln <> "NA" Then
                    strexpln = "Explanation" & ": " & strexpln
                    objhtml_element = "<tr>" & vbCrLf & _
                           "<td>" & strexpln & "</td>" & vbCrLf & _
                            "</tr>" & vbCrLf & _
                            "<tr><td><br/></td></tr>" & vbCrLf & _
                            "<tr><td><br/></td></tr>"
                    objwriter.WriteLine(objhtml_element)

                End If
        End Select

        ' The writer must be closed before navigating so the browser reads the complete file.
        objwriter.Close()
        strquofile = Modcon.App_path() & "\testexpln.html"
        If File.Exists(strquofile) Then
            WebBrowser1.Navigate(strquofile)
        End If


    End Sub

    ''' <summary>
    ''' Builds a question paragraph, a blank paragraph and an img tag pointing at the given file
    ''' name.
    ''' </summary>
    Private Function functoret_imgtag(ByVal strigname As String, ByVal strques As String) As String
        Dim htmltag As String
        htmltag = "<p>" & strques & "</p>" & vbCrLf & _
                "<p> <br/> </p><p><img src=" & Chr(34) & strigname & Chr(34) & ">" & "</p>"
        Return htmltag
    End Function

    ''' <summary>
    ''' Scans HTML for each "IMG" occurrence, case-insensitive, takes the quoted value after the
    ''' next "SRC", and downloads that file.
    ''' </summary>
    Private Sub functoret_imagefile(ByVal htmlstring As String)

        htmlstring = Trim(htmlstring)
        htmlstring = replace_doublequotes1(htmlstring)
        ' Paragraph tags are replaced with spaces before scanning.
        htmlstring = Replace(htmlstring, "<P>", " ")
        htmlstring = Replace(htmlstring, "</P>", " ")
        htmlstring = Replace(htmlstring, "<p>", " ")
        htmlstring = Replace(htmlstring, "</p>", " ")

        Dim s As String = htmlstring
        Dim matches As MatchCollection = Nothing
        Dim intsrcpos As Integer
        Dim evalstart As Integer
        Dim evalend As Integer
        Dim imgstrfilename As String = ""
        Dim findtext As String = "IMG"

        ' Escape any invalid characters so they are treated literally
        findtext = Regex.Escape(findtext)

        ' Enumerate all matches
        matches = Regex.Matches(s, findtext, RegexOptions.IgnoreCase)
        For Each m As Match In matches
            ' A match at index 0 of the trimmed text is skipped.
            If m.Index > 0 Then
                Dim stringstart As String
                stringstart = s.Substring(m.Index)

                ' InStr is 1-based, while IndexOf and Substring below are 0-based; the +4 and -1
                ' offsets convert between them.
                intsrcpos = InStr(stringstart, "SRC", CompareMethod.Text)
                If intsrcpos > 0 Then
                    evalstart = intsrcpos + 4
                    evalend = stringstart.IndexOf(Chr(34), evalstart)
                    If evalend > -1 Then
                        ' Trace for stringstart = img src="a.png">: InStr finds SRC at 5,
                        ' evalstart = 9, the closing quote is at 0-based 14, Substring(8, 6) gives
                        ' "a.png with its leading quote, which the next line removes, leaving
                        ' a.png. This relies on src=" with no spaces.
                        imgstrfilename = stringstart.Substring(evalstart - 1, evalend + 1 - evalstart)
                        imgstrfilename = imgstrfilename.Replace(Chr(34), "")
                        procto_download_imagefile(imgstrfilename)
                    End If
                End If
            End If
        Next
    End Sub

    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strexistvar As String = Chr(34) & Chr(34)
        Dim strnewvar As String = Chr(34)
        strtmpstring = Replace(strtmpstring, strexistvar, strnewvar)
        Return strtmpstring
    End Function

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' PDF layout: fixed 37 and 50 pixel rows at top and bottom, and the two middle rows split the
    ''' remaining height equally.
    ''' </summary>
    Private Sub proctoset_tablepanellayoutdef()

        TableLayoutPanel1.RowStyles(0).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(0).Height = 37
        TableLayoutPanel1.RowStyles(1).SizeType = SizeType.Percent
        TableLayoutPanel1.RowStyles(1).Height = 50
        TableLayoutPanel1.RowStyles(2).SizeType = SizeType.Percent
        TableLayoutPanel1.RowStyles(2).Height = 50
        TableLayoutPanel1.RowStyles(3).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(3).Height = 50


    End Sub

    ''' <summary>
    ''' HTML layout: the first middle row takes all remaining height and the second middle row is
    ''' collapsed to zero height.
    ''' </summary>
    Private Sub proctoset_tablepanellayoutdef1()


        TableLayoutPanel1.RowStyles(0).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(0).Height = 37
        TableLayoutPanel1.RowStyles(1).SizeType = SizeType.Percent
        TableLayoutPanel1.RowStyles(1).Height = 100
        TableLayoutPanel1.RowStyles(2).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(2).Height = 0
        TableLayoutPanel1.RowStyles(3).SizeType = SizeType.Absolute
        TableLayoutPanel1.RowStyles(3).Height = 50

    End Sub

    ''' <summary>
    ''' Posts the question id with candidate, exam name and mode to PaperExamScripts.php; the body
    ''' text is the result code, and only "4" leads to downloading and loading the question data.
    ''' </summary>
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Short)

        Dim reader As StreamReader = Nothing
        Dim postData As String
        Dim strresult As String
        Dim op As String = "8"
        Dim myHttpWebResponse As WebResponse = Nothing

        Try
            Dim myHttpWebRequest As HttpWebRequest
            Dim requestWriter As Stream = Nothing
            If NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then


                ' ServicePointManager.SecurityProtocol is process-wide, so this setting affects
                ' every later request in the application.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12


                Dim myUri As New Uri(Modcon.gserverurl & "/PaperExamScripts.php")

                myHttpWebRequest = WebRequest.Create(myUri)


                postData = ""
                ' Values are concatenated without URL encoding, so they are sent exactly as
                ' stored.
                postData = "&op=" & op & "&candidateid=" & Modcon.gstrcandid & "&examname=" & Modcon.gfoldername & _
                "&startqid=" & shcurqid & "&as=" & Modcon.gstrmode


                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)

                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"


                ' Write data
                requestWriter = myHttpWebRequest.GetRequestStream()
                requestWriter.Write(data, 0, data.Length)
                requestWriter.Close()

                myHttpWebResponse = myHttpWebRequest.GetResponse()
                requestWriter = myHttpWebResponse.GetResponseStream()
                reader = New StreamReader(requestWriter)
                Dim responseData As String = reader.ReadToEnd()

                strresult = responseData
                ' Codes "1" to "3" only show a message and leave dtques as it was; any other body
                ' does nothing.
                If responseData = "1" Then
                    MsgBox("QId not found", MsgBoxStyle.Information, "Qid not found")
                ElseIf responseData = "2" Then
                    MsgBox("could not fetch category name", MsgBoxStyle.Information, "No category")

                ElseIf responseData = "3" Then
                    MsgBox("could not fetch answers", MsgBoxStyle.Information, "no answers")

                ElseIf responseData = "4" Then

                    procto_download_quesdetfile()
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")

                ' Exit Try still runs the Finally block, which closes the reader and response if
                ' they were opened.
                Exit Try
            End If

        Catch ex As Exception

            MsgBox(ex.Message)
            Exit Try

        Finally
            If reader IsNot Nothing Then reader.Close()
            If myHttpWebResponse IsNot Nothing Then myHttpWebResponse.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Downloads Question.xml from the user's server folder into the application folder and, if
    ''' that succeeds, loads it into dtques.
    ''' </summary>
    Private Sub procto_download_quesdetfile()
        Dim download_url As String = ""
        Dim local_file As String = ""
        Dim strfoldername As String = ""


        ' Mode "1" names the folder by candidate id, mode "2" by admin id; e.g. mode "1",
        ' candidate "17", exam "Exam1" gives User17_Exam1. Any other mode leaves the folder name
        ' empty.
        If Modcon.gstrmode = "1" Then
            strfoldername = "User" & Modcon.gstrcandid & "_" & Modcon.gfoldername
        ElseIf Modcon.gstrmode = "2" Then
            strfoldername = "User" & Modcon.gstradminid & "_" & Modcon.gfoldername
        End If
        download_url = Modcon.gserverurl & "/" & strfoldername & "/" & "Question.xml"


        local_file = Modcon.App_path() & "\Question.xml"


        ' The old copy is deleted first because GetFile opens with OpenOrCreate, which does not
        ' truncate; a longer leftover file would keep its trailing bytes.
        If checkfor_fileexists(local_file) = True Then
            procto_delete_file(local_file)
        End If

        If NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then

            If GetFile(download_url, local_file) Then
                procto_read_from_questionxmlfile()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces dtques with the first table of Question.xml; without the file, dtques becomes a new
    ''' empty table and the Load loop runs zero times.
    ''' </summary>
    Private Sub procto_read_from_questionxmlfile()
        Dim dts_ques As DataSet = New DataSet()
        Dim dttmpques As DataTable

        dtques = New DataTable
        dtques.Rows.Clear()

        If File.Exists(Modcon.App_path() & "\Question.xml") Then
            dts_ques.ReadXml(Modcon.App_path() & "\Question.xml")
            dttmpques = dts_ques.Tables(0)
            dtques = dttmpques
        End If

    End Sub

    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim retvalue As Boolean
        If File.Exists(strfname) = True Then
            retvalue = True
        End If
        Return retvalue
    End Function

    Private Sub procto_delete_file(ByVal strfname As String)

        If File.Exists(strfname) = True Then

            File.Delete(strfname)
        End If

    End Sub

    ''' <summary>
    ''' Downloads a URL into a local file and returns True on success or False on any exception.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean


        ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

        Dim hr As HttpWebRequest = WebRequest.Create(filename)
        Dim hs As HttpWebResponse = Nothing
        Dim responseStream As Stream = Nothing
        Dim file As System.IO.FileStream = Nothing
        Try

            hs = hr.GetResponse


            responseStream = hs.GetResponseStream()

            ' VB array bounds are inclusive, so this buffer holds 20000001 bytes and the whole
            ' body is read into it before anything is written.
            Dim byteBuffer(20000000) As Byte
            Dim length As Integer = byteBuffer.Length
            Dim bytesRead As Integer = 0
            Dim totalBytesRead As Integer = 0

            ' Reading stops when the stream returns 0 bytes or when the buffer is full; anything
            ' beyond the buffer size is not read.
            While length > 0

                bytesRead = responseStream.Read(byteBuffer, totalBytesRead, length)


                If bytesRead = 0 Then

                    Exit While
                End If


                totalBytesRead += bytesRead
                length -= bytesRead
            End While


            ' The file is created only after the download has been fully read, so a failed request
            ' leaves no new file.
            file = New System.IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)


            file.Write(byteBuffer, 0, totalBytesRead)
            Return True


        Catch ex As Exception
            Return False
        Finally
            If file IsNot Nothing Then file.Close()
            If responseStream IsNot Nothing Then responseStream.Close()
            If hs IsNot Nothing Then hs.Close()
        End Try
    End Function

    ''' <summary>
    ''' Downloads a named file from the user's server folder into the application folder, using the
    ''' same folder naming as the question download.
    ''' </summary>
    Private Sub procto_download_imagefile(ByVal strexhibitpath As String)
        Dim download_filename As String = ""
        Dim local_file As String = ""
        Dim strfoldername As String = ""

        If Modcon.gstrmode = "1" Then
            strfoldername = "User" & Modcon.gstrcandid & "_" & Modcon.gfoldername
        ElseIf Modcon.gstrmode = "2" Then
            strfoldername = "User" & Modcon.gstradminid & "_" & Modcon.gfoldername
        End If

        download_filename = Modcon.gserverurl & "/" & strfoldername & "/" & strexhibitpath

        local_file = Modcon.App_path() & "\" & strexhibitpath

        ' A name that resolves outside the application folder, such as ..\x.pdf, is skipped, so no
        ' delete and no download happen for it.
        If Not is_within_apppath(local_file) Then
            Exit Sub
        End If

        ' Deletion before GetFile matters for the same OpenOrCreate reason as with Question.xml.
        If checkfor_fileexists(local_file) = True Then
            procto_delete_file(local_file)
        End If


        If NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
            GetFile(download_filename, local_file)
        End If


    End Sub

    ''' <summary>
    ''' Resolves both paths to full form and checks the prefix; any exception, such as invalid path
    ''' characters, returns False.
    ''' </summary>
    Private Function is_within_apppath(ByVal strfname As String) As Boolean
        Try
            ' The trailing separator keeps a sibling folder whose name merely starts with the
            ' application folder's name from passing the prefix test.
            Dim strbase As String = Path.GetFullPath(Modcon.App_path() & "\")
            Dim strfull As String = Path.GetFullPath(strfname)
            Return strfull.StartsWith(strbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class

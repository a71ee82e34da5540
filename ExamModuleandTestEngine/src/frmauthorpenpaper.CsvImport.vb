#Region "Imports"
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows
Imports System.Windows.Documents
Imports System.Management
Imports System.ComponentModel
Imports System.Net.NetworkInformation
Imports System.Data.OleDb
Imports Syncfusion.PdfViewer.Windows
Imports Syncfusion.Licensing

#End Region

Partial Public Class frmauthorpenpaper
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns one explanation cell into the text stored with the question, by question type. For "S"
    ''' and "M" each ' becomes '' and each " becomes "", so O'Neil said "no" comes back as O''Neil
    ''' said ""no"". A type other than S, M, PDF or HT reaches End Function with no Return, so the
    ''' caller gets Nothing.
    ''' </summary>
    Private Function validate_explanation(ByVal strexpln As String, ByVal strqtype As String) As String
        Dim strinputexpln As String
        Dim strpdffilename As String, strpdfexhibitpath As String
        Dim strdq As String, strsingledq As String
        strdq = Chr(34)
        strsingledq = Chr(34) & Chr(34)

        If (strqtype = "S" Or strqtype = "M") Then
            strexpln = Replace(strexpln, "'", "''")
            strexpln = Replace(strexpln, strdq, strsingledq)
            strinputexpln = strexpln
            Return strinputexpln
        ElseIf strqtype = "PDF" Then
            ' An empty Expln cell arrives from the import loop as "NA" and is returned as is, with
            ' no file copied.
            If Not strexpln = "NA" Then
                Dim strext As String = ""
                strext = Path.GetExtension(strexpln)
                ' A path that does not end in .pdf (in any letter case) gives "", not "NA". For
                ' example, notes.docx is stored as an empty explanation.
                If Not strext.Equals(".pdf", StringComparison.OrdinalIgnoreCase) Then
                    strexpln = ""
                    strinputexpln = strexpln
                    Return strinputexpln
                End If
                strpdfexhibitpath = strexpln
                strpdffilename = Path.GetFileName(strpdfexhibitpath)
                ' The PDF is copied into the application folder under its bare file name, except
                ' when strexcelext is ".csv".
                If Not strexcelext = ".csv" Then
                    copy_thefiles_toapppath(strpdfexhibitpath, strpdffilename)
                End If
                ' Only the file name is stored, so C:\docs\ex1.pdf becomes ex1.pdf, and it is then
                ' escaped the same way as the text types.
                strexpln = Path.GetFileName(strexpln)
                strexpln = Replace(strexpln, "'", "''")
                strexpln = Replace(strexpln, strdq, strsingledq)
                strinputexpln = strexpln
                Return strinputexpln
            Else
                strinputexpln = strexpln
                Return strinputexpln
            End If
        ElseIf strqtype = "HT" Then
            ' The HTML is normalised first, so image paths are already bare names. Its images are
            ' then recorded in strtmpimgfiles before the quotes are doubled, because the scan
            ' looks for single double-quote characters around each SRC value.
            strexpln = save_editorcontent_inaddmode1(strexpln)
            functoret_imagfile(strexpln)
            strexpln = Replace(strexpln, "'", "''")
            strexpln = Replace(strexpln, strdq, strsingledq)
            strinputexpln = strexpln
            Return strinputexpln
        End If
    End Function
    ''' <summary>
    ''' Copies an exhibit file into the application folder and returns only its file name, so
    ''' C:\pics\a.png gives a.png. "NA" is returned unchanged and nothing is copied.
    ''' </summary>
    Private Function functoret_exhibitpath(ByVal strexhibitpath As String) As String
        Dim strexhibit, strexhibitfilename As String
        If Not strexhibitpath = "NA" Then
            strexhibit = strexhibitpath
            strexhibitfilename = Path.GetFileName(strexhibit)
            copy_thefiles_toapppath(strexhibit, strexhibitfilename)
            strexhibitpath = Path.GetFileName(strexhibitpath)
        End If
        Return strexhibitpath
    End Function
    ''' <summary>
    ''' Takes the body from functoret_htmlbody, turns each &amp;nbsp; into a space, rewrites image
    ''' paths to bare names, strips span tags and makes sure the result is inside a paragraph. When
    ''' the body is empty no branch assigns a value, so the function returns Nothing.
    ''' </summary>
    Private Function save_editorcontent_inaddmode1(ByVal strhtml As String) As String
        Dim strcontent As String
        Dim strlatestcont As String
        Dim strouttxt As String = ""
        Dim strtmp As String = ""
        strcontent = functoret_htmlbody(strhtml)
        strtmp = "<P STYLE=""margin-bottom: 0in""><FONT FACE=""Microsoft Sans Serif, sans-serif"">"
        If Not strcontent = "" Then
            strouttxt = strcontent
            strouttxt = strouttxt.Replace("&nbsp;", " ")
            strlatestcont = display_imagetag1(strouttxt)
            strlatestcont = remove_spantags(strlatestcont)
            ' The test is case-sensitive. A body whose only paragraphs are written as <p> is still
            ' wrapped, giving <P>, CRLF, the body, CRLF, </P>.
            If strlatestcont.Contains("<P>") Then
                save_editorcontent_inaddmode1 = strlatestcont
            Else
                strlatestcont = "<P>" & Chr(13) & Chr(10) & strlatestcont & Chr(13) & Chr(10) & "</P>"
                save_editorcontent_inaddmode1 = strlatestcont
            End If
        Else
        End If
    End Function
    ''' <summary>
    ''' Replaces each image SRC path in the HTML with its file name and copies each image into the
    ''' application folder, unless strexcelext is ".csv". The text "IMG" is matched
    ''' case-insensitively anywhere, not only inside tags.
    ''' </summary>
    Private Function display_imagetag1(ByVal htmlstring As String) As String
        Dim strtempans As String
        Dim strimgname1 As String = Nothing
        Dim strimgname As String
        Dim strsingleqpos1 As Integer, strsingleqpos2 As Integer
        Dim istart As Integer
        Dim ioutpos1 As Integer
        Dim stroutstring As String
        Dim strtmpstring As String
        strtempans = htmlstring
        Dim imgpattern As String = "IMG"
        imgpattern = Regex.Escape(imgpattern)
        ' Matches are taken from the copy strtempans while replacements go into htmlstring, so
        ' match positions stay valid even as the returned text changes.
        For Each m As Match In Regex.Matches(strtempans, imgpattern, RegexOptions.IgnoreCase)
            If (m.Index > 0) Then
                strtmpstring = strtempans.Substring(m.Index)
                ' InStr is 1-based but IndexOf and Substring are 0-based. For IMG SRC="C:\a.png">,
                ' SRC is found at 5, so the search starts at index 9 and finds the closing quote
                ' at 17. Substring(8, 9) then gives "C:\a.png, starting at the opening quote, and
                ' the next line strips that quote. The value is found only when SRC=" is written
                ' with no spaces.
                strsingleqpos1 = InStr(strtmpstring, "SRC", CompareMethod.Text)
                If strsingleqpos1 > 0 Then
                    strsingleqpos2 = strsingleqpos1 + 4
                    ioutpos1 = strtmpstring.IndexOf("""", strsingleqpos2)
                    If ioutpos1 > -1 Then
                        stroutstring = strtmpstring.Substring(strsingleqpos2 - 1, ioutpos1 + 1 - strsingleqpos2)
                        stroutstring = stroutstring.Replace(Chr(34), "")
                        strimgname = stroutstring
                        strimgname1 = Path.GetFileName(strimgname)
                        If Not strexcelext = ".csv" Then
                            copy_thefiles_toapppath(strimgname, strimgname1)
                        End If
                        ' Every occurrence of the full path is replaced, so an image used twice is
                        ' rewritten on its first match.
                        htmlstring = htmlstring.Replace(strimgname, strimgname1)
                    End If
                End If
            End If
        Next
        Return htmlstring
    End Function

    ''' <summary>
    ''' Removes the first &lt;SPAN ...&gt; opening tag found (case-insensitive), every identical
    ''' copy of it, and every &lt;/SPAN&gt; in upper case. Other openers with different attributes
    ''' stay.
    ''' </summary>
    Private Function remove_spantags(ByVal strinput As String) As String
        Dim spostion1 As Integer = 0
        Dim spostion2 As Integer = 0
        Dim strspanremove As String = ""

        spostion1 = strinput.IndexOf("<SPAN", StringComparison.OrdinalIgnoreCase)
        If spostion1 <> -1 Then
            ' The end is just past the first "> after the tag start. For ab<SPAN
            ' style="x">t</SPAN>, the tag starts at 2 and "> is at 16, so the length is 16 and the
            ' cut is <SPAN style="x">. If "> is missing, IndexOf gives -1 and the length comes out
            ' at 1 or less, so the checks below leave the text alone.
            spostion2 = strinput.IndexOf(Chr(34) & ">", spostion1) + 2
            spostion2 = spostion2 - spostion1
            If spostion2 > 0 Then
                If spostion2 > 1 Then
                    strspanremove = strinput.Substring(spostion1, spostion2)
                    strinput = strinput.Replace(strspanremove, "").Replace("</SPAN>", "")
                End If
            End If
        End If
        remove_spantags = strinput
    End Function
    'Gets the image file names from the html and adds them to the temporary image list
    Private Sub functoret_imagfile(ByVal strres As String)
        Dim stroutstring As String, strtmpimgname As String
        Dim strtmpstring As String
        Dim strsingleqpos1 As Integer, strsingleqpos2 As Integer
        Dim istart As Integer
        Dim ioutpos1 As Integer
        Dim strtmptextfilepath As String = Modcon.App_path & "\" & "htmleditortxt.txt"

        Dim htmlstring As String
        If File.Exists(strtmptextfilepath) Then
            File.Delete(strtmptextfilepath)
        End If
        ' The HTML goes through htmleditortxt.txt in the application folder. Reading it back line
        ' by line means each line is trimmed, passed through replace_doublequotes1 and scanned on
        ' its own.
        Dim sw As New StreamWriter(strtmptextfilepath)
        sw.WriteLine(strres)
        sw.Close()
        htmlstring = ""
        Dim imgpattern As String = "IMG"
        imgpattern = Regex.Escape(imgpattern)
        Dim strhtmlfilename As String
        Dim strimgname4 As String = Nothing
        strhtmlfilename = Modcon.App_path & "\" & "htmleditortxt.txt"
        Dim fs As FileStream
        Dim sr As StreamReader
        Dim i As Integer
        If File.Exists(strhtmlfilename) Then
            fs = New FileStream(strhtmlfilename, FileMode.Open, FileAccess.Read)
            sr = New StreamReader(fs)
            While sr.Peek <> -1
                htmlstring = sr.ReadLine
                htmlstring = Trim(htmlstring)
                htmlstring = replace_doublequotes1(htmlstring)
                If Not htmlstring = "" Then
                    For Each m As Match In Regex.Matches(htmlstring, imgpattern, RegexOptions.IgnoreCase)
                        ' Same SRC extraction as display_imagetag1, except that each match here is
                        ' trimmed before the search.
                        If (m.Index > 0) Then
                            strtmpstring = htmlstring.Substring(m.Index)
                            strtmpstring = Trim(strtmpstring)
                            strsingleqpos1 = InStr(strtmpstring, "SRC", CompareMethod.Text)
                            If strsingleqpos1 > 0 Then
                                strsingleqpos2 = strsingleqpos1 + 4
                                ioutpos1 = strtmpstring.IndexOf("""", strsingleqpos2)
                                If ioutpos1 > -1 Then

                                    stroutstring = strtmpstring.Substring(strsingleqpos2 - 1, ioutpos1 + 1 - strsingleqpos2)
                                    stroutstring = stroutstring.Replace(Chr(34), "")
                                    strimgname4 = stroutstring
                                    ' Each name is added once. An empty SRC value gives "", which
                                    ' VB treats as equal to the Nothing in the spare trailing
                                    ' slot, so it is never added.
                                    If Not checkimage_exists(strimgname4) Then
                                        strtmpimgfiles(UBound(strtmpimgfiles)) = strimgname4
                                        ReDim Preserve strtmpimgfiles(UBound(strtmpimgfiles) + 1)
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End While
            sr.Close()
        End If

    End Sub
    ''' <summary>
    ''' Scans every slot of strtmpimgfiles, including the spare trailing one, for an exact,
    ''' case-sensitive match. The array is reset only at the start of importqus_database_csv, so
    ''' names are deduplicated across the whole import.
    ''' </summary>
    Private Function checkimage_exists(ByVal strtmpimgname As String) As Boolean
        Dim i As Integer
        checkimage_exists = False
        For i = 0 To UBound(strtmpimgfiles)
            If strtmpimgname = strtmpimgfiles(i) Then
                checkimage_exists = True
                Exit Function
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the QId of the first row in Questions.csv whose question text matches strques, or 0
    ''' when there is none. The import loop treats 0 as "save as new". The CSV is read again on
    ''' every call.
    ''' </summary>
    Private Function check_question_alreadyexists(ByVal strques As String) As Integer
        Dim tblquestions_csv As DataTable
        Dim intqid As Integer, strqtype As String, strtmpqname As String
        tblquestions_csv = get_quesfrom_csv()
        Dim blnquesalreadyexists As Boolean
        Dim strdbqtype As String = ""
        Dim intexistqid As Integer
        ' HT questions on either side are compared as plain text, so markup differences alone do
        ' not make two questions differ.
        If strquesttype = "HT" Then
            strques = HTMLToText(strques)
        End If
        For Each rw As DataRow In tblquestions_csv.Rows
            intexistqid = IIf(IsDBNull(rw("QId")), "NA", rw("QId"))
            strdbqtype = IIf(IsDBNull(rw("QType")), "NA", rw("QType"))
            strtmpqname = IIf(IsDBNull(rw("QName")), "NA", rw("QName"))
            If strdbqtype = "HT" Then
                strtmpqname = HTMLToText(strtmpqname)
            End If
            ' The comparison ignores case, so "What is X?" matches "what is x?", and the first
            ' match ends the scan.
            If strques.Equals(strtmpqname, StringComparison.OrdinalIgnoreCase) Then
                blnquesalreadyexists = True
                Exit For
            End If
        Next
        If blnquesalreadyexists Then
            ' A text match whose QType differs from strquesttype never assigns the result, so it
            ' returns 0 and the row is saved as a new question. For example, a row stored with id
            ' 12 and type S matches an incoming S question and returns 12, but returns 0 for an
            ' incoming M question.
            If strdbqtype = strquesttype Then
                check_question_alreadyexists = intexistqid
            Else
            End If
        Else
            check_question_alreadyexists = 0
        End If
    End Function

    ''' <summary>
    ''' Reads Questions.csv from the application folder into a DataTable through the Jet text
    ''' driver. The first row supplies the column names (HDR=YES).
    ''' </summary>
    Private Function get_quesfrom_csv() As DataTable
        Dim tblimportquestions As New DataTable()
        Dim strconn As String
        Dim strselect As String
        Dim strcsvpath As String = App_path() & "\Questions.csv"
        Dim strexcelpath As String = Path.GetFullPath(strcsvpath)
        Dim strexcelfile As String = Path.GetFileName(strexcelpath)
        Dim strexcelpath1 As String
        Dim strexcelfolderpath As String = Path.GetDirectoryName(strexcelpath)
        ' For the text driver, Data Source is the folder and the file name acts as the table name
        ' in the SELECT. The Jet 4.0 provider is available only to 32-bit processes.
        strconn = "Provider=Microsoft.jet.OLEDB.4.0;Data Source=""" & strexcelfolderpath _
               & "\"";Extended Properties=""text;HDR=YES;FMT=Delimited"""
        strselect = "SELECT * FROM [" & strexcelfile & "]"
        Dim cmd As New OleDbDataAdapter(strselect, strconn)
        cmd.Fill(tblimportquestions)
        cmd.Dispose()
        Return tblimportquestions
    End Function
    ''' <summary>
    ''' Overwrites the existing question inttmpqid with one CSV row by POSTing op 9 to
    ''' PaperExamScripts.php. On success it uploads the row's exhibit and the PDF or image files.
    ''' </summary>
    Private Sub update_quesdettoserver(ByVal strques As String, ByVal strexhibitpath As String, _
                                         ByVal strgrade As String, ByVal strexpln As String, _
                                         ByVal strcat As String, ByVal strsubcategory As String, _
                                         ByVal inttmpqid As Integer)
        Dim request As HttpWebRequest
        Dim uri As Uri
        Dim strresult As String
        Dim strinput As String
        Dim bytearr() As Byte
        Dim writestrm As Stream = Nothing
        Dim stresponse As WebResponse = Nothing
        Dim strreadstrm As StreamReader = Nothing
        Dim strop As String = "9"
        Dim strsubqtype As String = "NA"
        Dim strdlevel As String = "NA"

        ' Cleared so that the check after the uploads reports only failures from this question.
        strexmessage = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ' This setting applies to the whole process, not just this request.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or _
                       SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                uri = New Uri(gserverurl & "/PaperExamScripts.php")
                request = DirectCast(WebRequest.Create(uri), HttpWebRequest)
                strinput = ""

                ' Free-text values are URL-encoded. The mode, op, question type, id and the two
                ' fixed "NA" fields are sent as they are.
                strinput = "as=" & gstrmode + "&op=" & strop & "&candidateid=" & gstrcandid & _
                    "&examname=" & WebUtility.UrlEncode(gfoldername) & "&qname=" & WebUtility.UrlEncode(strques) & _
                    "&qtype=" & strquesttype & "&exhibit=" & WebUtility.UrlEncode(strexhibitpath) & _
                    "&grade=" & WebUtility.UrlEncode(strgrade) & "&catid=" & WebUtility.UrlEncode(strcat) & _
                    "&expln=" & WebUtility.UrlEncode(strexpln) & "&startqid=" & inttmpqid & _
                    "&subcatid=" & WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strsubqtype & _
                    "&dlevel=" & strdlevel
                bytearr = System.Text.Encoding.UTF8.GetBytes(strinput)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                writestrm = request.GetRequestStream()
                writestrm.Write(bytearr, 0, bytearr.Length)
                writestrm.Close()
                stresponse = request.GetResponse()
                writestrm = stresponse.GetResponseStream()
                strreadstrm = New StreamReader(writestrm)
                strresult = strreadstrm.ReadToEnd()
                ' Replies "1", "2" and "4" show a message and stop. Only "3" goes on to the
                ' uploads, and any other reply ends the method with no message. Every Exit Sub
                ' still runs the Finally block, which closes the streams.
                If strresult = "1" Then
                    MsgBox("Could not update question", vbInformation, "update questions")
                    Exit Sub
                ElseIf strresult = "2" Then
                    MsgBox("Could not enter one of the answer option", vbInformation, "update questions")
                    Exit Sub
                ElseIf strresult = "3" Then
                    ' An exhibit is uploaded only when a path was given, so both "" and "NA" are
                    ' skipped.
                    If Not strexhibitpath = "" And Not strexhibitpath = "NA" Then
                        upload_exhibit_toftpserver(strexhibitpath)
                    End If
                    If strquesttype = "PDF" Then
                        proctoupload_qus_explnpdffile(strques, strexpln)
                    ElseIf strquesttype = "HT" Then
                        procto_upload_imagefiles()
                    End If
                    ' A non-empty strexmessage after the uploads means the question was saved but
                    ' a media file was not.
                    If strexmessage = "" Then
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check", vbInformation, "update questions")
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                ElseIf strresult = "4" Then
                    MsgBox("Category not found", vbInformation, "update questions")
                    Exit Sub
                End If
                strreadstrm.Close()
                writestrm.Close()
                stresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, _
                      "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' The error is only shown and not passed on, so the import loop carries on with the
            ' next row.
            MsgBox(ex.Message)
            Cursor = Cursors.Default
        Finally
            ' The response stream was put in writestrm, so these closes release the response
            ' objects on every path. Closing a stream a second time has no effect.
            If strreadstrm IsNot Nothing Then strreadstrm.Close()
            If writestrm IsNot Nothing Then writestrm.Close()
            If stresponse IsNot Nothing Then stresponse.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Imports every non-blank row of the named CSV in the import_questions folder. It adds any
    ''' missing category and subcategory, then saves each new question or, after asking, overwrites
    ''' an existing one. It returns False only when a category cannot be added or an exception
    ''' occurs. Stopping at the question limit still returns True.
    ''' </summary>
    Private Function importqus_database_csv(ByVal strexcelfilename As String) As Boolean
        Dim intqid As Integer, strcategory As String, strsubcategory As String, _
             intdifflevel As Integer, intqtype As String, strqustion As String, _
             strexpln As String, strexhibitpath As String, strexhibitfolderpath As String, _
             strgrade As String, i As Integer, stroption As String, strans As String, _
             stransdesc As String
        Dim blncatexists As Boolean, blnsubcatexists As Boolean, _
            blncatjustadded As Boolean, blnsubcatjustadded As Boolean
        Dim tblimportquestions As DataTable
        Dim intnew As Integer
        Dim strarr() As String
        Dim intexcelqid As Integer, strexcelsub As String, strexpath As String, _
            strexcelcat As String, strexcelexe As String, strexmessage As String, _
            strexcelquestion As String, strexcelans As String, strexcelanswerdesc As String, _
            strexcelexplanation As String, strexcelexhibitpath As String, strexcelexampath As String
        Dim strdestichebeforechange As String
        Dim strnewfoldername As String, strexcelfoldername As String, strnewschooldatabasename As String
        Dim strdestichebeforechangedbname As String
        Dim strqname As String
        Dim inttotqus As Integer
        Dim intsetqid As Integer
        Dim strarr1() As String
        Dim strarr2() As String
        Dim strcat As String, strsubcategory1 As String
        Dim intsuccesserror As Integer = 0
        Dim frmdg As frmdialog
        Dim intqrowno As Integer = 0
        Dim struserqid As String = ""
        Dim tmpqus As String = ""
        Dim intexist As Integer = 0
        Dim intquestotal As Integer = 0

        ' These lists keep one spare trailing slot, so a name is written into the last slot and
        ' the array is then grown by one.
        ReDim strcatarr(0)
        ReDim strsubcatarr(0)
        ReDim strtmpimgfiles(0)
        intquestotal = fetch_totalques()
        ' With gblndefserv set, nothing is imported once there are already 1000 or more questions.
        If gblndefserv = True Then
            If Not intquestotal >= 1000 Then
            Else
                MsgBox("Standard edition allows to add upto 1000 questions only", MsgBoxStyle.Information, _
                        "Import questions")
                importqus_database_csv = True
                Exit Function
            End If
        End If
        ' Blank rows are dropped before the loop, so they are neither saved nor counted toward the
        ' limit.
        tblimportquestions = importquesfromcsvtodatatable(strexcelfilename)
        proctodelete_blankrowsfromdatatable(tblimportquestions)
        importqus_database_csv = True
        tmpqus = ""
        gstrdialogtext = ""
        inttotqus = intquestotal
        blnskipoverwriteall = False
        Try
            For Each row As DataRow In tblimportquestions.Rows
                Cursor = Cursors.WaitCursor
                ' fetch_quscsvfile is called before each row once any question exists, which means
                ' before check_question_alreadyexists reads Questions.csv.
                If Not inttotqus = 0 Then
                    fetch_quscsvfile()
                End If
                strquesttype = ""
                ' Empty cells get these defaults: "" for Category, QType, Slno and Grade, and "NA"
                ' for SubCategory, Question, Expln and ExhibitPath.
                strcategory = IIf(IsDBNull(row("Category")), "", row("Category"))
                intdifflevel = 0
                intnew = 0
                intsetqid = 0
                strquesttype = UCase(IIf(IsDBNull(row("QType")), "", row("QType")))
                struserqid = IIf(IsDBNull(row("Slno")), "", row("Slno"))
                ' inttotqus grows only when a new question is saved; overwrites do not add to it.
                ' With 998 existing questions and three new rows, the first two bring it to 1000
                ' and the third stops the import. That stop returns True without deleting the CSV
                ' files.
                If gblndefserv = True Then
                    If Not inttotqus >= 1000 Then
                    Else
                        MsgBox("Standard edition allows to import upto 1000 questions only" & Chr(13) & Chr(10) & _
                                "imported successfuly", MsgBoxStyle.Information, "import questions")
                        importqus_database_csv = True
                        Cursor = Cursors.Default
                        Exit Function
                    End If
                End If
                ' The category is recorded in strcatarr before it is added. If adding it fails,
                ' the whole import ends at once and returns False, and the rows already saved stay
                ' saved.
                If Not check_category_alreadyexists(strcategory) Then
                    strcatarr(UBound(strcatarr)) = strcategory
                    ReDim Preserve strcatarr(UBound(strcatarr) + 1)
                    If procto_add_category(strcategory, intdifflevel, intnew, intsetqid) = False Then
                        importqus_database_csv = False
                        Cursor = Cursors.Default
                        Exit Function
                    End If
                End If
                strsubcategory = IIf(IsDBNull(row("SubCategory")), "NA", row("SubCategory"))
                Dim intsubstartno, intsubdispno, inttotsubqus As Integer
                intsubstartno = 0
                intsubdispno = 0
                inttotsubqus = 0
                ' A subcategory is stored as category#subcategory, so the same name under two
                ' categories gives two entries. "NA" is never added.
                If Not check_subcategory_alreadyexists(strsubcategory, strcategory) Then
                    If Not strsubcategory = "NA" Then
                        strsubcatarr(UBound(strsubcatarr)) = strcategory & "#" & strsubcategory
                        ReDim Preserve strsubcatarr(UBound(strsubcatarr) + 1)
                        procto_save_subcategorydetailsto_server(strcategory, strsubcategory, intsubstartno, intsubdispno, inttotsubqus)
                    End If
                End If
                strqustion = IIf(IsDBNull(row("Question")), "NA", row("Question"))
                strqustion = validate_questions(strqustion, strquesttype)
                strexpln = IIf(IsDBNull(row("Expln")), "NA", row("Expln"))
                strexpln = validate_explanation(strexpln, strquesttype)
                strexhibitpath = IIf(IsDBNull(row("ExhibitPath")), "NA", row("ExhibitPath"))
                strgrade = IIf(IsDBNull(row("Grade")), "", row("Grade"))

                ' The duplicate check runs only when questions existed at the start. Otherwise
                ' intexist stays 0 and every row is saved as new.
                If Not intquestotal = 0 Then
                    intexist = check_question_alreadyexists(strqustion)
                Else
                End If
                If intexist = 0 Then
                    save_question_detailsto_server(strqustion, strexhibitpath, strgrade, strexpln, _
                        strcategory, strsubcategory)
                    inttotqus = inttotqus + 1
                Else
                    ' After "skipall" or "overwriteall", the dialog is not shown again and
                    ' gstrdialogtext keeps that answer, so each later duplicate is skipped or
                    ' overwritten without asking. "skip" and "overwrite" apply to one row only.
                    If blnskipoverwriteall = False Then
                        tmpqus = "Slno:    " & struserqid & " Question already exist do you want to skip or overwrite it"
                        frmdg = New frmdialog(tmpqus)
                        frmdg.ShowDialog()
                    End If
                    If Not gstrdialogtext = "" Then
                        If gstrdialogtext = "overwrite" Then
                            blnskipoverwriteall = False
                            update_quesdettoserver(strqustion, strexhibitpath, strgrade, strexpln, strcategory, strsubcategory, intexist)
                        ElseIf gstrdialogtext = "skip" Then
                            blnskipoverwriteall = False
                        ElseIf gstrdialogtext = "skipall" Then
                            blnskipoverwriteall = True
                        ElseIf gstrdialogtext = "overwriteall" Then
                            blnskipoverwriteall = True
                            update_quesdettoserver(strqustion, strexhibitpath, strgrade, strexpln, strcategory, strsubcategory, intexist)
                        End If
                    End If
                End If
            Next
            Cursor = Cursors.Default
            ' The success message and deletion of the CSV files happen only when every row has
            ' been processed.
            If importqus_database_csv = True Then
                MsgBox("Imported successfully", MsgBoxStyle.Information, "Import questions")
                procto_delete_csvfiles()
            End If
        Catch ex As Exception
            ' An exception ends the import at that row. Earlier rows stay saved and the CSV files
            ' are kept.
            MsgBox(ex.Message, MsgBoxStyle.Information, "Import questions")
            importqus_database_csv = False
            Cursor = Cursors.Default
        End Try
checktoexitme1:
    End Function

    ''' <summary>
    ''' Loads the named CSV from the import_questions folder with the same Jet text settings as
    ''' get_quesfrom_csv. Its header row must name the columns the import loop reads: Slno,
    ''' Category, SubCategory, QType, Question, Expln, ExhibitPath and Grade. The driver guesses
    ''' each column's type from the data, so a cell that does not fit the guessed type can arrive as
    ''' DBNull and take the loop's default.
    ''' </summary>
    Private Function importquesfromcsvtodatatable(ByVal strexcelfilename As String) As DataTable
        Dim tblimportquestions As New DataTable()
        Dim strconn As String
        Dim strselect As String
        Dim strcsvpath As String = App_path() & "\import_questions\" & strexcelfilename
        Dim strexcelpath As String = Path.GetFullPath(strcsvpath)
        Dim strexcelfile As String = Path.GetFileName(strexcelpath)
        Dim strexcelpath1 As String
        Dim strexcelfolderpath As String = Path.GetDirectoryName(strexcelpath)
        strconn = "Provider=Microsoft.jet.OLEDB.4.0;Data Source=""" & strexcelfolderpath _
               & "\"";Extended Properties=""text;HDR=YES;FMT=Delimited"""
        strselect = "SELECT * FROM [" & strexcelfile & "]"
        Dim cmd As New OleDbDataAdapter(strselect, strconn)
        cmd.Fill(tblimportquestions)
        cmd.Dispose()
        Return tblimportquestions
    End Function

End Class

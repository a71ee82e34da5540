Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Partial Public Class frmauthorpenpaper
    Inherits System.Windows.Forms.Form

    Private Sub butcategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcategory.Click
        Dim obj As New frmcategory
        obj.ShowDialog()
    End Sub

    ''' <summary>
    ''' Fetches the question details first and then opens frmreview with "PPE" without blocking. The
    ''' cursor is reset before this form hides. A failed fetch shows its own message but does not
    ''' stop the review form from opening.
    ''' </summary>
    Private Sub butreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butreview.Click
        Me.Cursor = Cursors.WaitCursor
        fetch_quesdetfor_review()
        Dim obj As New frmreview("PPE")
        obj.Show()
        Me.Cursor = Cursors.Default
        Me.Hide()
    End Sub

    ''' <summary>
    ''' gblnpreview allows only one question-count window at a time. This handler sets it to True
    ''' after showing frmselnumques. The delete-duplicates and export handlers also refuse to run
    ''' while it is True.
    ''' </summary>
    Private Sub butpreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butpreview.Click
        If gblnpreview = False Then
            Dim obj As New frmselnumques("PPE")
            obj.Show()
            gblnpreview = True
        Else
            MsgBox("Already opened")
        End If
    End Sub
    ''' <summary>
    ''' Posts op=12 to AuthorExamOperations.php with the candidate id, exam name and mode, and reads
    ''' the whole reply as text. A reply of "2" means the server found no questions. Any other reply
    ''' returns without a message. Network and HTTP errors are caught and shown, not thrown.
    ''' </summary>
    Private Sub fetch_quesdetfor_review()
        Dim myHttpWebRequest As HttpWebRequest
        Dim newStream As System.IO.Stream = Nothing
        Dim myUri As Uri
        Dim strpostdata As String = ""
        Dim myByteArray() As Byte
        Dim myWebResponse As WebResponse
        Dim strop As String = "12"
        Dim strresult As String = ""
        Try
            ' GetIsNetworkAvailable only reports that some network interface is up. An unreachable
            ' server still fails at GetRequestStream or GetResponse and lands in the Catch.
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                ' SecurityProtocol is a process-wide setting, so every later request in the
                ' application also uses TLS 1.2 from here on.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                myUri = New Uri(gserverurl + "/AuthorExamOperations.php")
                myHttpWebRequest = CType(WebRequest.Create(myUri), HttpWebRequest)
                strpostdata = ""
                ' The body starts with an ampersand, which gives an empty first field before op.
                ' Only the exam name is percent-encoded here.
                strpostdata = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + Uri.EscapeDataString(gfoldername) + "&as=" + gstrmode
                myByteArray = Encoding.UTF8.GetBytes(strpostdata)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                newStream = myHttpWebRequest.GetRequestStream()
                newStream.Write(myByteArray, 0, myByteArray.Length)
                newStream.Close()
                myWebResponse = myHttpWebRequest.GetResponse()
                newStream = myWebResponse.GetResponseStream()
                Dim sr As New StreamReader(newStream)
                Dim strresponse As String = sr.ReadToEnd
                strresult = strresponse
                sr.Close()
                newStream.Close()
                myWebResponse.Close()
                If strresponse = "2" Then
                    MsgBox("could not fetch any questions", MsgBoxStyle.Information, "questions not found")
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Resets gstrauthid to "0", shows the exam name and current server, and adds the logo. It then
    ''' uses the question count to decide which buttons stay usable. Any exception from the count or
    ''' the duplicate check is shown, and the cursor is still restored.
    ''' </summary>
    Private Sub frmauthorpenpaper_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        gstrauthid = "0"
        Dim inttotques As Integer = 0
        butdeleteduplicates.Enabled = False
        lblexamname.Text = gfoldername
        Dim serverdomain As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " + serverdomain
        procto_addlogo()
        Try
            inttotques = fetch_totalques()
            ' With no questions, exam configuration and review are disabled. Otherwise those
            ' buttons keep their current state.
            If inttotques = 0 Then
                butexamconf.Enabled = False
                butreview.Enabled = False
            End If
            ' The duplicate check runs only when questions exist. Both branches delete the local
            ' CSV files. Delete Duplicates is enabled only when duplicates are found.
            If inttotques > 0 Then
                If check_duplicate_PPEquesexists(gfoldername) Then
                    MsgBox("This Exam has some duplicate questions," + vbNewLine + "click Delete Duplicates button to delete those questions", MsgBoxStyle.Information, "duplicate questions")
                    butdeleteduplicates.Enabled = True
                    procto_delete_csvfiles()
                Else
                    butdeleteduplicates.Enabled = False
                    procto_delete_csvfiles()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Removes Questions.csv and Answers.csv from the application path if present. Windows accepts
    ''' the forward slash as a separator, so these paths resolve normally.
    ''' </summary>
    Private Sub procto_delete_csvfiles()
        Dim strtempfilename As String = App_path() & "/Questions.csv"
        If System.IO.File.Exists(strtempfilename) Then
            System.IO.File.Delete(strtempfilename)
        End If
        strtempfilename = App_path() & "/Answers.csv"
        If System.IO.File.Exists(strtempfilename) Then
            System.IO.File.Delete(strtempfilename)
        End If
    End Sub
    ''' <summary>
    ''' Asks the server for one question's details, which fills dtques, and then reshapes strqname
    ''' for each returned row by its QType. For S, an exhibit becomes an image tag. For HT, the
    ''' referenced images are downloaded and doubled quotes are collapsed. For PDF, the PDF is
    ''' downloaded, rendered to a JPEG through frmcaptureimage, and replaced by an image tag. Each
    ''' row works on the text the previous row produced.
    ''' </summary>
    Private Function functoret_quesdetformat(ByVal intqid As Integer, ByVal strqname As String) As String
        Dim strimgname As String
        Dim strquestype, strexhibitremark As String
        ' dtques is shared form state. If the request throws, it becomes an empty table, the loop
        ' below does nothing, and strqname comes back unchanged.
        proto_sendqid_toserver(intqid)
        For Each drow As DataRow In dtques.Rows
            strquestype = drow.Item("QType")
            strexhibitremark = drow.Item("Exhibit")
            ' The exhibit file is downloaded for every question type, not only S, whenever Exhibit
            ' is not "NA".
            If strexhibitremark <> "NA" Then
                proctodownload_examquesfiles(strexhibitremark)
            End If
            If strquestype = "S" Then
                If strexhibitremark <> "NA" And strexhibitremark <> "" Then
                    strqname = functoret_imgtag(strexhibitremark, strqname)
                End If
            End If
            If strquestype = "HT" Then
                ' functoret_imagefile returns nothing. It only downloads the images named in the
                ' HTML, so strqname is changed only by the quote collapse below.
                functoret_imagefile(strqname)
                strqname = replace_doublequotes(strqname)

            End If
            If strquestype = "PDF" Then
                proctodownload_examquesfiles(strqname)
                ' The image name is built from the question id. For example, qid 42 gives
                ' img42_pdfques.jpg. proctoadd_pdfquestofile rebuilds the same name, so both
                ' places must keep this pattern.
                strimgname = "img" + intqid.ToString + "_pdfques.jpg"
                Dim obj As New frmcaptureimage(strqname, strtempfoldername, strimgname)
                ' ShowDialog blocks until the capture form closes, so the JPEG should exist before
                ' the tag pointing to it is built.
                obj.ShowDialog()
                strqname = proctoadd_pdfquestofile(intqid)

            End If

        Next drow
        Return strqname
    End Function
    ''' <summary>
    ''' Puts the question and its exhibit in separate paragraphs with a blank paragraph between
    ''' them. For example, "What is X?" with a.png gives &lt;p&gt;What is X?&lt;/p&gt;, a newline,
    ''' &lt;p&gt; &lt;br/&gt; &lt;/p&gt;, then &lt;p&gt;&lt;img src="a.png"&gt;&lt;/p&gt;.
    ''' </summary>
    Private Function functoret_imgtag(ByVal strigname As String, ByVal strques As String) As String
        Dim strqueswithigimgname As String
        strqueswithigimgname = "<p>" + strques + "</p>" + vbNewLine + "<p> <br/> </p>" + "<p>" + "<img src=" + Chr(34) + strigname + Chr(34) + ">" + "</p>"
        Return strqueswithigimgname
    End Function
    ''' <summary>
    ''' The PDF question's text is replaced entirely by its rendered image. For example, qid 7 gives
    ''' &lt;p&gt;&lt;img src="img7_pdfques.jpg"&gt;&lt;/p&gt;.
    ''' </summary>
    Private Function proctoadd_pdfquestofile(ByVal inttmpqid As Integer) As String
        Dim strpdfquestring As String
        Dim strimgname As String
        strimgname = "img" + inttmpqid.ToString + "_pdfques.jpg"
        strpdfquestring = "<p>" + "<img src=" + Chr(34) + strimgname + Chr(34) + ">" + "</p>"
        Return strpdfquestring
    End Function
    ''' <summary>
    ''' Turns each pair of double quotes back into one, undoing the doubling done before storage.
    ''' For example, ""x"" becomes "x". Replace works left to right without overlap, so three quotes
    ''' in a row become two.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strtoreplace As String
        Dim strtoreplacewith As String
        strtoreplace = Chr(34) + Chr(34)
        strtoreplacewith = Chr(34)
        strtmpstring = Replace(strtmpstring, strtoreplace, strtoreplacewith)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Downloads one exam file from the user's server folder into the local temp folder. For
    ''' example, mode 1 with candidate id 5, exam Maths and file a.png fetches
    ''' gserverurl/User5_Maths/a.png. Any mode other than 1 or 2 leaves the folder part empty.
    ''' </summary>
    Private Sub proctodownload_examquesfiles(ByVal strfname As String)
        Dim strfromserver As String = ""
        Dim strapplocalfolderpath As String = ""
        Dim struploadpath As String = ""
        If gstrmode = "1" Then
            struploadpath = "User" + gstrcandid + "_" + gfoldername
        ElseIf gstrmode = "2" Then
            struploadpath = "User" + gstradminid + "_" + gfoldername
        End If
        strfromserver = gserverurl + "/" + struploadpath + "/" + strfname
        strapplocalfolderpath = App_path() & "\" & strtempfoldername & "\" & strfname
        ' Names that resolve outside the temp folder, such as ..\x.png, are skipped silently, with
        ' no download and no message.
        If Not functo_isinside_folder(App_path() & "\" & strtempfoldername, strapplocalfolderpath) Then
            Exit Sub
        End If
        ' The old copy is deleted first because GetFile opens with OpenOrCreate, which does not
        ' truncate. A shorter new download would otherwise keep the old file's trailing bytes.
        If checkfor_fileexists(strapplocalfolderpath) Then
            procto_delete_file(strapplocalfolderpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
            GetFile(strfromserver, strapplocalfolderpath)
        End If
    End Sub
    ''' <summary>
    ''' Posts op=5 with the question id as startqid to PaperExamScripts.php. A reply of "4"
    ''' downloads Preview.xml and loads it into dtques. A reply of "1" or "2" shows a message and
    ''' leaves dtques untouched.
    ''' </summary>
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Short)
        Dim myHttpWebRequest As HttpWebRequest
        Dim newStream As System.IO.Stream = Nothing
        Dim myUri As Uri
        Dim strpostdata As String = ""
        Dim myByteArray() As Byte
        Dim myWebResponse As WebResponse
        Dim strop As String = "5"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                myUri = New Uri(gserverurl + "/PaperExamScripts.php")
                myHttpWebRequest = CType(WebRequest.Create(myUri), HttpWebRequest)
                strpostdata = ""
                strpostdata = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&startqid=" + CStr(shcurqid) + "&as=" + gstrmode
                myByteArray = Encoding.UTF8.GetBytes(strpostdata)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                newStream = myHttpWebRequest.GetRequestStream()
                newStream.Write(myByteArray, 0, myByteArray.Length)
                newStream.Close()
                myWebResponse = myHttpWebRequest.GetResponse()
                newStream = myWebResponse.GetResponseStream()
                Dim sr As New StreamReader(newStream)
                Dim strresponse As String = sr.ReadToEnd

                ' Exit Sub inside Try still runs the Finally block, so the stream and response are
                ' closed on these early exits too.
                If strresponse = "1" Then
                    MsgBox("Questions are not found", MsgBoxStyle.Information, "questions not found")
                    Exit Sub
                End If
                If strresponse = "2" Then
                    MsgBox("No records found in answer table", MsgBoxStyle.Information, "questions not found")
                    Exit Sub
                End If
                If strresponse = "4" Then
                    procto_download_quesdetfile()
                End If
                sr.Close()

                newStream.Close()
                myWebResponse.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            dtques = New DataTable
        Finally
            ' On the normal path these objects are already closed. Closing a stream or web
            ' response a second time has no further effect.
            If newStream IsNot Nothing Then newStream.Close()
            If myWebResponse IsNot Nothing Then myWebResponse.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Downloads Preview.xml from the user's server folder into the application path and parses it
    ''' into dtques. The old local copy is removed before the network check, so when offline no
    ''' stale file remains and dtques is not refreshed.
    ''' </summary>
    Private Sub procto_download_quesdetfile()
        Dim struploadpath As String = ""
        Dim strlocalsavename As String = ""
        Dim struploadfoldername As String = ""
        Dim strapppath As String = ""
        If gstrmode = "1" Then
            struploadfoldername = "User" + gstrcandid + "_" + gfoldername
        ElseIf gstrmode = "2" Then
            struploadfoldername = "User" + gstradminid + "_" + gfoldername
        End If
        struploadpath = gserverurl + "/" + struploadfoldername + "/" + "Preview.xml"
        strlocalsavename = App_path() & "\" & "Preview.xml"
        strapppath = App_path() & "/"
        If checkfor_fileexists(strlocalsavename) Then
            procto_delete_file(strlocalsavename)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
            GetFile(struploadpath, strlocalsavename)
            procto_read_from_questionxmlfile()
        End If
    End Sub

    ''' <summary>
    ''' Streams an HTTP download into newFile through a fixed buffer. The buffer is flushed to disk
    ''' each time it fills, and the remainder is written after the reply ends. For example, a
    ''' 30,000,000-byte file is written as 20,000,001 bytes and then 9,999,999. Errors are only
    ''' shown, so callers carry on as if the file arrived.
    ''' </summary>
    Private Sub GetFile(ByVal filename As String, ByVal newFile As String)
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
        Dim myWebRequest As HttpWebRequest = CType(WebRequest.Create(filename), HttpWebRequest)
        Try
            Using myWebResponse As HttpWebResponse = CType(myWebRequest.GetResponse, HttpWebResponse)
            Using myStreamReader As Stream = myWebResponse.GetResponseStream
            ' A VB array bound is the highest index, so this buffer holds 20,000,001 bytes. It is
            ' allocated on every call.
            Dim bytBuffer(20000000) As Byte
            Dim intBytesToRead As Integer = bytBuffer.Length
            Dim intBytesRead As Integer = 0
            Dim intBytesReadIteration As Integer
            Using myStreamWriter As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            Do While (intBytesToRead > 0)
                ' Read may return fewer bytes than requested. The offset keeps filling the buffer
                ' until it is full or Read returns 0 at the end of the reply.
                intBytesReadIteration = myStreamReader.Read(bytBuffer, intBytesRead, intBytesToRead)
                If (intBytesReadIteration = 0) Then
                    Exit Do
                End If
                intBytesRead = intBytesRead + intBytesReadIteration
                intBytesToRead = intBytesToRead - intBytesReadIteration
                If intBytesToRead = 0 Then
                    myStreamWriter.Write(bytBuffer, 0, intBytesRead)
                    intBytesRead = 0
                    intBytesToRead = bytBuffer.Length
                End If
            Loop
            ' This writes whatever the last pass left in the buffer. When the file size is an
            ' exact multiple of the buffer, it writes zero bytes.
            myStreamWriter.Write(bytBuffer, 0, intBytesRead)
            myStreamReader.Close()
            myStreamWriter.Close()
            End Using
            End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' dtques is replaced with a new empty table before the file check. A missing Preview.xml
    ''' therefore leaves no rows rather than the previous question's rows. Otherwise it holds the
    ''' first table that ReadXml builds from the file.
    ''' </summary>
    Private Sub procto_read_from_questionxmlfile()
        Dim myds As New DataSet
        dtques = New DataTable
        dtques.Rows.Clear()
        If System.IO.File.Exists(App_path() & "\" & "Preview.xml") Then
            myds.ReadXml(App_path() & "\" & "Preview.xml")
            dtques = myds.Tables(0)
        End If
    End Sub
    ''' <summary>
    ''' A missing file reaches End Function and returns the default False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If System.IO.File.Exists(strfname) Then
            Return True
        End If
    End Function
    ''' <summary>
    ''' Both paths go through GetFullPath, which resolves ".." segments, and exactly one separator
    ''' is appended to the base. With base C:\app\tmp, C:\app\tmp\a.png passes and C:\app\tmp2\a.png
    ''' fails. Case is ignored, and any exception from a malformed path returns False.
    ''' </summary>
    Private Function functo_isinside_folder(ByVal strbasefolder As String, ByVal strfullpath As String) As Boolean
        Try
            Dim strbase As String = Path.GetFullPath(strbasefolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim strtarget As String = Path.GetFullPath(strfullpath)
            Return strtarget.StartsWith(strbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same IMG and SRC scan as check_image_exists, but downloads each found image name
    ''' instead of testing a local path. htmlstring is ByVal, so the edits below stay local, and the
    ''' method exists only for its downloads.
    ''' </summary>
    Private Sub functoret_imagefile(ByVal htmlstring As String)
        Dim srcPos As Int32
        Dim doubleQ As Int32
        htmlstring = Trim(htmlstring)
        htmlstring = replace_doublequotes1(htmlstring)
        htmlstring = Replace(htmlstring, "<P>", " ")
        htmlstring = Replace(htmlstring, "</P>", " ")
        htmlstring = Replace(htmlstring, "<p>", " ")
        htmlstring = Replace(htmlstring, "</p>", " ")
        Dim r_string As String = htmlstring

        Dim intsrcpos As Integer

        Dim strimgname As String = ""
        Dim tag_start As String = "IMG"
        ' Make the string you're searching escaped if it isn't already...
        tag_start = Regex.Escape(tag_start)
        ' search our string getting all the matches that are similar to ours (a regex).
        Dim strtemp As String
        For Each MyMatch As Match In Regex.Matches(r_string, tag_start, RegexOptions.IgnoreCase)
            ' A match at index 0 is skipped, so an IMG at the very start of the text is never
            ' handled.
            If MyMatch.Index > 0 Then   ' as long as the index indicates that it isn't the beginning of our input...
                ' get a substring after the start index
                strtemp = r_string.Substring(MyMatch.Index)

                srcPos = InStr(strtemp, "SRC", CompareMethod.Text)

                If srcPos > 0 Then

                    intsrcpos = srcPos + 4
                    doubleQ = strtemp.IndexOf(ControlChars.Quote, intsrcpos)
                    If doubleQ > -1 Then
                        ' InStr is 1-based and IndexOf is 0-based. With strtemp = IMG
                        ' SRC="a.png">, SRC is at 5 and intsrcpos = 9, and the closing quote is at
                        ' index 14. Substring(8, 6) gives "a.png, and removing the quote leaves
                        ' a.png.
                        strimgname = strtemp.Substring(intsrcpos - 1, doubleQ + 1 - intsrcpos)
                        strimgname = strimgname.Replace(ControlChars.Quote, "")

                        ' An empty SRC="" yields an empty name and triggers no download.
                        If strimgname <> "" Then

                            proctodownload_examquesfiles(strimgname)

                        End If

                    End If
                End If
            End If

        Next MyMatch

    End Sub
    ''' <summary>
    ''' Same quote collapse as replace_doublequotes. It is used by the image scans here and in
    ''' check_image_exists.
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strtoreplace As String
        Dim strtoreplacewith As String
        strtoreplace = Chr(34) + Chr(34)
        strtoreplacewith = Chr(34)
        strtmpstring = Replace(strtmpstring, strtoreplace, strtoreplacewith)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Writes each section from dtpapersecconf as table rows to objwriter, which must already be
    ''' open. Sections named "NA" are skipped. A bitsenabled value of "no" lists the questions
    ''' plainly, and "yes" groups them into numbered slots with subparts. Any other bitsenabled
    ''' value writes nothing for that section.
    ''' </summary>
    Private Sub add_qusto_htmlfile()
        Dim strsecname As String
        Dim strqname As String
        Dim intquescnt As Integer = 1
        Dim strchecker As String = ""
        Dim intqid, intsecslno, intbitind As Integer
        Dim strsubno, strique As String
        Dim intsubcnt As Integer = 1
        Dim strquestiontd As String
        Dim strtitle As String
        Dim strbittitle As String = ""
        Dim strbitsenabled As String = ""
        Dim intnoofques As Integer
        Dim Row2 As DataRow
        Dim strsubques As String = ""
        For Each Row2 In dtpapersecconf.Rows
            intquescnt = 1
            intsubcnt = 1
            strchecker = ""
            strsecname = Row2("secname")
            strbitsenabled = Row2("bitsenabled")
            intnoofques = Row2("noofques")
            If strsecname <> "NA" Then
                If strbitsenabled = "no" Then
                    add_questionsto_sections(strsecname)
                ElseIf strbitsenabled = "yes" Then
                    ' Each slot from 1 to noofques takes the bit rows whose secslno equals the
                    ' slot number. A slot with no rows still emits its numbered title.
                    For intquescnt = 1 To intnoofques
                        intsubcnt = 1
                        strsubques = ""
                        strquestiontd = ""
                        strbittitle = ""
                        For Each Row3 As DataRow In dtpapersecbitconf.Select("secname='" + strsecname + "' and secslno=" + CStr(intquescnt))
                            intqid = Row3("qid")
                            strqname = Row3("qname")
                            strqname = functoret_quesdetformat(intqid, strqname)
                            intsecslno = Row3("secslno")
                            intbitind = Row3("bitind")
                            strbittitle = Row3("bittitle")
                            ' ToRoman's result is lowercased and followed by ") " and the
                            ' formatted question. intsubcnt restarts at 1 for every slot.
                            strsubno = ToRoman(intsubcnt)
                            strsubno = strsubno.ToLower()
                            strsubno = strsubno + ") " + strqname
                            strique = "<tr>" + vbNewLine + "<td>" + strsubno + "</td>" + vbNewLine + "</tr>" + vbNewLine + "<tr><td><br/></td></tr>"
                            strsubques = strsubques + strique
                            intsubcnt = intsubcnt + 1
                        Next Row3
                        ' A bit title of "NA" leaves only the number, for example "3. ". Otherwise
                        ' the title follows it, for example "3. Answer any two".
                        If strbittitle = "NA" Then
                            strtitle = CStr(intquescnt) + ". "
                        Else
                            strtitle = CStr(intquescnt) + ". " + strbittitle
                        End If
                        strquestiontd = "<tr>" + vbNewLine + "<td>" + strtitle + "</td>" + vbNewLine + "</tr>" + vbNewLine + "<tr><td><br/></td></tr>"
                        strchecker = strchecker + strquestiontd + strsubques
                    Next intquescnt
                    ' Every slot adds a title row, so this heading is written whenever noofques is
                    ' at least 1.
                    If strchecker <> "" Then
                        Dim strsecnamerow As String = "<tr>" + vbNewLine + "<td align=" + Chr(34) + "center" + Chr(34) + "><b>Part " + strsecname + "</b></td>" + vbNewLine + "</tr>"
                        objwriter.WriteLine(strsecnamerow)
                        objwriter.WriteLine(strchecker)
                    End If

                End If
            End If
        Next Row2
    End Sub
    ''' <summary>
    ''' Numbers the matching bit rows from 1 in table order, each followed by two blank rows.
    ''' secslno, bitind and bittitle are read but not used in the output. The Part heading is
    ''' written only when at least one row matched.
    ''' </summary>
    Private Sub add_questionsto_sections(ByVal strsecname As String)
        Dim strsubheading As String = ""
        Dim strquestiontd As String
        Dim strqname As String
        Dim intquescnt As Integer = 1
        Dim intqid, intsecslno, intbitind As Integer
        Dim strsubno As String = ""
        Dim intsubcnt As Integer = 1
        Dim strtitle As String
        Dim strbittitle As String = ""
        Dim strsubques As String = ""
        For Each Row2 As DataRow In dtpapersecbitconf.Rows
            If Row2("secname") = strsecname Then
                intqid = Row2("qid")
                strqname = Row2("qname")
                strqname = functoret_quesdetformat(intqid, strqname)
                intsecslno = Row2("secslno")
                intbitind = Row2("bitind")
                strbittitle = Row2("bittitle")
                strtitle = CStr(intquescnt) + ". " + strqname
                strquestiontd = "<tr>" + vbNewLine + "<td>" + strtitle + "</td>" + vbNewLine + "</tr>" + vbNewLine + "<tr><td><br/></td></tr>" + vbNewLine + "<tr><td><br/></td></tr>"
                strsubques = strsubques + strquestiontd
                intquescnt = intquescnt + 1
            End If
        Next Row2
        If strsubques <> "" Then
            strsubheading = "<tr>" + vbNewLine + "<td align=" + Chr(34) + "center" + Chr(34) + "><b>Part " + strsecname + "</b></td>" + vbNewLine + "</tr>"
            objwriter.WriteLine(strsubheading)

            objwriter.WriteLine(strsubques)
        End If
    End Sub

    Private Sub butviewlog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butviewlog.Click
        Me.Cursor = Cursors.WaitCursor
        Dim obj As New frmviewlogfile("examlog")
        obj.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the sample spreadsheet from the application path to the desktop and then uploads it.
    ''' An existing desktop copy is deleted first because File.Copy without overwrite throws when
    ''' the target exists. The success message shows even when the upload failed, since the upload
    ''' reports its own errors.
    ''' </summary>
    Private Sub lbldownloadexcelfile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbldownloadexcelfile.LinkClicked
        Dim strtmpfilename As String = App_path() & "\" & "SamplePPEQusExcelfile.xls"
        Dim strtmpexportfilename As String = "SamplePPEQus_Excelfile.xls"
        Dim targetPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim destFile As String = targetPath + "\" + strtmpexportfilename
        Try
            If System.IO.File.Exists(destFile) Then
                procto_delete_file(destFile)
            End If
            System.IO.File.Copy(strtmpfilename, destFile)
            upload_sample_excelfile()
            MsgBox("File is copied and saved to your desktop,please refer the file for format")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Uploads the application-path copy of the sample file over FTP with the stored server
    ''' credentials. The cursor is reset on every path, including errors.
    ''' </summary>
    Private Sub upload_sample_excelfile()
        Dim strfilename As String = "SamplePPEQusExcelfile.xls"
        Me.Cursor = Cursors.WaitCursor
        Dim ftpPath As String = functoretfinalftppath()
        Dim struploadfoldername As String = ""
        Dim destFile As String
        If gstrmode = "1" Then
            struploadfoldername = "User" + gstrcandid + "_" + gfoldername
        ElseIf gstrmode = "2" Then
            struploadfoldername = "User" + gstradminid + "_" + gfoldername
        End If
        destFile = App_path() & "\" & strfilename
        Dim tempfilename As String = strfilename


        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                Dim request As FtpWebRequest = WebRequest.Create(ftpPath + "/" + tempfilename)

                ' Normalize puts both credential strings in Unicode normalization form C before
                ' they are sent.
                request.Credentials = New Net.NetworkCredential(gstrserusername.Normalize(), gstrserpasswd.Normalize())
                request.Method = WebRequestMethods.Ftp.UploadFile

                Dim buffer = System.IO.File.ReadAllBytes(destFile)
                Dim rs = request.GetRequestStream

                rs.Write(buffer, 0, buffer.Length)
                rs.Close()
                rs.Dispose()
                Me.Cursor = Cursors.Default
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Refused while the preview window is open. Otherwise it shows the duplicate-removal form with
    ''' "PPE" without blocking and hides this form.
    ''' </summary>
    Private Sub butdeleteduplicates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdeleteduplicates.Click
        If gblnpreview = True Then
            MsgBox("Close any other open windows before running this")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim obj As New frmremoveduplicateques("PPE")
        obj.Show()
        Me.Cursor = Cursors.Default
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Mode 1 may export by author, after frmauthorlist picks one through gstrauthid, or export
    ''' only the admin's questions after confirmation. Any other mode calls the author export
    ''' directly. intauthcnt is reset on each click.
    ''' </summary>
    Private Sub butexportques_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexportques.Click
        intauthcnt = 0
        If gstrmode = "1" Then
            If gblnpreview = True Then
                MsgBox("Close any other open windows before running this")
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            If check_author_exists() Then
                Dim obj As New frmauthorlist
                obj.ShowDialog()
                Me.Cursor = Cursors.Default
                ' Load set gstrauthid to "0", so only an empty value left by the author list leads
                ' to the admin-only prompt.
                If gstrauthid = "" Then
                    If MsgBox("All questions are entered by admin do you want to export ?", MsgBoxStyle.YesNo, "export questions") = MsgBoxResult.Yes Then
                        procto_exportques_fromserverforadminonly()
                        Me.Cursor = Cursors.Default
                    Else
                        Exit Sub
                    End If
                Else
                    procto_exportques_fromserverforadmin()
                    Me.Cursor = Cursors.Default
                End If
            Else
                Me.Cursor = Cursors.Default
                If MsgBox("All questions are entered by admin do you want to export ?", MsgBoxStyle.YesNo, "export questions") = MsgBoxResult.Yes Then
                    procto_exportques_fromserverforadminonly()
                    Me.Cursor = Cursors.Default
                Else
                    Exit Sub
                End If
            End If
        Else
            procto_exportques_fromserverforauthor()
            Me.Cursor = Cursors.Default
        End If
    End Sub
End Class

Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Partial Public Class clsrestrorebackup
    ''' <summary>
    ''' Escapes the explanation for the given question type by doubling single and double quotes.
    ''' For S, M, FB1 and DT2 it only escapes. For PDF, "NA" is returned unchanged, and any other
    ''' value must end in .pdf or it becomes "". For HT, image names are collected first and then
    ''' the text is escaped. Any other type falls off the end and returns Nothing.
    ''' </summary>
    Private Function validate_explanation(ByVal strexpln As String, ByVal strqtype As String) As String
        If strqtype = "S" Or strqtype = "M" Or strqtype = "FB1" Or strqtype = "DT2" Then
            strexpln = Replace(strexpln, "'", "''")
            strexpln = replace_doublequotes(strexpln)
            Return strexpln
        ElseIf strqtype = "PDF" Then
            If strexpln <> "NA" Then
                Dim strext As String = ""
                ' GetExtension keeps the leading dot, so "notes.PDF" gives ".PDF", which passes
                ' the case-insensitive test. A name with no extension gives "" and is cleared.
                strext = Path.GetExtension(strexpln)
                If Not strext.Equals(".pdf", StringComparison.OrdinalIgnoreCase) Then
                    strexpln = ""
                    Return strexpln
                End If
                strexpln = Replace(strexpln, "'", "''")
                strexpln = replace_doublequotes(strexpln)
                Return strexpln
            Else
                Return strexpln
            End If

        ElseIf strqtype = "HT" Then
            ' The scan runs on the unescaped text, so each src attribute still has single
            ' double-quotes when functoret_imagfile searches it. Found names are added to
            ' strtmpimgfiles for the later image upload.
            functoret_imagfile(strexpln)
            strexpln = Replace(strexpln, "'", "''")
            strexpln = replace_doublequotes(strexpln)
            Return strexpln
        End If
    End Function
    ''' <summary>
    ''' Escapes quotes in an answer option. PDF is treated like S, M and FB1. HT returns "NA"
    ''' untouched and otherwise collects image names before escaping. DT2 and any other type return
    ''' Nothing.
    ''' </summary>
    Private Function validate_ans(ByVal strans As String, ByVal strqtype As String) As String
        If strqtype = "S" Or strqtype = "M" Or strqtype = "FB1" Then
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)
            Return strans
        ElseIf strqtype = "PDF" Then
            strans = Replace(strans, "'", "''")
            strans = replace_doublequotes(strans)
            Return strans
        ElseIf strqtype = "HT" Then
            If strans <> "NA" Then
                functoret_imagfile(strans)
                strans = Replace(strans, "'", "''")
                strans = replace_doublequotes(strans)
                Return strans
            Else
                Return strans
            End If
        End If
    End Function
    ''' <summary>
    ''' Escapes question text. For S, M, FB1 and DT2 the "NA" placeholder becomes "". The check can
    ''' follow escaping because "NA" has no quotes to change. PDF and HT keep "NA" as it is.
    ''' </summary>
    Private Function validate_questions(ByVal strques As String, ByVal strqtype As String) As String
        If strqtype = "S" Or strqtype = "M" Or strqtype = "FB1" Or strqtype = "DT2" Then
            strques = Replace(strques, "'", "''")
            strques = replace_doublequotes(strques)
            If strques = "NA" Then
                strques = ""
                Return strques
            Else
                Return strques
            End If
        ElseIf strqtype = "PDF" Then
            strques = Replace(strques, "'", "''")
            strques = replace_doublequotes(strques)
            Return strques
        ElseIf strqtype = "HT" Then
            functoret_imagfile(strques)
            strques = Replace(strques, "'", "''")
            strques = replace_doublequotes(strques)
            Return strques
        End If
    End Function
    ''' <summary>
    ''' Doubles every double quote, so a"b becomes a""b. No return type is declared, so the value
    ''' comes back as Object.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strrepstr As String = """"
        Dim strnewstr As String = """"""
        strtmpstring = Replace(strtmpstring, strrepstr, strnewstr)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Counts the rows whose QId equals inttmpqid. A null QId counts as 0, so asking for id 0 also
    ''' counts rows with no QId. For example, rows with QId 5, 5 and 7 and inttmpqid 5 give 2.
    ''' </summary>
    Private Function functoretanscount(ByVal dtans As DataTable, ByVal inttmpqid As Integer) As Integer
        Dim inttemqid, intcount As Integer
        Dim strtmpans As String
        For Each tmpdrow1 As DataRow In dtans.Rows
            ' IIf evaluates both branches. The "0" string is converted to Integer on assignment.
            inttemqid = IIf(IsDBNull(tmpdrow1.Item("QId")), "0", tmpdrow1.Item("QId"))
            If inttemqid = inttmpqid Then
                strtmpans = IIf(IsDBNull(tmpdrow1.Item("Answer")), "NA", tmpdrow1.Item("Answer"))
                intcount = intcount + 1
            End If
        Next
        Return intcount
    End Function
    ''' <summary>
    ''' Collects the Answer of each matching row in table order, with null becoming "NA". The array
    ''' grows after each write, so it always ends with one empty slot. Two matches give length 3
    ''' with the last element Nothing, and no match gives a single Nothing. Callers should treat
    ''' UBound - 1 as the last real entry.
    ''' </summary>
    Private Function functoret_answeroptions(ByVal dtans As DataTable, ByVal inttmpqid As Integer) As String()
        Dim inttemqid As Integer
        Dim strtmpans As String
        Dim strarr(0) As String
        For Each tmpdrow1 As DataRow In dtans.Rows
            inttemqid = IIf(IsDBNull(tmpdrow1.Item("QId")), "0", tmpdrow1.Item("QId"))
            If inttemqid = inttmpqid Then
                strtmpans = IIf(IsDBNull(tmpdrow1.Item("Answer")), "NA", tmpdrow1.Item("Answer"))
                strarr(UBound(strarr)) = strtmpans
                ReDim Preserve strarr(UBound(strarr) + 1)
            End If
        Next
        Return strarr
    End Function
    ''' <summary>
    ''' Same collection as functoret_answeroptions, with the same trailing empty slot and the same
    ''' "NA" for a null Answer.
    ''' </summary>
    Private Function functoret_FBansweroptions(ByVal dtans As DataTable, ByVal inttmpqid As Integer) As String()
        Dim inttemqid As Integer
        Dim strtmpans As String
        Dim strarr(0) As String
        For Each tmpdrow1 As DataRow In dtans.Rows
            inttemqid = IIf(IsDBNull(tmpdrow1.Item("QId")), "0", tmpdrow1.Item("QId"))
            If inttemqid = inttmpqid Then
                strtmpans = IIf(IsDBNull(tmpdrow1.Item("Answer")), "NA", tmpdrow1.Item("Answer"))

                strarr(UBound(strarr)) = strtmpans
                ReDim Preserve strarr(UBound(strarr) + 1)

            End If
        Next
        Return strarr
    End Function
    ''' <summary>
    ''' Collects the CorrectAns value of each matching row, with null becoming "NA". It keeps the
    ''' same trailing-empty-slot layout as the answer arrays, so the two line up index by index.
    ''' </summary>
    Private Function functoret_coransweroptions(ByVal dtans As DataTable, ByVal inttmpqid As Integer) As String()
        Dim inttemqid As Integer
        Dim strarr(0) As String
        For Each tmpdrow1 As DataRow In dtans.Rows
            inttemqid = IIf(IsDBNull(tmpdrow1.Item("QId")), "0", tmpdrow1.Item("QId"))
            If inttemqid = inttmpqid Then
                strarr(UBound(strarr)) = IIf(IsDBNull(tmpdrow1.Item("CorrectAns")), "NA", tmpdrow1.Item("CorrectAns"))
                ReDim Preserve strarr(UBound(strarr) + 1)
            End If
        Next

        Return strarr
    End Function
    ''' <summary>
    ''' Posts one question as a form to AuthorExamOperations.php. Replies "1" and "2" end with
    ''' nothing further, and any other reply except "3" also does nothing. Reply "3" uploads the
    ''' question's files from strfilepath over FTP. Note that the explanation audio is read from the
    ''' second "#" part of strdifflvl. Exceptions from the request or from the uploads end up in the
    ''' MsgBox at the bottom.
    ''' </summary>
    Private Sub save_question_detailsto_server(ByVal strqus As String, _
                                                    ByVal strdifflvl As String, _
                                                    ByVal strqtype As String, _
                                                    ByVal strexhibitpath As String, _
                                                    ByVal strgrade As String, _
                                                    ByVal strexpln As String, _
                                                    ByVal strcategory As String, _
                                                    ByVal strans1 As String, _
                                                    ByVal strans2 As String, _
                                                    ByVal strans3 As String, _
                                                    ByVal strans4 As String, _
                                                    ByVal strans5 As String, _
                                                    ByVal strans6 As String, _
                                                    ByVal strcor1 As String, _
                                                    ByVal strcor2 As String, _
                                                    ByVal strcor3 As String, _
                                                    ByVal strcor4 As String, _
                                                    ByVal strcor5 As String, _
                                                    ByVal strcor6 As String, _
                                                    ByVal strsubcategory As String, _
                                                    ByVal strsubqtype As String, _
                                                    ByVal strexname As String, _
                                                    ByVal strfilepath As String)

        Dim stroperation As String = "5"

        Try

            ' Only checks that some network interface is up. With none, it shows a message and
            ' sends nothing.
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ' SecurityProtocol is process-wide, so this setting also applies to every later
                ' request in the process.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

                Dim stmWriter As Stream
                Dim strmreader As StreamReader
                Dim objresp As WebResponse
                Dim externalUri As System.Uri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                Dim httpreq As HttpWebRequest = DirectCast(WebRequest.Create(externalUri), HttpWebRequest)
                Dim postData As String = ""
                ' The body starts with "&", giving an empty first pair. candidateid, qtype, grade,
                ' c1 to c6, as and subqtype are sent as they are, so they must not contain & or =.
                ' The free-text fields are URL-encoded.
                postData = "&op=" & stroperation & "&candidateid=" & gstrcandid
                postData += "&examname=" & WebUtility.UrlEncode(strexname) & "&qname=" & WebUtility.UrlEncode(strqus) & "&difflevel=" & WebUtility.UrlEncode(strdifflvl)
                postData += "&qtype=" & strqtype & "&exhibit=" & WebUtility.UrlEncode(strexhibitpath) & "&grade=" & strgrade
                postData += "&catid=" & WebUtility.UrlEncode(strcategory) & "&expln=" & WebUtility.UrlEncode(strexpln) & "&ans1=" & WebUtility.UrlEncode(strans1)
                postData += "&ans2=" & WebUtility.UrlEncode(strans2) & "&ans3=" & WebUtility.UrlEncode(strans3) & "&ans4=" & WebUtility.UrlEncode(strans4)
                postData += "&ans5=" & WebUtility.UrlEncode(strans5) & "&ans6=" & WebUtility.UrlEncode(strans6) & "&c1=" & strcor1
                postData += "&c2=" & strcor2 & "&c3=" & strcor3 & "&c4=" & strcor4
                postData += "&c5=" & strcor5 & "&c6=" & strcor6 & "&as=" & gstrmode
                postData += "&subcatid=" & WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & strsubqtype

                Dim postBuffer As Byte() = Encoding.UTF8.GetBytes(postData)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"
                ' The request stream must be written and closed before GetResponse, which sends
                ' the body and waits for the reply.
                stmWriter = httpreq.GetRequestStream()
                stmWriter.Write(postBuffer, 0, postBuffer.Length)
                stmWriter.Close()
                objresp = httpreq.GetResponse()
                stmWriter = objresp.GetResponseStream()
                strmreader = New StreamReader(stmWriter)
                Dim tmpstrmstr As String = strmreader.ReadToEnd
                strmreader.Close()
                stmWriter.Close()
                objresp.Close()
                If tmpstrmstr = "1" Then
                    Exit Sub
                ElseIf tmpstrmstr = "2" Then
                    Exit Sub
                ElseIf tmpstrmstr = "3" Then

                    ' Each upload_exhibit_toftpserver call clears strexmessage on entry and on
                    ' success. So after this block strexmessage holds only the result of the last
                    ' upload actually attempted. If no upload runs, it keeps its earlier value.
                    proctoupload_qusaudandexhibit(strexhibitpath, strfilepath, strexname) 'for uploading question image and audio
                    proctoupload_explnaudiofille(strdifflvl, strfilepath, strexname) 'for uploading explanation audio
                    If strqtype = "PDF" Then 'for uploading question/explanation PDF
                        proctoupload_qus_explnpdffile(strqus, strexpln, strfilepath, strexname)
                    ElseIf strqtype = "HT" Then
                        ' For HT the whole exhibit string is also uploaded as one file name, on
                        ' top of the "#"-split upload above.
                        If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                            upload_exhibit_toftpserver(strexhibitpath, strfilepath, strexname)
                        End If
                        proctoupload_explnaudiofille(strdifflvl, strfilepath, strexname) 'for uploading explanation audio
                        ' strtmpimgfiles is filled by functoret_imagfile during the validate_*
                        ' calls. Those calls must run before this one for editor images to be
                        ' uploaded.
                        procto_upload_imagefiles(strfilepath, strexname) 'to upload image inserted in html editor
                    End If

                    ' A non-empty message means the question row was stored but the last file
                    ' upload failed.
                    If strexmessage = "" Then
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check")
                        Exit Sub
                    End If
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
    ''' The last slot of strtmpimgfiles is always the empty growth slot, so the loop stops at UBound
    ''' - 1. UBound 0 means no names were collected.
    ''' </summary>
    Private Sub procto_upload_imagefiles(ByVal strfilepath As String, ByVal strexname As String)
        Dim inti As Integer
        Dim strtmpimgname As String = ""
        If UBound(strtmpimgfiles) > 0 Then

            For inti = 0 To UBound(strtmpimgfiles) - 1
                strtmpimgname = strtmpimgfiles(inti)
                If strtmpimgname <> "" Then
                    upload_exhibit_toftpserver(strtmpimgname, strfilepath, strexname)
                Else

                End If

            Next

        End If
    End Sub
    ''' <summary>
    ''' Finds image file names in HTML text and appends new ones to strtmpimgfiles. The text is
    ''' written to htmleditortxt.txt under App_path and read back line by line, with "" collapsed to
    ''' ". Each "IMG" match after position 0 is followed to its first "SRC", and the name is taken
    ''' up to the next quote. For example, &lt;p&gt;&lt;img src="a.png"&gt;&lt;/p&gt; matches at 3,
    ''' giving tmpstr img src="a.png"&gt;&lt;/p&gt;; SRC is found at 5, inttmpt is 9, the closing
    ''' quote is at 14, Substring(8, 6) gives "a.png, and stripping quotes leaves a.png.
    ''' </summary>
    Private Sub functoret_imagfile(ByVal strres As String)
        Dim inttmpstart As Integer
        Dim strtmpfile As String = App_path() & "\" & "htmleditortxt.txt"
        If File.Exists(strtmpfile) Then
            File.Delete(strtmpfile)
        End If
        ' The file is deleted and rewritten on every call, so it only ever holds the current text.
        Dim sw As New StreamWriter(strtmpfile)
        sw.WriteLine(strres)
        sw.Close()
        Dim readpat As String = ""
        Dim segmPattern As String = "IMG"
        ' Escaping "IMG" changes nothing. Any occurrence of those letters in any case is a match,
        ' including inside longer words.
        segmPattern = Regex.Escape(segmPattern)
        Dim tmpstrs As String
        Dim strfilepath As String = App_path() & "\" & "htmleditortxt.txt"
        If File.Exists(strfilepath) Then
            Dim fp As New FileStream(strfilepath, FileMode.Open, FileAccess.Read)
            Dim br As New StreamReader(fp)
            While Not br.Peek = -1
                readpat = br.ReadLine
                readpat = Trim(readpat)
                readpat = replace_doublequotes1(readpat)
                If readpat <> "" Then
                    tmpstrs = readpat

                    For Each mymatch As Match In Regex.Matches(tmpstrs, segmPattern, RegexOptions.IgnoreCase)
                        ' A match at index 0 is skipped, so a line that starts with IMG is not
                        ' scanned from that match.
                        If mymatch.Index > 0 Then


                            Dim tmpstr As String = tmpstrs.Substring(mymatch.Index)

                            tmpstr = Trim(tmpstr)
                            inttmpstart = InStr(tmpstr, "SRC", CompareMethod.Text)


                            If inttmpstart > 0 Then
                                ' The extraction assumes src=" with no spaces. InStr is 1-based,
                                ' so inttmpstart + 4 is the 0-based index just past the opening
                                ' quote.
                                Dim inttmpt As Integer = inttmpstart + 4
                                Dim tmpstrend As Integer = tmpstr.IndexOf("""", inttmpt)
                                If tmpstrend > -1 Then

                                    Dim strfilnam As String
                                    strfilnam = tmpstr.Substring(inttmpt - 1, (tmpstrend + 1) - inttmpt)
                                    strfilnam = strfilnam.Replace(Chr(34), "")
                                    ' Duplicates are skipped. New names go into the empty last
                                    ' slot, and the array then grows, which keeps exactly one
                                    ' empty slot at the end. strtmpimgfiles must already be an
                                    ' array, since UBound on Nothing throws.
                                    If checkimage_exists(strfilnam) = False Then
                                        strtmpimgfiles(UBound(strtmpimgfiles)) = strfilnam
                                        ReDim Preserve strtmpimgfiles(UBound(strtmpimgfiles) + 1)
                                    End If

                                End If
                            End If
                        Else

                        End If

                    Next
                End If
            End While

            br.Close()

        End If

    End Sub
    ''' <summary>
    ''' Linear search that also checks the trailing empty slot. In VB, "" equals Nothing, so an
    ''' empty name counts as present and is never added.
    ''' </summary>
    Private Function checkimage_exists(ByVal strtmpimgname As String) As Boolean
        Dim blntmpstat As Boolean = False
        Dim inti As Integer
        For inti = 0 To UBound(strtmpimgfiles)
            If strtmpimgname = strtmpimgfiles(inti) Then
                blntmpstat = True
                Exit For
            End If
        Next
        Return blntmpstat
    End Function
    ''' <summary>
    ''' Resolves both paths to absolute form, which collapses "..", then requires the target to
    ''' start with the base plus "\" and be longer than it. With base C:\bk, C:\bk\..\x.png becomes
    ''' C:\x.png and fails. The added "\" stops C:\bk2\a from matching C:\bk. Relative paths resolve
    ''' against the current directory.
    ''' </summary>
    Private Function is_inside_folder(ByVal strbase As String, ByVal strfullpath As String) As Boolean
        Dim strbasefull As String = Path.GetFullPath(strbase & "\")
        Dim strtargetfull As String = Path.GetFullPath(strfullpath)
        Return strtargetfull.StartsWith(strbasefull, StringComparison.OrdinalIgnoreCase) _
            AndAlso strtargetfull.Length > strbasefull.Length
    End Function
    ''' <summary>
    ''' Reverses replace_doublequotes by turning each "" back into a single ".
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strrepstr As String = """"""
        Dim strnewstr As String = """"
        strtmpstring = Replace(strtmpstring, strrepstr, strnewstr)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' The exhibit is "image#audio". With at least one "#", the first two parts are uploaded and
    ''' later parts are ignored. Without "#", the whole value is one file. Parts that are empty or
    ''' "NA" are skipped.
    ''' </summary>
    Private Sub proctoupload_qusaudandexhibit(ByVal strexhibitpath As String, ByVal strfilepath As String, ByVal strexname As String)
        Dim strimageandaudio() As String
        Dim strimgfile As String = ""
        Dim straudiofile As String
        strimageandaudio = Split(strexhibitpath, "#")
        If UBound(strimageandaudio) > 0 Then
            strimgfile = strimageandaudio(0)
            straudiofile = strimageandaudio(1)
            If strimgfile <> "" And strimgfile <> "NA" Then
                upload_exhibit_toftpserver(strimgfile, strfilepath, strexname)
            End If
            If straudiofile <> "" And straudiofile <> "NA" Then
                upload_exhibit_toftpserver(straudiofile, strfilepath, strexname)
            End If
        Else

            If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                upload_exhibit_toftpserver(strexhibitpath, strfilepath, strexname)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Only the part after the first "#" is uploaded. A value without "#" uploads nothing.
    ''' </summary>
    Private Sub proctoupload_explnaudiofille(ByVal straudvid As String, ByVal strfilepath As String, ByVal strexname As String)
        Dim strimageandaudio() As String
        Dim straudiofile As String = ""

        strimageandaudio = Split(straudvid, "#")

        If UBound(strimageandaudio) > 0 Then
            straudiofile = strimageandaudio(1)

            If straudiofile <> "" And straudiofile <> "NA" Then
                upload_exhibit_toftpserver(straudiofile, strfilepath, strexname)
            End If
        Else


        End If

    End Sub
    ''' <summary>
    ''' The question file is uploaded whenever it is non-empty. The explanation is also skipped on
    ''' "NA", and validate_explanation already turns a non-.pdf name into "".
    ''' </summary>
    Private Sub proctoupload_qus_explnpdffile(ByVal strques As String, _
                                              ByVal strexpln As String, _
                                              ByVal strfilepath As String, _
                                              ByVal strexname As String)
        If strques <> "" Then
            upload_exhibit_toftpserver(strques, strfilepath, strexname)
        End If
        If strexpln <> "" And strexpln <> "NA" Then
            upload_exhibit_toftpserver(strexpln, strfilepath, strexname)
        End If
    End Sub
    ''' <summary>
    ''' Uploads one file from under strfilepath to the FTP folder User&lt;id&gt;_&lt;exam&gt;. The
    ''' id is the candidate id in mode 1 and the admin id in mode 2; in any other mode the folder
    ''' name is "". strexmessage holds "" on success and the error text on failure. A NotLoggedIn
    ''' reply opens the login form and retries.
    ''' </summary>
    Private Sub upload_exhibit_toftpserver(ByVal strexhibitpath As String, ByVal strfilepath As String, ByVal strexname As String)

        Dim Dirname As String = ""
        Dim attempts As Integer = 0
        Dim showform As Boolean = False
        strexmessage = ""

        ' Called once before the loop, so retries do not repeat it.
        checkfor_ftploginfile()
        Do

            If showform = True Then

                Dim frmftlogin As New frmftplogin
                frmftlogin.ShowDialog()
                showform = False
                attempts = attempts + 1
            End If
            ' Recomputed on every pass, so a retry uses whatever the login dialog left in the
            ' globals.
            Dim strftplink As String = functoretfinalftppath()
            If gstrmode = "1" Then
                Dirname = "User" & gstrcandid & "_" & strexname
            ElseIf gstrmode = "2" Then
                Dirname = "User" & gstradminid & "_" & strexname
            End If

            Dim strfullfilepath As String
            Dim strfilnam As String


            strfullfilepath = strfilepath & "\" & strexhibitpath
            strfilnam = strexhibitpath
            ' For example, a strexhibitpath of ..\x.png resolves outside strfilepath. Nothing is
            ' sent, and the message is left for the caller.
            If Not is_inside_folder(strfilepath, strfullfilepath) Then
                strexmessage = "File is outside the backup folder: " & strfilnam
                Exit Do
            End If
            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim request As FtpWebRequest = CType(WebRequest.Create(strftplink & "/" & Dirname & "/" & strfilnam), FtpWebRequest)
                request.Credentials = New NetworkCredential(gstrserusername.Normalize(), gstrserpasswd.Normalize())
                request.Method = WebRequestMethods.Ftp.UploadFile
                ' The whole file is read into memory. A missing or unreadable file throws an
                ' IOException, which is not caught here and goes to the caller.
                Dim data As Byte() = File.ReadAllBytes(strfullfilepath)
                Dim writer As Stream = request.GetRequestStream()
                writer.Write(data, 0, data.Length)
                writer.Close()
                writer.Dispose()
                strexmessage = ""

            Catch ex As WebException
                strexmessage = ex.Message
                ' Web errors other than NotLoggedIn keep their message and reach Exit Do below
                ' without a retry.
                If TypeOf ex.Response Is FtpWebResponse AndAlso CType(ex.Response, FtpWebResponse).StatusCode = FtpStatusCode.NotLoggedIn Then

                    ' attempts counts dialogs already shown, so at most three logins are offered.
                    ' The fourth NotLoggedIn reply, or a set cancel flag, ends the loop and resets
                    ' that flag.
                    If attempts < 3 And gblnftplogincancel = False Then
                        showform = True
                        Continue Do
                    Else
                        MsgBox("Login failed or canceled")
                        showform = False
                        gblnftplogincancel = False
                        Exit Do
                    End If
                End If
            End Try
            ' Reached after success or a non-login error, so the loop repeats only through
            ' Continue Do.
            Exit Do
        Loop


    End Sub
End Class

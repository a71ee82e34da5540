Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Win32
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.HtmlConverter
Imports System.Net
Imports System.Text
Partial Public Class clsrestrorebackup

    ''' <summary>
    ''' Sends exam details and backed-up result and status files from the local backup folder to the
    ''' server, and asks the server how many exams and level-one items an account holds. Exam
    ''' details come from the backup's Exam_Details.csv and are posted as form data to
    ''' AuthorCreatedb.php. Counts come from AuthorCreatedb.php and AuthorCreatedbNotes.php, either
    ''' as '#'-separated lists or as plain numbers. Files go by FTP to a folder named
    ''' User&lt;id&gt;_&lt;exam&gt; under the path from functoretfinalftppath, with the id chosen by
    ''' gstrmode. The methods share globals such as gserverurl, gstrcandid, gstradminid, gstrmode
    ''' and strbackupadminid, and they report errors and a missing network with message boxes
    ''' instead of throwing.
    ''' </summary>
    Private Sub procto_update_examdetailsto_server(ByVal strtmpexname As String, ByVal strfilepath As String)
        Dim rdoq As DataRow
        Dim strop As String = "1"
        Dim strexnumber As String = ""
        Dim strdbname As String = ""
        Dim strauthor As String = ""
        ' The exam name is trimmed so it can match the trimmed DB_Name values read from the CSV.
        strtmpexname = Trim(strtmpexname)
        ' Exam_Details.csv must sit directly in strfilepath; if it is missing, strdbname stays
        ' empty and the exam is treated as new below.
        Dim struserexamsfile As String = (strfilepath) + "\Exam_Details.csv"
        If System.IO.File.Exists(struserexamsfile) Then
            Dim tbllocaluser As DataTable = get_datafrom_csv(struserexamsfile)
            For Each rdoq In tbllocaluser.Rows
                ' Null CSV cells become "NA". Each row overwrites all three values, so after the
                ' loop they hold the matching row, or the last row if no row matched.
                strdbname = (IIf(IsDBNull(rdoq("DB_Name")), "NA", rdoq("DB_Name")))
                strdbname = Trim(strdbname)
                strauthor = (IIf(IsDBNull(rdoq("Author")), "NA", rdoq("Author")))
                strexnumber = (IIf(IsDBNull(rdoq("Exam_Number")), "NA", rdoq("Exam_Number")))
                ' On a match the loop exits before procto_increment_progress, so the matching row
                ' does not advance the progress; every row read before it does.
                If (strdbname = strtmpexname) Then
                    'got the author name
                    Exit For
                Else

                End If
                Call procto_increment_progress()
            Next rdoq

        End If
        ' strdbname equals the exam name only when the loop stopped on a match. Otherwise it holds
        ' the last row's name, or is empty, and the exam is sent with the admin as author and "NA"
        ' as its number.
        If (strtmpexname = strdbname) Then
        Else
            'new exam was created  so assign admin name as author
            strauthor = gstradminname
            strexnumber = "NA"
        End If

        Try
            ' This only checks that some network interface is up, not that the server answers; an
            ' unreachable server shows up as an exception caught below.
            Dim blninetstate As Boolean = System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
            If blninetstate = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                ' AuthorCreatedb.php is also the endpoint that check_noofexams calls; the op field
                ' tells the two requests apart, with 1 here and 2 there.
                Dim uri As New Uri(gserverurl + "/AuthorCreatedb.php")
                Dim wreq As HttpWebRequest
                wreq = WebRequest.Create(uri)
                Dim pdata As String = ""
                ' The exam name and author are URL-encoded, while the candidate id and exam number
                ' are sent as they are. The body starts with '&', which puts an empty field before
                ' op.
                pdata = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + WebUtility.UrlEncode(strtmpexname) + "&examnumber=" + strexnumber + "&authname=" + WebUtility.UrlEncode(strauthor)
                Dim pbytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pdata)
                wreq.Method = "POST"
                wreq.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As System.IO.Stream = wreq.GetRequestStream()
                newStream.Write(pbytes, 0, pbytes.Length)
                newStream.Close()

                'Perform the action and get back results 
                Dim objresponse As System.Net.WebResponse = wreq.GetResponse()
                newStream = objresponse.GetResponseStream()

                Dim sr As New StreamReader(newStream)
                Dim strrawresponse As String = sr.ReadToEnd()
                sr.Close()
                newStream.Close()
                objresponse.Close()

                ' Only replies "1" and "2" show a message; "3", "4", "5" and any other reply end
                ' the method without one.
                If (strrawresponse = "1") Then
                    MsgBox("Exam With this name already exists,give different name")
                    Exit Sub
                ElseIf (strrawresponse = "2") Then
                    MsgBox(strtmpexname + " added sucessfully")
                ElseIf (strrawresponse = "3") Then
                    Exit Sub
                ElseIf (strrawresponse = "4") Then
                    Exit Sub
                ElseIf (strrawresponse = "5") Then
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection To use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Asks the server (op 2) for the candidate's exams and returns whether another one may be
    ''' created. When gblndefserv is True the cap is 10; otherwise creation is always allowed. With
    ''' no network it returns False, but a request that throws leaves the count at 0 and so allows
    ''' creation.
    ''' </summary>
    Private Function check_noofexams() As Boolean
        Dim intnoofexams As Integer
        Dim blnAllow As Boolean = False
        Dim intctr As Integer = 0
        Dim strcreate() As String
        Dim strcreatestr As String
        Dim strmodeid() As String

        Dim strop As String = "2"
        Dim strvalus As String = ""
        Try
            Dim xx As Boolean = System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
            If xx = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim resstream As System.IO.Stream = Nothing
                Dim uri As New Uri(gserverurl + "/AuthorCreatedb.php")
                Dim wreq As HttpWebRequest
                wreq = WebRequest.Create(uri)
                Dim pdata As String = ""
                pdata = "&op=" + strop + "&candidateid=" + gstrcandid
                Dim pbytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pdata)
                wreq.Method = "POST"
                wreq.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As System.IO.Stream = wreq.GetRequestStream()
                newStream.Write(pbytes, 0, pbytes.Length)
                newStream.Close()

                'Perform the action and get back results 
                Dim objresponse As System.Net.WebResponse = wreq.GetResponse()
                newStream = objresponse.GetResponseStream()

                Dim strread As New StreamReader(newStream)
                Dim strrawresponse As String = strread.ReadToEnd()
                strvalus = strrawresponse
                ' Replies "1" and "2" are treated like an empty reply, meaning no exams.
                If (strrawresponse = "1") Then
                    strvalus = ""
                ElseIf (strrawresponse = "2") Then
                    strvalus = ""
                End If
                strread.Close()
                newStream.Close()
                objresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try


        If (strvalus <> "") Then
            If (strvalus <> "") Then

                ' Only the text before the first '*' is counted. For its '#'-separated pieces, the
                ' count is UBound, the number of pieces minus one. Example: "a#b#" splits into
                ' three pieces, UBound is 2, and the count is 2. A reply with no '#' counts as 1.
                strcreate = Split(strvalus, "*")
                strcreatestr = strcreate(0)
                strmodeid = Split(strcreatestr, "#")
                If (UBound(strmodeid) > 0) Then
                    For intctr = 0 To UBound(strmodeid) - 1

                        intnoofexams = intnoofexams + 1
                    Next
                ElseIf (UBound(strmodeid) = 0) Then
                    intnoofexams = 1
                End If
            Else

            End If
        Else
            intnoofexams = 0
        End If

        ' Example: with gblndefserv True, 9 existing exams give True and 10 give False.
        If (gblndefserv = True) Then

            If (intnoofexams >= 10) Then
                blnAllow = False
            Else
                blnAllow = True
            End If
        Else
            blnAllow = True
        End If
        Return blnAllow
    End Function

    ''' <summary>
    ''' Returns how many level-one entries (Type L1) the account has on the notes service (op 6).
    ''' The reply is counted as a '#'-separated list, the same way as in check_noofexams. The admin
    ''' id sent is gstrcandid in mode 1 and gstradminid in mode 2. Without a network, Exit Function
    ''' returns the Integer default of 0.
    ''' </summary>
    Private Function functoret_level1cnt() As Integer
        Dim coutr As Integer

        Dim strid() As String
        Dim strop As String = "6"
        Dim strlevel As String = "L1"
        Dim strres As String = ""

        Try
            Dim xx As Boolean = System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
            If xx = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim resstream As System.IO.Stream = Nothing
                Dim uri As New Uri(gserverurl + "/AuthorCreatedbNotes.php")
                Dim wreq As HttpWebRequest
                wreq = WebRequest.Create(uri)
                Dim pdata As String = ""

                ' For a gstrmode other than "1" or "2", pdata stays empty and the POST carries no
                ' fields.
                If (gstrmode = "1") Then
                    pdata = "&op=" + strop + "&adminid=" + gstrcandid + "&Type=" + strlevel
                ElseIf (gstrmode = "2") Then
                    pdata = "&op=" + strop + "&adminid=" + gstradminid + "&Type=" + strlevel
                End If


                Dim pbytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pdata)
                wreq.Method = "POST"
                wreq.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As System.IO.Stream = wreq.GetRequestStream()
                newStream.Write(pbytes, 0, pbytes.Length)
                newStream.Close()

                'Perform the action and get back results 
                Dim objresponse As System.Net.WebResponse = wreq.GetResponse()
                newStream = objresponse.GetResponseStream()

                Dim strread As New StreamReader(newStream)
                Dim strrawresponse As String = strread.ReadToEnd()
                strread.Close()
                newStream.Close()
                objresponse.Close()
                ' A literal "0" reply returns zero at once. After an exception strres stays empty,
                ' so the count below also comes out as 0.
                If (strrawresponse = "0") Then coutr = 0 : Return coutr
                strres = strrawresponse

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        If (strres <> "") Then
            strid = Split(strres, "#")
            ' Example: "5#8#" gives UBound 2 and a count of 2; "5" gives UBound 0 and a count of
            ' 1.
            If (UBound(strid) > 0) Then
                For i As Integer = 0 To UBound(strid) - 1
                    coutr = coutr + 1
                Next
            ElseIf (UBound(strid) = 0) Then
                coutr = 1
            End If
            Return coutr
        Else
            coutr = 0
            Return coutr
        End If

    End Function

    ''' <summary>
    ''' Returns the number of notes under the level-one id strid (op 26), reading the reply as a
    ''' plain integer. Both branches assign CInt of the reply. A non-numeric reply makes CInt throw,
    ''' the message is shown, and the function returns its default of 0. It also returns 0 when
    ''' there is no network.
    ''' </summary>
    Private Function functoretnotescnt(ByVal strid As String) As Integer
        Dim strop As String = "26"
        Dim cnt As Integer = 0
        Try
            Dim xx As Boolean = System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
            If xx = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim resstream As System.IO.Stream = Nothing
                Dim uri As New Uri(gserverurl + "/AuthorCreatedbNotes.php")
                Dim wreq As HttpWebRequest
                wreq = WebRequest.Create(uri)
                Dim pdata As String = ""

                If (gstrmode = "1") Then
                    pdata = "&op=" + strop + "&adminid=" + gstrcandid + "&L1Id=" + strid
                ElseIf (gstrmode = "2") Then
                    pdata = "&op=" + strop + "&adminid=" + gstradminid + "&L1Id=" + strid
                End If

                Dim pbytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pdata)
                wreq.Method = "POST"
                wreq.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As System.IO.Stream = wreq.GetRequestStream()
                newStream.Write(pbytes, 0, pbytes.Length)
                newStream.Close()

                'Perform the action and get back results 
                Dim objresponse As System.Net.WebResponse = wreq.GetResponse()
                newStream = objresponse.GetResponseStream()

                Dim strread As New StreamReader(newStream)
                Dim strrawresponse As String = strread.ReadToEnd()
                cnt = CInt(strrawresponse)
                If (strrawresponse = "0") Then
                    functoretnotescnt = cnt

                Else
                    functoretnotescnt = cnt
                End If
                strread.Close()
                newStream.Close()
                objresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Uploads one results file from the local backup folder
    ''' User&lt;strbackupadminid&gt;_Backup\User&lt;strbackupadminid&gt;_&lt;exam&gt;\results to
    ''' &lt;ftp path&gt;/User&lt;id&gt;_&lt;exam&gt;/results/ on the server. The local folder always
    ''' uses strbackupadminid, but the remote folder uses the id chosen by gstrmode. If the local
    ''' file does not exist, nothing happens.
    ''' </summary>
    Private Sub procto_upload_resultsfile_toserver(ByVal strexname As String, ByVal strresfname As String)
        Dim fpath As String = (App_path()) & "\" & ("User") & (strbackupadminid) & "_Backup" & "\" & ("User") & (strbackupadminid) & "_" & (strexname) & "\results\" & strresfname
        If System.IO.File.Exists(fpath) Then
            Dim ftpsites As String = functoretfinalftppath()
            Dim strfilename As String = ""
            ' For a gstrmode other than "1" or "2", strfilename stays empty and the remote path
            ' starts with "/_<exam>".
            If (gstrmode = "1") Then
                strfilename = "User" + gstrcandid + "_" + strexname
            ElseIf (gstrmode = "2") Then
                strfilename = "User" + gstradminid + "_" + strexname
            End If
            Dim strlocalpath As String = fpath

            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                ' The whole file is read into memory and written in one piece with the FTP upload
                ' method, logging in with the gstrserusername and gstrserpasswd globals.
                Dim request As System.Net.FtpWebRequest = CType(FtpWebRequest.Create((ftpsites) + "/" + (strfilename) + "/results/" + (strresfname)), System.Net.FtpWebRequest)
                request.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
                request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                Dim bFile() As Byte = System.IO.File.ReadAllBytes(strlocalpath)


                Dim requestStream As IO.Stream = request.GetRequestStream()
                requestStream.Write(bFile, 0, bFile.Length)
                requestStream.Close()
                requestStream.Dispose()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Walks every file in the backup's status folder and uploads each one through
    ''' procto_upload_userstatusfile, advancing progress once per file. If the folder is missing,
    ''' nothing is uploaded.
    ''' </summary>
    Private Sub procto_update_userexamstatus(ByVal strexname As String)
        Dim strstatuspath As String = (App_path()) & "\" & ("User") & (strbackupadminid) & "_Backup" & "\" & ("User") & (strbackupadminid) & "_" & (strexname) & "\status"
        Dim strextension As String = ""
        Dim stroriginalfilename As String = ""
        If System.IO.Directory.Exists(strstatuspath) Then
            Dim sfileentries As String() = IO.Directory.GetFiles(strstatuspath)
            For Each sfilename As String In sfileentries
                strextension = IO.Path.GetExtension(sfilename)
                stroriginalfilename = IO.Path.GetFileName(sfilename)
                ' Only the bare file name is passed; procto_upload_userstatusfile rebuilds the
                ' full local path from strexname and strbackupadminid.
                procto_upload_userstatusfile(stroriginalfilename, strexname)
                Call procto_increment_progress()
            Next
        Else

        End If
    End Sub
    ''' <summary>
    ''' Works like procto_upload_resultsfile_toserver but uses the status subfolder on both sides. A
    ''' failed upload shows its message and returns, so the caller's loop goes on with the next
    ''' file.
    ''' </summary>
    Private Sub procto_upload_userstatusfile(ByVal strresfname As String, ByVal strexname As String)
        Dim fpath As String = (App_path()) & "\" & ("User") & (strbackupadminid) & "_Backup" & "\" & ("User") & (strbackupadminid) & "_" & (strexname) & "\status\" & strresfname
        If System.IO.File.Exists(fpath) Then
            Dim ftpsites As String = functoretfinalftppath()
            Dim strfilename As String = ""
            If (gstrmode = "1") Then
                strfilename = "User" + gstrcandid + "_" + strexname
            ElseIf (gstrmode = "2") Then
                strfilename = "User" + gstradminid + "_" + strexname
            End If
            Dim strlocalpath As String = fpath

            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim request As System.Net.FtpWebRequest = CType(FtpWebRequest.Create((ftpsites) + "/" + (strfilename) + "/status/" + (strresfname)), System.Net.FtpWebRequest)
                request.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
                request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                Dim bFile() As Byte = System.IO.File.ReadAllBytes(strlocalpath)


                Dim requestStream As IO.Stream = request.GetRequestStream()
                requestStream.Write(bFile, 0, bFile.Length)
                requestStream.Close()
                requestStream.Dispose()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    Private Sub procto_upload_uservideo(ByVal strexname As String)


    End Sub
End Class

Imports System.Text
Imports System.Net
Imports System.IO
Imports System.Management
Imports WMPLib
Imports System.Data.OleDb
Imports System.IO.Directory
Imports System.Net.NetworkInformation
Imports System.IO.Compression

Partial Public Class clsrestrorebackup

    ''' <summary>
    ''' Builds the restore folder App_path\User&lt;strbackupadminid&gt;_Backup\&lt;dest&gt; and
    ''' passes its author_details.csv to the upload routine. When that CSV is absent nothing is sent
    ''' and no progress is reported.
    ''' </summary>
    Private Sub procto_readauthdetails(ByVal dest As String)


        Dim strauthfilepath As String
        strauthfilepath = Modcon.App_path() & "\" & "User" & strbackupadminid & "_Backup" & "\" & dest
        Dim strauthorsfile As String = ""
        strauthorsfile = strauthfilepath & "\author_details.csv"
        If File.Exists(strauthorsfile) Then
            procto_add_authdetailstoserver(strauthorsfile, strauthfilepath)

        Else

        End If



    End Sub

    ''' <summary>
    ''' Posts each CSV row as an author or supervisor, and links authors to their exams through
    ''' author_details1.csv in the same folder. Null cells are replaced before use: RecNumber
    ''' becomes 0, names and email empty, password and type "NA", Active and Examiner "0".
    ''' </summary>
    Private Sub procto_add_authdetailstoserver(ByVal destfilepath As String, ByVal strfilepath As String)
        Dim strfirstname, strlastname, strauthemailid, strpassword As String
        Dim strexaminer, stractive As String

        Dim strtmpfilepath As String = strfilepath & "\" & "author_details1.csv"
        ' read the contents of csv file
        Dim dt As DataTable = get_datafrom_csv(destfilepath)

        Dim strnofuserrec, strtype As String
        Dim intnofuserrec As Integer = 0
        ' The counters start from these returned values, so the cap of 5 below covers the starting
        ' count plus rows added in this loop. For example, a starting author count of 3 lets only
        ' two more author rows through.
        Dim intauth As Integer = functoret_noofauthors()
        Dim intsup As Integer = functoret_numofsupervisors()

        For Each row As DataRow In dt.Rows
            ' IIf evaluates both branches, so row.Item is read even for null cells. CInt runs on
            ' every row, so a non-numeric RecNumber raises out of this loop.
            strnofuserrec = IIf(IsDBNull(row.Item("RecNumber")) = True, "0", row.Item("RecNumber"))
            intnofuserrec = CInt(strnofuserrec)
            strfirstname = IIf(IsDBNull(row.Item("FName")) = True, "", row.Item("FName"))
            strlastname = IIf(IsDBNull(row.Item("LName")) = True, "", row.Item("LName"))
            strauthemailid = IIf(IsDBNull(row.Item("Email")) = True, "", row.Item("Email"))
            strpassword = IIf(IsDBNull(row.Item("Pwd")) = True, "NA", row.Item("Pwd"))
            strtype = IIf(IsDBNull(row.Item("Type")) = True, "NA", row.Item("Type"))
            stractive = IIf(IsDBNull(row.Item("Active")) = True, "0", row.Item("Active"))
            strexaminer = IIf(IsDBNull(row.Item("Examiner")) = True, "0", row.Item("Examiner"))
            ' With gblndefserv set, authors and supervisors are each capped at 5, and only rows
            ' actually saved raise the counters; otherwise every "auth" and "sup" row is saved.
            ' Rows of any other Type are skipped in both branches but still advance the progress.
            If gblndefserv = True Then
                If strtype = "auth" Then
                    If intauth < 5 Then
                        save_authordetailsto_server(strfirstname, strlastname, strauthemailid, strpassword, strtype, stractive, strexaminer)
                        ' The exam-link file is optional. It is reread in full for every author
                        ' saved and filtered there by this row's RecNumber.
                        If File.Exists(strtmpfilepath) Then
                            procto_add_authorexamdetailstoserver(strtmpfilepath, strauthemailid, intnofuserrec)
                        End If
                        intauth += 1
                    End If
                ElseIf strtype = "sup" Then
                    If intsup < 5 Then
                        save_supervisordetailsto_server(strfirstname, strlastname, strauthemailid, strpassword, strtype, stractive, strexaminer)
                        intsup += 1
                    End If
                End If

            Else
                If strtype = "auth" Then


                    save_authordetailsto_server(strfirstname, strlastname, strauthemailid, strpassword, strtype, stractive, strexaminer)
                    If File.Exists(strtmpfilepath) Then
                        procto_add_authorexamdetailstoserver(strtmpfilepath, strauthemailid, intnofuserrec)
                    End If


                ElseIf strtype = "sup" Then

                    save_supervisordetailsto_server(strfirstname, strlastname, strauthemailid, strpassword, strtype, stractive, strexaminer)

                End If
            End If


            ' Progress advances once per CSV row, whether or not the row was saved.
            procto_increment_progress()
        Next
    End Sub

    ''' <summary>
    ''' Scans the exam-link CSV for rows whose AuthorID equals the author's RecNumber from
    ''' author_details.csv. For each match it asks the server for the id assigned to the author's
    ''' email and posts the exam under that id; the lookup is repeated per matching row.
    ''' </summary>
    Private Sub procto_add_authorexamdetailstoserver(ByVal destfilepath As String, ByVal strauthemailid As String, ByVal intauthid As Integer)

        Dim dt As DataTable = get_datafrom_csv(destfilepath)
        Dim strexamname As String
        Dim intauthorid As Integer
        Dim stradminid As String
        Dim strauthid As Integer

        Dim strauthorid As String
        For Each row As DataRow In dt.Rows
            intauthorid = IIf(IsDBNull(row.Item("AuthorID")) = True, "", row.Item("AuthorID"))
            stradminid = IIf(IsDBNull(row.Item("AdminID")) = True, "", row.Item("AdminID"))
            strexamname = IIf(IsDBNull(row.Item("ExamName")) = True, "", row.Item("ExamName"))

            ' This comparison ties the two CSVs together. RecNumber only has meaning inside the
            ' backup, so the server id has to come from the email lookup.
            If intauthid = intauthorid Then

                'now we have to get the authorid for this author supplied email address

                strauthorid = fetch_authid_from_server(strauthemailid)

                ' fetch_authid_from_server returns Nothing when the network is down or its request
                ' throws, and then no exam link is posted. Any other returned text is passed to
                ' CInt.
                If strauthorid IsNot Nothing Then
                    strauthid = CInt(strauthorid)

                    save_author_examdetails_toserver(stradminid, strauthid, strexamname)
                End If

            End If
            ' Runs for every row of the exam-link file on each call, so with several authors the
            ' same rows add to the progress once per author.
            procto_increment_progress()

        Next

    End Sub

    ''' <summary>
    ''' Posts op 3 to AuthorOperations.php to attach an exam name to a server author id. The
    ''' tmpadminid argument is accepted but is not part of the posted form.
    ''' </summary>
    Private Sub save_author_examdetails_toserver(ByVal tmpadminid As String, ByVal intauthid As Integer, ByVal strexamname As String)

        Dim strop As String
        strop = "3"
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim requestDB As HttpWebRequest = Nothing
                Dim uridb As Uri
                uridb = New Uri(gserverurl & "/AuthorOperations.php")
                requestDB = WebRequest.Create(uridb)
                Dim requestDB_parameters As String = ""

                ' The form string starts with "&", giving an empty first pair before op. Only the
                ' exam name is escaped; the op and ids go in as plain text.
                requestDB_parameters = "&op=" & strop & "&candidateid=" & Modcon.gstrcandid & "&authid=" & intauthid & "&examname=" & Uri.EscapeDataString(strexamname)

                ' Encode the parameters as form data:
                Dim formDataDB() As Byte
                formDataDB = System.Text.UTF8Encoding.UTF8.GetBytes(requestDB_parameters)
                requestDB.Method = "POST"
                requestDB.ContentType = "application/x-www-form-urlencoded"

                ' Add the encoded form data To the request.
                Dim requestDB_Stream As Stream = requestDB.GetRequestStream()
                requestDB_Stream.Write(formDataDB, 0, formDataDB.Length)
                requestDB_Stream.Close()


                'Get response from request
                Dim response_DB As WebResponse = requestDB.GetResponse()
                requestDB_Stream = response_DB.GetResponseStream()
                Dim readerDB As New StreamReader(requestDB_Stream)
                Dim DataString As String = readerDB.ReadToEnd()
                ' Every reply code has an empty branch, so the answer is read to the end but
                ' changes nothing afterwards.
                Select Case DataString
                    Case "1"
                    Case "2"
                    Case "3"
                End Select

                readerDB.Close()
                requestDB_Stream.Close()
                response_DB.Close()

            Else
                ' Without a network the user is told and the method returns. This exam link is not
                ' sent, and the caller moves on to its next row.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            ' Any failure is shown and swallowed; the caller is not told and keeps looping.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Uploads each .txt file from the backup's subtests folder for the given exam. intsubtestcnt
    ''' is a shared field, seeded with the existing count and raised by
    ''' procto_upload_subteststoserver after each upload. Under gblndefserv the loop therefore stops
    ''' at 10 in total; for example, a starting count of 8 lets two files through.
    ''' </summary>
    Private Sub procto_upload_subtests(ByVal strexname As String, ByVal strfilepath As String)

        Dim strexampath As String
        strexampath = strfilepath & "\" & "subtests"
        Dim strsubtestfile As String = ""
        Dim strextension As String = ""
        Dim strfilename As String = ""
        intsubtestcnt = 0
        intsubtestcnt = functoret_subtestcount(strexname)
        If System.IO.Directory.Exists(strexampath) Then

            For Each foundFile As String In System.IO.Directory.GetFiles(strexampath)
                strextension = System.IO.Path.GetExtension(foundFile)
                strfilename = System.IO.Path.GetFileName(foundFile)
                ' Files with other extensions are not uploaded but still advance the progress.
                ' After Exit For, the remaining files report no progress.
                If strextension = ".txt" Then
                    If gblndefserv = True Then
                        If intsubtestcnt >= 10 Then
                            Exit For
                        Else
                            procto_upload_subteststoserver(strexname, strfilename, foundFile)

                        End If
                    Else

                        procto_upload_subteststoserver(strexname, strfilename, foundFile)
                    End If
                End If
                procto_increment_progress()
            Next foundFile


        Else

        End If
    End Sub

    ''' <summary>
    ''' Uploads one subtest file to &lt;ftp root&gt;/&lt;folder&gt;/subtests/&lt;name&gt;. The
    ''' folder is User&lt;gstrcandid&gt;_&lt;exam&gt; in mode "1" and
    ''' User&lt;gstradminid&gt;_&lt;exam&gt; in mode "2"; any other mode leaves the folder name
    ''' empty.
    ''' </summary>
    Private Sub procto_upload_subteststoserver(ByVal strexname As String, ByVal strfilename As String, ByVal strfilepath As String)
        Dim strexamfoldername As String = ""
        If gstrmode = "1" Then
            strexamfoldername = "User" & gstrcandid & "_" & strexname
        ElseIf gstrmode = "2" Then
            strexamfoldername = "User" & gstradminid & "_" & strexname
        End If
        Dim finalFtpPath As String = functoretfinalftppath()


        Try
            ' Both branches upload and raise the shared count. The existence check is also where a
            ' rejected login brings up the FTP login form.
            If CheckIfFtpFileExists(finalFtpPath & "/" & strexamfoldername & "/subtests/" & strfilename) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim deleteRequest As FtpWebRequest = CType(WebRequest.Create(finalFtpPath & "/" & strexamfoldername & "/subtests/" & strfilename), FtpWebRequest)
                deleteRequest.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                deleteRequest.Method = WebRequestMethods.Ftp.DeleteFile
                procto_upload_filetoserver(strfilename, strexamfoldername, strfilepath)
                ' The count rises even when the upload fails, because procto_upload_filetoserver
                ' handles its own errors and returns normally.
                intsubtestcnt = intsubtestcnt + 1

            Else
                procto_upload_filetoserver(strfilename, strexamfoldername, strfilepath)
                intsubtestcnt = intsubtestcnt + 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Asks the server for the file's size. A reply means the file exists and gives True; "file
    ''' unavailable", or a WebException with no response, gives False. On "not logged in" the loop
    ''' shows frmftplogin and retries, rereading gstrserusername and gstrserpasswd on each pass. Any
    ''' other FTP status leaves the loop, and exceptions other than WebException reach the caller.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean

        Dim intloginattempts As Integer = 0
        Dim blnshowloginform As Boolean = False
        'check if the ftplogin file exists
        checkfor_ftploginfile()
        Do
            'show the login form
            If blnshowloginform = True Then
                Dim loginform As New frmftplogin
                loginform.ShowDialog()
                blnshowloginform = False
                'increment the login attempts
                intloginattempts = intloginattempts + 1

            End If

            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
            Dim request As FtpWebRequest = CType(WebRequest.Create(fileUri), FtpWebRequest)
            request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            request.Method = WebRequestMethods.Ftp.GetFileSize
            Try
                Dim response As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)
                response.Close()
                Return True
            Catch webEx As WebException
                Dim response As FtpWebResponse = CType(webEx.Response, FtpWebResponse)
                If response Is Nothing Then
                    Return False
                End If
                If response.StatusCode = System.Net.FtpStatusCode.ActionNotTakenFileUnavailable Then
                    Return False
                ElseIf response.StatusCode = System.Net.FtpStatusCode.NotLoggedIn Then
                    ' The first request uses the stored credentials and up to three prompts
                    ' follow, so at most four requests are made. The counter reaches 3 after the
                    ' third prompt, and the next "not logged in" returns False. A cancel
                    ' (gblnftplogincancel) ends the retries early, and the flag is then cleared so
                    ' the next check starts fresh.
                    If intloginattempts < 3 And gblnftplogincancel = False Then
                        blnshowloginform = True
                    Else
                        blnshowloginform = False
                        gblnftplogincancel = False
                        Return False

                    End If
                Else
                End If

            End Try

            ' Leaving the loop without reaching a Return makes the function give its default,
            ' False.
            If blnshowloginform = False Then
                Exit Do
            Else

            End If
        Loop
    End Function

    ''' <summary>
    ''' Sends the whole local file in one write as an FTP upload to &lt;ftp
    ''' root&gt;/&lt;strexamname&gt;/subtests/&lt;sourcefile&gt;. strexamname receives the folder
    ''' name built by the caller, not a bare exam name.
    ''' </summary>
    Private Sub procto_upload_filetoserver(ByVal sourcefile As String, ByVal strexamname As String, ByVal strfilepath As String)

        Dim finalFtpPath As String = functoretfinalftppath()

        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
            Dim requestest As FtpWebRequest = CType(WebRequest.Create(finalFtpPath & "/" & strexamname & "/subtests/" & sourcefile), FtpWebRequest)
            requestest.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            requestest.Method = WebRequestMethods.Ftp.UploadFile
            Dim source As Byte() = File.ReadAllBytes(strfilepath)
            Dim reqestStream = requestest.GetRequestStream
            reqestStream.Write(source, 0, source.Length)
            reqestStream.Close()
            reqestStream.Dispose()
        Catch ex As Exception
            ' Errors are shown and swallowed, so callers cannot tell a failed upload from a
            ' successful one.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads AdminConfig.xml from the backup folder and posts its exam settings to
    ''' AuthorCandOperations.php as op 18. When the file is missing the table stays empty and
    ''' nothing is sent. Each row overwrites the same variables, so with several rows only the last
    ''' row's values are posted.
    ''' </summary>
    Private Sub procto_update_adminconftable(ByVal dest As String, ByVal strexamname As String)

        Dim blnlearnmode, blnexammode, blnprevious, blnresults, blnbookmark, blnpause, bludefuser As Boolean
        Dim blnallowuserview, blnenablemintime, blngeolocation, blnactivateotp As Boolean
        Dim strexamstatus As String = ""
        Dim blnimagecasting, blnvideocasting, blnreview As Boolean
        Dim intnofques, intpasspercentage, intmaxscore, intmaxtime, intbeginscore As Integer
        Dim intintscore, intexpscore, intminpertime As Integer
        Dim intexams As Integer
        Dim blnenablesubjects, blnofflineenquiry As Boolean

        Dim authorsds As DataSet = New DataSet
        Dim authorsdt As DataTable = New DataTable
        Dim src As String = App_path() & "\" & "User" & strbackupadminid & "_Backup" & "\" & dest & "\AdminConfig.xml"
        If File.Exists(src) Then
            authorsds.ReadXml(src)
            authorsdt = authorsds.Tables(0)
        End If
        If authorsdt.Rows.Count > 0 Then
            For Each Item As DataRow In authorsdt.Rows
                ' These conversions run outside the Try below, so each listed column must exist
                ' and be non-null; a missing column or a DBNull raises to the caller.
                intexams = Item("Exams")
                intnofques = Item("NofQues")
                intpasspercentage = Item("PassPercentage")
                intmaxscore = Item("MaxScore")
                intmaxtime = Item("MaxTime")
                intbeginscore = Item("BeginScore")
                intintscore = Item("IntScore")
                intexpscore = Item("ExpScore")
                blnlearnmode = Item("LearnMode")
                blnexammode = Item("ExamMode")
                blnprevious = Item("Previous")
                blnreview = Item("Review")
                blnbookmark = Item("BookmarkDef")
                blnpause = Item("Pausetimerdef")
                bludefuser = Item("default_user")
                ' Candidate view is always sent as False, whatever the backup holds.
                blnallowuserview = False
                intminpertime = Item("MinTime")
                blngeolocation = Item("geolocation")
                blnactivateotp = Item("otp")
                blnimagecasting = Item("imagecasting")
                blnvideocasting = Item("videocasting")
                strexamstatus = Item("ExamStatus")
                ' CatEnabled and AddQType may be absent from the file; absent or null values are
                ' sent as False.
                If authorsdt.Columns.Contains("CatEnabled") Then
                    blnenablesubjects = IIf(IsDBNull(Item("CatEnabled")) = True, False, Item("CatEnabled"))

                Else
                    blnenablesubjects = False
                End If
                If authorsdt.Columns.Contains("AddQType") Then
                    blnofflineenquiry = IIf(IsDBNull(Item("AddQType")) = True, False, Item("AddQType"))
                Else
                    blnofflineenquiry = False

                End If
            Next
            ' In mode "1" the global gstradminid is overwritten with "0", and it stays that way
            ' for any later calls.
            If gstrmode = "1" Then
                gstradminid = "0"
            End If
            Dim strchoice As String
            strchoice = "18"
            Try

                If NetworkInterface.GetIsNetworkAvailable() Then
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                    Dim requestDB As HttpWebRequest = Nothing
                    Dim uridb As Uri
                    uridb = New Uri(gserverurl & "/AuthorCandOperations.php")
                    requestDB = WebRequest.Create(uridb)
                    Dim requestDB_parameters As String = ""

                    ' Booleans are concatenated in their text form ("True" or "False"); only the
                    ' exam name is escaped.
                    requestDB_parameters = "&op=" & strchoice & "&candidateid=" & gstrcandid & "&examname=" & Uri.EscapeDataString(strexamname) & "&NofQues=" & intnofques & "&Passpercentage=" & intpasspercentage & "&MaxScore=" & intmaxscore & "&MaxTime=" & intmaxtime & "&BeginScore=" & intbeginscore & "&IntScore=" & intintscore & "&ExpScore=" & intexpscore & "&Exams=" & intexams & "&LearnMode=" & blnlearnmode & "&ExamMode=" & blnexammode & "&Previous=" & blnprevious & "&Review=" & blnreview & "&BookmarkDef=" & blnbookmark & "&Pausetimerdef=" & blnpause & "&default_user=" & bludefuser & "&as=" & gstrmode & "&adminid=" & gstradminid & "&candview=" & blnallowuserview & "&MinTime=" & intminpertime & "&videocasting=" & blnvideocasting & "&imagecasting=" & blnimagecasting & "&geolocation=" & blngeolocation & "&otp=" & blnactivateotp & "&examstatus=" & strexamstatus & "&catenabled=" & blnenablesubjects & "&addqtype=" & blnofflineenquiry

                    ' Encode the parameters as form data:
                    Dim formDataDB() As Byte
                    formDataDB = System.Text.UTF8Encoding.UTF8.GetBytes(requestDB_parameters)
                    requestDB.Method = "POST"
                    requestDB.ContentType = "application/x-www-form-urlencoded"

                    ' Add the encoded form data To the request.
                    Dim requestDB_Stream As Stream = requestDB.GetRequestStream()
                    requestDB_Stream.Write(formDataDB, 0, formDataDB.Length)
                    requestDB_Stream.Close()

                    'Get response from request
                    Dim response_DB As WebResponse = requestDB.GetResponse()
                    requestDB_Stream = response_DB.GetResponseStream()
                    Dim readerDB As New StreamReader(requestDB_Stream)
                    Dim DataString As String = readerDB.ReadToEnd()
                    Select Case DataString
                        Case "0"
                        Case "1"
                    End Select

                    readerDB.Close()
                    requestDB_Stream.Close()
                    response_DB.Close()

                Else
                    MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                    Exit Sub

                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Posts a supervisor to AuthorOperations.php with the same op 14 as the author save; the type
    ''' field tells the two apart. Unlike the author save, candidateid comes from stradminid rather
    ''' than gstrcandid. Reply codes have empty branches, and errors are shown and swallowed.
    ''' </summary>
    Private Sub save_supervisordetailsto_server(ByVal strfname As String, ByVal strlname As String, _
                                              ByVal stremailid As String, ByVal strpwd As String, _
                                              ByVal strtype As String, ByVal stractive As String, _
                                              ByVal strexaminer As String)

        Dim strop As String
        strop = "14"
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim requestDB As HttpWebRequest = Nothing
                Dim uridb As Uri
                uridb = New Uri(gserverurl & "/AuthorOperations.php")
                requestDB = WebRequest.Create(uridb)
                Dim requestDB_parameters As String = ""

                requestDB_parameters = "&op=" & strop & "&candidateid=" & stradminid & "&authfirstname=" & Uri.EscapeDataString(strfname) & "&authlastname=" & Uri.EscapeDataString(strlname) & "&authemailid=" & Uri.EscapeDataString(stremailid) & "&authpasswd=" & Uri.EscapeDataString(strpwd) & "&dlink=" & gserverurl & "&type=" & strtype & "&active=" & stractive & "&examiner=" & strexaminer

                ' Encode the parameters as form data:
                Dim formDataDB() As Byte
                formDataDB = System.Text.UTF8Encoding.UTF8.GetBytes(requestDB_parameters)
                requestDB.Method = "POST"
                requestDB.ContentType = "application/x-www-form-urlencoded"

                ' Add the encoded form data To the request.
                Dim requestDB_Stream As Stream = requestDB.GetRequestStream()
                requestDB_Stream.Write(formDataDB, 0, formDataDB.Length)
                requestDB_Stream.Close()


                'Get response from request
                Dim response_DB As WebResponse = requestDB.GetResponse()
                requestDB_Stream = response_DB.GetResponseStream()
                Dim readerDB As New StreamReader(requestDB_Stream)
                Dim DataString As String = readerDB.ReadToEnd()
                Select Case DataString
                    Case "1"
                    Case "2"
                    Case "3"
                    Case "4"
                    Case "5"
                End Select

                readerDB.Close()
                requestDB_Stream.Close()
                response_DB.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Posts op 6 with the email to AuthorCreatedb.php and returns the raw reply text as the author
    ''' id. If the network is unavailable or the request throws, strauthid is never assigned, so
    ''' Nothing is returned; the caller checks for that before converting.
    ''' </summary>
    Private Function fetch_authid_from_server(ByVal strauthemaild As String) As String
        Dim strauthid As String
        Dim strop As String = "6"

        Try

            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim requestDB As HttpWebRequest = Nothing
                Dim uridb As Uri
                uridb = New Uri(gserverurl & "/AuthorCreatedb.php")
                requestDB = WebRequest.Create(uridb)
                Dim requestDB_parameters As String = ""

                requestDB_parameters = "&op=" & strop & "&uemail=" & Uri.EscapeDataString(strauthemaild)

                ' Encode the parameters as form data:
                Dim formDataDB() As Byte
                formDataDB = System.Text.UTF8Encoding.UTF8.GetBytes(requestDB_parameters)
                requestDB.Method = "POST"
                requestDB.ContentType = "application/x-www-form-urlencoded"

                ' Add the encoded form data To the request.
                Dim requestDB_Stream As Stream = requestDB.GetRequestStream()
                requestDB_Stream.Write(formDataDB, 0, formDataDB.Length)
                requestDB_Stream.Close()

                'Get response from request
                Dim response_DB As WebResponse = requestDB.GetResponse()
                requestDB_Stream = response_DB.GetResponseStream()
                Dim readerDB As New StreamReader(requestDB_Stream)
                Dim DataString As String = readerDB.ReadToEnd()
                strauthid = DataString

                readerDB.Close()
                requestDB_Stream.Close()
                response_DB.Close()

            Else
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return strauthid
    End Function

End Class

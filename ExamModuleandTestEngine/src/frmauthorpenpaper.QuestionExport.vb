Imports System.Net
Imports System.Net.NetworkInformation
Imports System.IO
Imports System.Text
Imports System.Xml
Imports Microsoft.VisualBasic
Partial Public Class frmauthorpenpaper
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks the server whether the current candidate has authors, using op code 2. A reply of "1"
    ''' gives False. A reply of "2" triggers the author download and count, and the result is True
    ''' only when at least one listed author is assigned to the current exam. Any other reply, no
    ''' network, or an exception returns False.
    ''' </summary>
    Private Function check_author_exists() As Boolean
        ' The result starts as False, so the early exits, the Catch path and any unrecognised
        ' reply all return False without setting it again.
        check_author_exists = False
        Dim strop As String = "2"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                ' ServicePointManager settings apply to the whole process. Every request method in
                ' this file sets the same protocol set before its own request, so none of them
                ' depends on another having run first.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim request As System.Net.HttpWebRequest
                Dim uri As Uri
                Dim stream As System.IO.Stream = Nothing
                uri = New Uri(gserverurl + "/AuthorOperations.php")
                request = WebRequest.Create(uri)
                Dim Param As String = ""
                ' The body is plain form text built by concatenation, with the operation code and
                ' the global candidate id inserted as they are.
                Param = "&op=" + strop + "&candidateid=" + gstrcandid
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(Param)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                stream = request.GetRequestStream()
                stream.Write(byteArray, 0, byteArray.Length)
                stream.Close()
                ' GetResponse throws a WebException for an HTTP error status, so a server-side
                ' failure ends up in the Catch below as a message box.
                Dim response As System.Net.WebResponse = request.GetResponse()
                stream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(stream)

                Dim strtmp As String
                strtmp = reader.ReadToEnd()
                ' Only the exact strings "1" and "2" are recognised. Any whitespace or extra text
                ' in the reply matches neither branch and leaves the result False.
                If strtmp = "1" Then
                    check_author_exists = False
                ElseIf strtmp = "2" Then
                    ' The call must come before intauthcnt is read, because it resets that shared
                    ' counter to 0 and then counts the assigned authors.
                    proctoread_authordetfrom_xmlfile()
                    If intauthcnt > 0 Then
                        check_author_exists = True
                    Else
                        check_author_exists = False
                    End If
                End If

                reader.Close()
                stream.Close()
                response.Close()
            Else
                ' Exit Function returns the False already set at the start.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            ' Exceptions from the nested download and XML parsing also land here, because those
            ' methods do not catch parse errors themselves.
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Downloads the candidate's AuthorDetails.xml from the server folder "User" plus the candidate
    ''' id, saving it beside the application. It then asks the server, one author at a time, whether
    ''' each author is assigned to the exam named by gfoldername. The number of assigned authors is
    ''' left in intauthcnt.
    ''' </summary>
    Private Sub proctoread_authordetfrom_xmlfile()
        Dim strfiles As String = ""
        Dim stroldtpath As String = ""
        Dim intauthid As Integer
        Dim strauthname As String
        Dim strtmpauthor As String
        Dim strtmplname As String
        Dim intcnt As Integer = 0
        Dim struserfolder As String
        ' The counter is reset first, so it stays 0 when there is no network or the download
        ' fails. A caller then sees no authors rather than a count from an earlier call.
        intauthcnt = 0
        struserfolder = "User" + gstrcandid
        strfiles = gserverurl + "/" + struserfolder + "/AuthorDetails.xml"
        stroldtpath = App_path() & "\AuthorDetails.xml"
        ' The old local copy must be removed because GetFile1 opens with FileMode.OpenOrCreate,
        ' which does not truncate. A shorter new download would otherwise keep the old file's
        ' trailing bytes and could break the XML.
        If checkfor_fileexists(stroldtpath) Then
            procto_delete_file(stroldtpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
            If GetFile1(strfiles, stroldtpath) Then
                Dim xmld As XmlDocument
                Dim nodes As XmlNodeList
                xmld = New XmlDocument()

                ' Load throws on malformed XML, and that exception is not caught here. It reaches
                ' check_author_exists, which shows it.
                xmld.Load(stroldtpath)
                nodes = xmld.SelectNodes("Authors/AuthorDetails")

                ' The child nodes are read by position: id, first name, last name, then email. A
                ' node with fewer than four children throws. A non-numeric id throws when it is
                ' converted to the Integer variable.
                For Each n As XmlNode In nodes
                    intauthid = n.ChildNodes.Item(0).InnerText
                    strtmpauthor = n.ChildNodes.Item(1).InnerText
                    strtmplname = n.ChildNodes.Item(2).InnerText
                    strauthname = strtmpauthor & " " & strtmplname
                    Dim strEmailId1 As String = n.ChildNodes.Item(3).InnerText
                    Dim blnauthexists As Boolean
                    ' This makes one server round trip per author node. The name argument is
                    ' passed, but the request built by the callee sends only the author id and the
                    ' exam name.
                    blnauthexists = check_author_assigneto_exam(strauthname, intauthid, gfoldername)
                    If blnauthexists = True Then
                        intauthcnt = intauthcnt + 1
                    End If

                    intcnt = intcnt + 1

                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Downloads a URL over HTTP into one in-memory buffer and writes the received bytes to
    ''' newFile. It returns True on success. Any exception inside the Try returns False, including
    ''' an HTTP error status from GetResponse. WebRequest.Create sits outside the Try, so a
    ''' malformed URL throws to the caller.
    ''' </summary>
    Private Function GetFile1(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Dim _HttpRequest As System.Net.HttpWebRequest = WebRequest.Create(filename)
        Try
            ' Read the File from the Server as Binary Data 
            Dim _HttpResponse As System.Net.HttpWebResponse = _HttpRequest.GetResponse()
            Dim _Stream As System.IO.Stream = _HttpResponse.GetResponseStream
            ' The whole file must fit in this one buffer, which is allocated at full size on every
            ' call. Once 20000001 bytes have been read, readCount reaches 0 and reading stops, so
            ' bytes beyond that are not kept.
            Const ChunkSize As Integer = 20000001
            ' Buffer for reading the Bytes from the Stream 
            Dim buffer As Byte() = New Byte(ChunkSize - 1) {}
            ' readCount is the free space left in the buffer, and dataLength is where the next
            ' read starts. For example, a first read of 5000 bytes makes dataLength 5000 and
            ' readCount 19995001.
            Dim readCount As Integer = buffer.Length
            Dim dataLength As Integer = 0
            While readCount > 0
                Dim bytesRead As Integer = _Stream.Read(buffer, dataLength, readCount)
                ' A read of 0 means the server closed the stream, so the loop also ends on a file
                ' smaller than the buffer.
                If bytesRead = 0 Then
                    Exit While
                End If
                dataLength += bytesRead
                readCount = readCount - bytesRead
            End While

            ' OpenOrCreate keeps any existing content past the bytes written, so callers delete
            ' the target first.
            Dim newWriter As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)

            newWriter.Write(buffer, 0, dataLength)
            _Stream.Close()
            newWriter.Close()
            GetFile1 = True
        Catch ex As Exception
            GetFile1 = False
        End Try
    End Function
    ''' <summary>
    ''' Asks the server, using op code 9, whether one author id is assigned to the given exam for
    ''' the current candidate. It returns True only when the reply is exactly "1".
    ''' </summary>
    Private Function check_author_assigneto_exam(ByVal strauthname As String, ByVal intauthid As Integer, ByVal strtmpexname As String) As Boolean
        Dim strop As String = "9"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim request As System.Net.HttpWebRequest
                Dim uri As Uri
                Dim stream As System.IO.Stream = Nothing
                uri = New Uri(gserverurl + "/AuthorOperations.php")
                request = WebRequest.Create(uri)
                Dim Param As String = ""
                Param = "&op=" + strop + "&candidateid=" + gstrcandid + "&authid=" + CStr(intauthid) + "&examname=" + strtmpexname
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(Param)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"


                stream = request.GetRequestStream()
                stream.Write(byteArray, 0, byteArray.Length)
                stream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse()
                stream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(stream)

                Dim strtmp As String
                strtmp = reader.ReadToEnd()
                ' Replies "2" and "3" are matched but set nothing. They, like any other reply,
                ' leave the Boolean at its default of False.
                If strtmp = "1" Then
                    check_author_assigneto_exam = True
                ElseIf strtmp = "2" Then
                ElseIf strtmp = "3" Then
                End If

                reader.Close()
                stream.Close()

                response.Close()
            Else
                ' This is reached once for each author that proceslooped by
                ' proctoread_authordetfrom_xmlfile, so a dropped connection during the loop can
                ' show this message more than once.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Requests the exam's question export for the admin, sending the current candidate id as the
    ''' admin id. The server reply is either one of two known status texts or the location of a zip
    ''' file. Any other reply is passed on for FTP download.
    ''' </summary>
    Private Sub procto_exportques_fromserverforadminonly()
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim stream As System.IO.Stream = Nothing
                uri = New Uri(gserverurl + "/AuthorExportQuestionsAdmin.php")

                request = WebRequest.Create(uri)
                Dim Param As String = ""

                Param = "&adminid=" + gstrcandid + "&examname=" + gfoldername


                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(Param)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                stream = request.GetRequestStream()
                stream.Write(byteArray, 0, byteArray.Length)
                stream.Close()
                Dim response As WebResponse = request.GetResponse()
                stream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(stream)

                Dim strtmp As String
                strtmp = reader.ReadToEnd()
                ' The comparison is exact and case-sensitive, so the server text must match these
                ' words character for character.
                If strtmp = "No Exams are assigned to this author" Then
                    MsgBox("No exams are assigned to this author", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "export questions")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                ElseIf strtmp = "0" Then
                    MsgBox("Unable to download zip file, Questions are not available.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "export questions")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    ' Any reply that is neither status text is treated as a file location,
                    ' including an empty reply. The callee keeps only the part after the last "/".
                    proctodownload_userquestions(strtmp)
                End If
                reader.Close()
                stream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the admin-only export but posts to AuthorExportQuestions.php with an author id
    ''' as well. Here the current candidate id is sent as the admin id and gstrauthid as the author.
    ''' procto_exportques_fromserverforauthor sends the roles the other way round.
    ''' </summary>
    Private Sub procto_exportques_fromserverforadmin()
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim stream As System.IO.Stream = Nothing
                uri = New Uri(gserverurl + "/AuthorExportQuestions.php")

                request = WebRequest.Create(uri)
                Dim Param As String = ""

                Param = "&adminid=" + gstrcandid + "&authorid=" + gstrauthid + "&examname=" + gfoldername


                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(Param)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                stream = request.GetRequestStream()
                stream.Write(byteArray, 0, byteArray.Length)
                stream.Close()
                Dim response As WebResponse = request.GetResponse()
                stream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(stream)

                Dim strtmp As String
                strtmp = reader.ReadToEnd()
                If strtmp = "No Exams are assigned to this author" Then
                    MsgBox("No exams are assigned to this author", MsgBoxStyle.OkOnly)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                ElseIf strtmp = "0" Then
                    MsgBox("Unable to download zip file, Questions are not available.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Export questions")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    proctodownload_userquestions(strtmp)
                End If
                reader.Close()
                stream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Turns the server's reply into an FTP source path and a local target, then downloads the zip.
    ''' For example, with a reply of "exports/User7_Exam1/q.zip", InStrRev returns 20, and Mid from
    ''' 21 leaves "q.zip".
    ''' </summary>
    Private Sub proctodownload_userquestions(ByVal strtmpfilename As String)
        Me.Cursor = Cursors.WaitCursor
        Dim intoccur As Integer = 0
        intoccur = InStrRev(strtmpfilename, "/")
        If intoccur > 0 Then
            strtmpfilename = Mid(strtmpfilename, intoccur + 1)
        End If
        Dim strsrcpath As String
        Dim strdstpath As String
        strsrcpath = functoretfinalftppath()
        Dim strtmpfoldername As String = ""
        Dim strderexportstore As String
        ' The server folder is "User", the candidate or admin id, an underscore and the exam name,
        ' chosen by gstrmode. Any mode other than "1" or "2" leaves the folder name empty, giving
        ' an empty path segment.
        If gstrmode = "1" Then
            strtmpfoldername = "User" + gstrcandid + "_" + gfoldername
        ElseIf gstrmode = "2" Then
            strtmpfoldername = "User" + gstradminid + "_" + gfoldername
        End If
        ' strdstpath is the path passed to DownloadFile, rooted at the base returned by
        ' functoretfinalftppath. The HTTP-style strderexportstore is built alongside it.
        strdstpath = strsrcpath + "/" + strtmpfoldername + "/" + strtmpfilename
        strderexportstore = gserverurl + "/" + strtmpfoldername + "/" + strtmpfilename
        Dim strtmppathimageinstalled = ""
        Dim strlocalfilename As String = IO.Path.GetFileName(strtmpfilename)
        ' A reply ending in "/" leaves an empty name, and then nothing is downloaded and no
        ' message is shown.
        If strlocalfilename <> "" Then
            strtmppathimageinstalled = App_path() & "\" & strlocalfilename
            If checkfor_fileexists(strtmppathimageinstalled) Then
                procto_delete_file(strtmppathimageinstalled)
            End If
            DownloadFile(strdstpath, strtmppathimageinstalled)
        End If
        ' The cursor is reset here because DownloadFile can leave it as WaitCursor after a failure
        ' other than a login failure.
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Downloads one file over FTP in 2048-byte chunks, and on a login failure lets the user
    ''' re-enter credentials through frmftplogin. With cnt starting at 0, there can be one first
    ''' attempt plus three retries, so at most four attempts and three login dialogs. Only
    ''' WebException is caught, so other exceptions propagate to the caller.
    ''' </summary>
    Private Sub DownloadFile(ByVal ftpSourceFilePath As String, ByVal localDestinationFilePath As String)
        Dim len As Integer = 0
        Dim buffer(2047) As Byte
        Dim cnt As Integer = 0
        Dim blnretrylogin As Boolean = False
        Me.Cursor = Cursors.WaitCursor
        checkfor_ftploginfile()
        While True
            ' The login dialog appears only before a retry, never before the first attempt, which
            ' uses the credentials already held in the globals.
            If blnretrylogin = True Then
                Dim frmftp As New frmftplogin
                frmftp.ShowDialog()
                blnretrylogin = False
                cnt = cnt + 1
            End If

            ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Try
                Dim requestFileDownload As FtpWebRequest = FtpWebRequest.Create(New Uri(ftpSourceFilePath))
                requestFileDownload.Proxy = Nothing
                requestFileDownload.UsePassive = True
                requestFileDownload.UseBinary = True
                requestFileDownload.KeepAlive = False
                ' The credentials are read from the globals on every pass, so any change the login
                ' dialog makes to them takes effect on the retry.
                requestFileDownload.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd) 'set the currently logined user name and password here to download the file*
                requestFileDownload.Method = WebRequestMethods.Ftp.DownloadFile
                Dim responseFileDownload As Stream = requestFileDownload.GetResponse.GetResponseStream
                ' The local file is created only after GetResponse succeeds, so a failed login
                ' leaves no empty file behind. FileMode.Create replaces any existing file.
                Dim writeStream As New FileStream(localDestinationFilePath, FileMode.Create)

                Do
                    len = responseFileDownload.Read(buffer, 0, buffer.Length)
                    If len = 0 Then
                        Exit Do
                    End If
                    writeStream.Write(buffer, 0, len)
                Loop
                writeStream.Close()

                ' The success message is shown only when the copy loop completes without an
                ' exception.
                MsgBox("Questions exported successfuly and export file is stored in following path" & vbNewLine & localDestinationFilePath, MsgBoxStyle.Information, "Export questions")
                Me.Cursor = Cursors.Default

            Catch ex As WebException
                ' ex.Response is Nothing when no FTP reply was received, for example when the
                ' connection fails. That case, like a missing remote file, ends the loop without
                ' any message.
                Dim wr As FtpWebResponse = CType(ex.Response, FtpWebResponse)
                If wr Is Nothing OrElse FtpStatusCode.ActionNotTakenFileUnavailable = wr.StatusCode Then
                ElseIf FtpStatusCode.NotLoggedIn = wr.StatusCode Then
                    ' Login Failed
                    If cnt < 3 And gblnftplogincancel = False Then
                        blnretrylogin = True
                        Me.Cursor = Cursors.Default
                        ' Continue While is the only path that repeats the loop. Success and every
                        ' other outcome reach the Exit While below.
                        Continue While
                    Else
                        MsgBox("Login failed or canceled", MsgBoxStyle.Information, "Login failure")
                        blnretrylogin = False
                        ' The cancel flag is cleared so a later download starts with the retry
                        ' allowance available again.
                        gblnftplogincancel = False
                        Me.Cursor = Cursors.Default
                        Exit While
                    End If
                End If
            End Try
            Exit While
        End While
    End Sub
    ''' <summary>
    ''' Exports the current author's questions. It first looks up the author's admin as an "id#name"
    ''' string and stores it in the admin globals. That step must come first, because the request
    ''' sends gstradminid as the admin and the candidate id as the author. Both look-up calls are
    ''' outside the Try, so their exceptions are not caught here.
    ''' </summary>
    Private Sub procto_exportques_fromserverforauthor()
        Me.Cursor = Cursors.WaitCursor
        Dim straddetails As String
        straddetails = fetch_adminid_forauthor()
        procto_extractadmin_details(straddetails)
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim stream As System.IO.Stream = Nothing
                uri = New Uri(gserverurl + "/AuthorExportQuestions.php")

                request = WebRequest.Create(uri)
                Dim Param As String = ""

                Param = "&adminid=" + gstradminid + "&authorid=" + gstrcandid + "&examname=" + gfoldername


                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(Param)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                stream = request.GetRequestStream()
                stream.Write(byteArray, 0, byteArray.Length)
                stream.Close()
                Dim response As WebResponse = request.GetResponse()
                stream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(stream)

                Dim strtmp As String
                strtmp = reader.ReadToEnd()
                If strtmp = "No Exams are assigned to this author" Then
                    MsgBox("No exams are assigned to this author", MsgBoxStyle.OkOnly)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                ElseIf strtmp = "0" Then
                    MsgBox("Unable to download zip file, Questions are not available.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "export questions")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    proctodownload_userquestions(strtmp)
                End If

                Me.Cursor = Cursors.Default
                reader.Close()
                stream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Splits "id#name" on "#". For "12#Admin", UBound is 1, so id "12" and name "Admin" are
    ''' stored. Any parts after the second are ignored. A string with no "#" gives UBound 0 and
    ''' leaves both globals unchanged, so the request would use their earlier values.
    ''' </summary>
    Private Sub procto_extractadmin_details(ByVal stradmindetails As String)
        Dim straddetailparts() As String
        straddetailparts = Split(stradmindetails, "#")
        If UBound(straddetailparts) > 0 Then
            gstradminid = straddetailparts(0)
            gstradminname = straddetailparts(1)
        End If
    End Sub
    ''' <summary>
    ''' Runs one import: a server table check, a file choice that copies the file into
    ''' import_questions, an import chosen by extension, and then button enabling when questions
    ''' exist. The extension test is case-sensitive, so ".XLSX" or ".CSV" matches no branch. In that
    ''' case nothing is imported, but the question total is still checked.
    ''' </summary>
    Private Sub butimportques_Click(sender As Object, e As EventArgs) Handles butimportques.Click
        Dim StrFilename As String = ""
        Call procto_CheckQuestionsTable()
        MsgBox("Please keep your all image,pdf files and excel files in same folder or location before importing", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "import questions")
        ' opendialog returns only the bare file name, not the full path. On cancel or refusal it
        ' returns Nothing, which VB string comparison treats as equal to "", so the cancel branch
        ' runs. For the reserved sample name, this message follows opendialog's own.
        StrFilename = opendialog()
        If StrFilename <> "" Then

            Dim strext As String
            strext = IO.Path.GetExtension(StrFilename)
            ' The extension is kept in the shared field strexcelext, so it is set before either
            ' import routine runs.
            strexcelext = strext
            If strext = ".xls" Or strext = ".xlsx" Then

                Dim blnconverted As Boolean = importqus_database_xls(StrFilename)
                If blnconverted = False Then
                    ' After a failed import, cleanup runs and the buttons are left as they were.
                    Call procto_delete_csvfiles()
                    Exit Sub
                End If
            ElseIf strext = ".csv" Then

                Dim blnconverted As Boolean = importqus_database_csv(StrFilename)
                If blnconverted = False Then
                    Call procto_delete_csvfiles()
                    Exit Sub
                End If
            End If
        Else
            MsgBox("Operation cancelled", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "import questions")
            Exit Sub
        End If
        Dim totques As Integer = 0
        totques = fetch_totalques()
        ' A total of zero leaves both buttons in their current state rather than disabling them.
        If totques = 0 Then
        Else
            butexamconf.Enabled = True
            butreview.Enabled = True
        End If


    End Sub
    ''' <summary>
    ''' Posts the admin id and exam name to CheckQuestionsTable.php. The reply text is not examined
    ''' here and every exception is swallowed, so the import in the caller goes ahead whatever the
    ''' server does.
    ''' </summary>
    Private Sub procto_CheckQuestionsTable()
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim stream As System.IO.Stream = Nothing
                uri = New Uri(gserverurl + "/CheckQuestionsTable.php")

                request = WebRequest.Create(uri)
                Dim Param As String = ""

                Param = "&adminid=" + gstrcandid + "&examname=" + gfoldername

                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(Param)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                stream = request.GetRequestStream()
                stream.Write(byteArray, 0, byteArray.Length)
                stream.Close()
                Dim response As WebResponse = request.GetResponse()
                stream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(stream)

                Dim strstring As String
                strstring = reader.ReadToEnd()

                reader.Close()
                stream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Prepares an empty import_questions folder, lets the user pick a spreadsheet or CSV, and
    ''' copies it into that folder. For CSV files it also calls copyfilesfromfoldertoanotherfolder
    ''' on the chosen path. It returns the bare file name, or Nothing when the user cancels, picks
    ''' the reserved sample name, or refuses to replace a file.
    ''' </summary>
    Private Function opendialog() As String
        Dim openDialog1 As New OpenFileDialog
        Dim StrFullname As String
        Dim StrFilename As String
        Dim strfilename1 As String = ""
        Dim strfinalfilename As String
        Dim strext As String
        Dim strtmpdirpath As String = App_path() & "\import_questions"
        Dim storedir As New IO.DirectoryInfo(strtmpdirpath)
        If storedir.Exists Then
            ' The folder is deleted recursively on every call, so images, PDFs and exhibits from a
            ' previous import are gone before validation looks for this import's files. Delete
            ' throws if a file inside is locked, and that exception is not caught here.
            storedir.Delete(True)
        End If
        If Not IO.Directory.Exists(App_path() & "\import_questions") Then
            IO.Directory.CreateDirectory(App_path() & "\import_questions")
        End If
        openDialog1.Filter = "Excel File|*.xlsx;*.xls;*.csv"
        openDialog1.DefaultExt = ".xls"
        openDialog1.InitialDirectory = App_path()
        If openDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            StrFullname = openDialog1.FileName
            strfilename1 = openDialog1.FileName
            strfilename1 = IO.Path.GetFileName(StrFullname)
            StrFilename = IO.Path.GetFileName(StrFullname)
            strext = IO.Path.GetExtension(strfilename1)
            ' The name check is exact and case-sensitive, so "samplequsexcelfile.xls" is not
            ' refused.
            If strfilename1 = "SampleQusExcelfile.xls" Then
                MsgBox("Cannot import, file with this name already exist give a different name", MsgBoxStyle.OkOnly)
                Exit Function
            End If
            strfinalfilename = App_path() & "\import_questions\" & strfilename1
            ' The chosen path is compared with the target path inside import_questions to tell a
            ' file already in place from one that must be copied.
            If StrFullname <> strfinalfilename Then
                If IO.File.Exists(App_path() & "\import_questions\" & strfilename1) Then

                    If MsgBox("File with this name already exist do you want to replace?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Call copy_thefiles_toapppath(StrFullname, StrFilename)
                    Else
                        Exit Function
                    End If
                Else
                    Call copy_thefiles_toapppath(StrFullname, StrFilename)
                End If
            Else
                Call copy_thefiles_toapppath(StrFullname, StrFilename)
            End If
        Else
            Exit Function
        End If
        ' The check uses the extension as typed, so an upper-case ".CSV" skips this extra copy.
        If strext = ".csv" Then
            Call copyfilesfromfoldertoanotherfolder(StrFullname)
        End If

        opendialog = strfilename1

    End Function
    ''' <summary>
    ''' Copies the chosen file into import_questions under its own name. An existing target is
    ''' deleted first, because File.Copy without the overwrite flag throws when the destination
    ''' exists. When the source already is the target path, the file is copied only if it is
    ''' missing.
    ''' </summary>
    Private Sub copy_thefiles_toapppath(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strsetfilename As String = App_path() & "\import_questions\" & strfilename1
        If strsetfilename <> strfilename Then
            If IO.File.Exists(App_path() & "\import_questions\" & strfilename1) Then
                IO.File.Delete(App_path() & "\import_questions\" & strfilename1)
            End If
            IO.File.Copy(strfilename, strsetfilename)
        Else
            If Not IO.File.Exists(App_path() & "\import_questions\" & strfilename1) Then
                IO.File.Copy(strfilename, strsetfilename)
            End If
        End If

    End Sub


End Class

Imports System.Management
Imports System.IO
Imports System.Net
Imports System.Data.OleDb
Imports System.Xml
Imports System.Text
Imports Syncfusion.Pdf
Imports Syncfusion.PdfViewer.Base
Imports Syncfusion.PdfViewer.Windows
Imports Syncfusion.HtmlConverter
Partial Public Class clsrestrorebackup

#Region "New User Interface Creation"
    'save question paper in ppe/oe exam
    Private Sub save_ppequestion_detailsto_server(ByVal strqus As String, ByVal strdifflvl As String, ByVal strqtype As String, ByVal strexhibitpath As String, ByVal strgrade As String, ByVal strexpln As String, ByVal strcategory As String, ByVal strsubcategory As String, ByVal strsubqtype As String, ByVal strexname As String, ByVal strfilepath As String)

        ' The op code "4" selects the question-save action on PaperExamScripts.php; the other
        ' helpers in this file post their own op codes to AuthorOpScript.php.
        Dim strop As String = "4"

        Try
            ' Without a network interface the request is never built and only an information box
            ' is shown; nothing is queued for a later attempt.
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then

                ' ServicePointManager is process-wide, so this protocol setting also applies to
                ' every later web request the application makes.
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

                Dim request As System.Net.HttpWebRequest
                Dim response As System.Net.WebResponse
                Dim reader As StreamReader
                Dim address As Uri
                Dim byteData() As Byte
                Dim postReqStream As Stream = Nothing

                address = New Uri(Modcon.gserverurl + "/PaperExamScripts.php")
                request = DirectCast(System.Net.WebRequest.Create(address), System.Net.HttpWebRequest)
                Dim strbuiltdata As String = ""
                ' Every free-text field goes through WebUtility.UrlEncode, so characters such as &
                ' or = in question HTML cannot split the form body; gstrmode and gstrcandid are
                ' appended as they are.
                strbuiltdata = "as=" + Modcon.gstrmode + "&op=" + strop + "&candidateid=" + Modcon.gstrcandid + "&examname=" + WebUtility.UrlEncode(strexname) + "&qname=" + WebUtility.UrlEncode(strqus) + "&qtype=" + WebUtility.UrlEncode(strqtype) + "&exhibit=" + WebUtility.UrlEncode(strexhibitpath) + "&grade=" + WebUtility.UrlEncode(strgrade) + "&catid=" + WebUtility.UrlEncode(strcategory) + "&expln=" + WebUtility.UrlEncode(strexpln) + "&subcatid=" + WebUtility.UrlEncode(strsubcategory) + "&subqtype=" + WebUtility.UrlEncode(strsubqtype) + "&dlevel=" + WebUtility.UrlEncode(strdifflvl)

                byteData = UTF8Encoding.UTF8.GetBytes(strbuiltdata)

                'Send the method type 
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                ' The request body must be fully written and its stream closed before GetResponse
                ' is called, or the request is not sent complete.
                postReqStream = request.GetRequestStream()
                postReqStream.Write(byteData, 0, byteData.Length)
                postReqStream.Close()
                response = request.GetResponse()
                postReqStream = response.GetResponseStream()
                reader = New StreamReader(postReqStream)

                Dim s As String
                s = reader.ReadToEnd()
                reader.Close()
                postReqStream.Close()
                response.Close()
                ' Replies "1" and "2" end the method silently, and any unknown reply also reaches
                ' the end with no message; only "3" goes on to the media uploads.
                If s = "1" Then
                    Exit Sub
                ElseIf s = "2" Then
                    Exit Sub
                ElseIf s = "3" Then
                    'upload the audio/video/image file of the question based on type
                    proctoupload_qusaudandexhibit(strexhibitpath, strfilepath, strexname)

                    ' The exhibit and audio upload above runs for every question type. The
                    ' branches below add type-specific files: PDF files for "PDF", and the exhibit
                    ' plus embedded images for "HT".
                    If strqtype = "PDF" Then

                        'for pdf exhibit uploading to server
                        Call proctoupload_qus_explnpdffile(strqus, strexpln, strfilepath, strexname)
                    ElseIf strqtype = "HT" Then
                        ' Both "NA" and an empty string mean the HT question has no exhibit, so no
                        ' FTP upload is attempted.
                        If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                            'upload exhibit file to ftp server
                            Call upload_exhibit_toftpserver(strexhibitpath, strfilepath, strexname)
                        End If
                        'images in question and explanation store
                        procto_upload_imagefiles(strfilepath, strexname)

                    End If
                    ' strexmessage is a field read only after the upload calls. An empty value
                    ' shows nothing; any other value shows a single warning after the question has
                    ' already been posted.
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
            ' Any exception from the request, the response or the uploads ends here as a message
            ' box; the caller gets no value that tells success from failure.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Posts a new section name under a group to AuthorOpScript.php with op "1".
    ''' </summary>
    Private Sub save_sectiondetails_toserver(ByVal strgrpname As String, ByVal strsecname As String)
        ' In mode "1" the shared gstradminid is overwritten with "0" before sending. The trimmed
        ' value stays in the global afterwards, so later requests in the session send the same
        ' admin id.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        gstradminid = Trim(gstradminid)
        Dim strop As String = "1"

        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then

                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

                Dim request As System.Net.HttpWebRequest
                Dim response As System.Net.WebResponse
                Dim reader As StreamReader
                Dim address As Uri
                Dim byteData() As Byte
                Dim postReqStream As Stream = Nothing

                address = New Uri(Modcon.gserverurl + "/AuthorOpScript.php")
                request = DirectCast(System.Net.WebRequest.Create(address), System.Net.HttpWebRequest)
                Dim strbuiltdata As String = ""
                strbuiltdata = "&op=" + strop + "&candidateid=" + Modcon.gstrcandid + "&groupname=" + WebUtility.UrlEncode(strgrpname) + "&sectionname=" + WebUtility.UrlEncode(strsecname) + "&as=" + Modcon.gstrmode + "&adminid=" + Modcon.gstradminid

                byteData = UTF8Encoding.UTF8.GetBytes(strbuiltdata)

                'Send the method type 
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                postReqStream = request.GetRequestStream()
                postReqStream.Write(byteData, 0, byteData.Length)
                postReqStream.Close()
                response = request.GetResponse()
                postReqStream = response.GetResponseStream()
                reader = New StreamReader(postReqStream)

                Dim s As String
                s = reader.ReadToEnd()
                reader.Close()
                postReqStream.Close()
                response.Close()

                ' All three known replies simply exit, and an unknown reply ends the same way, so
                ' the caller cannot learn whether the section was created.
                If s = "1" Then
                    Exit Sub
                ElseIf s = "2" Then
                    Exit Sub
                ElseIf s = "3" Then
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
    ''' Same flow as save_sectiondetails_toserver, but with op "2" and an extra subsectionname
    ''' field; the global admin id is normalised in the same way.
    ''' </summary>
    Private Sub save_subgroupdetails_toserver(ByVal strgrpname As String, ByVal strsecname As String, ByVal strsubsec As String)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        gstradminid = Trim(gstradminid)
        Dim strop As String = "2"

        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then

                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12


                Dim request As System.Net.HttpWebRequest
                Dim response As System.Net.WebResponse
                Dim reader As StreamReader
                Dim address As Uri
                Dim byteData() As Byte
                Dim postReqStream As Stream = Nothing

                address = New Uri(Modcon.gserverurl + "/AuthorOpScript.php")
                request = DirectCast(System.Net.WebRequest.Create(address), System.Net.HttpWebRequest)
                Dim strbuiltdata As String = ""
                ' The fields are in a different order than in the section call, but form fields
                ' are matched by name, so only the names matter to the script.
                strbuiltdata = "&op=" + strop + "&candidateid=" + Modcon.gstrcandid + "&groupname=" + WebUtility.UrlEncode(strgrpname) + "&as=" + Modcon.gstrmode + "&sectionname=" + WebUtility.UrlEncode(strsecname) + "&subsectionname=" + WebUtility.UrlEncode(strsubsec) + "&adminid=" + Modcon.gstradminid

                byteData = UTF8Encoding.UTF8.GetBytes(strbuiltdata)

                'Send the method type 
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                postReqStream = request.GetRequestStream()
                postReqStream.Write(byteData, 0, byteData.Length)
                postReqStream.Close()
                response = request.GetResponse()
                postReqStream = response.GetResponseStream()
                reader = New StreamReader(postReqStream)

                Dim s As String
                s = reader.ReadToEnd()
                reader.Close()
                postReqStream.Close()
                response.Close()
                If s = "1" Then
                    Exit Sub
                ElseIf s = "2" Then
                    Exit Sub
                ElseIf s = "3" Then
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
    ''' Asks AuthorOpScript.php (op "9") for the name of a group id and returns the raw reply text.
    ''' </summary>
    Private Function functoretgroupname(ByVal intgrpid As Integer) As String
        Dim strop As String = "9"
        Dim strgrpname As String
        Dim strresult As String
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim request As System.Net.HttpWebRequest
                Dim response As System.Net.WebResponse
                Dim reader As StreamReader
                Dim address As Uri
                Dim byteData() As Byte
                Dim postReqStream As Stream = Nothing

                address = New Uri(Modcon.gserverurl + "/AuthorOpScript.php")
                request = DirectCast(System.Net.WebRequest.Create(address), System.Net.HttpWebRequest)
                Dim strbuiltdata As String = ""
                strbuiltdata = "&op=" + strop + "&candidateid=" + Modcon.gstrcandid + "&groupid=" + CStr(intgrpid) + "&as=" + Modcon.gstrmode + "&adminid=" + Modcon.gstradminid
                byteData = UTF8Encoding.UTF8.GetBytes(strbuiltdata)

                'Send the method type 
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                postReqStream = request.GetRequestStream()
                postReqStream.Write(byteData, 0, byteData.Length)
                postReqStream.Close()
                response = request.GetResponse()
                postReqStream = response.GetResponseStream()
                reader = New StreamReader(postReqStream)

                Dim s As String
                s = reader.ReadToEnd()
                strresult = s
                ' The Select Case branches are empty, so reply codes "1", "2" and "3" reach the
                ' caller unchanged, just like a real group name.
                Select Case (s)
                    Case "1"

                    Case "2"

                    Case "3"

                End Select
                strgrpname = strresult
                reader.Close()
                postReqStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                ' With no network, or after a caught exception, strgrpname is never assigned and
                ' the function returns Nothing.
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return strgrpname
    End Function

    ''' <summary>
    ''' Mirror of functoretgroupname for sections: op "10" with a sectionid field. It returns the
    ''' reply text unchanged, or Nothing when offline or after an exception.
    ''' </summary>
    Private Function functoretsecname(ByVal intsecid As Integer) As String
        Dim strop As String = "10"
        Dim strsecname As String
        Dim strresult As String
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim request As System.Net.HttpWebRequest
                Dim response As System.Net.WebResponse
                Dim reader As StreamReader
                Dim address As Uri
                Dim byteData() As Byte
                Dim postReqStream As Stream = Nothing

                address = New Uri(Modcon.gserverurl + "/AuthorOpScript.php")
                request = DirectCast(System.Net.WebRequest.Create(address), System.Net.HttpWebRequest)
                Dim strbuiltdata As String = ""
                strbuiltdata = "&op=" + strop + "&candidateid=" + Modcon.gstrcandid + "&sectionid=" + CStr(intsecid) + "&as=" + Modcon.gstrmode + "&adminid=" + Modcon.gstradminid
                byteData = UTF8Encoding.UTF8.GetBytes(strbuiltdata)

                'Send the method type 
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                postReqStream = request.GetRequestStream()
                postReqStream.Write(byteData, 0, byteData.Length)
                postReqStream.Close()
                response = request.GetResponse()
                postReqStream = response.GetResponseStream()
                reader = New StreamReader(postReqStream)

                Dim s As String
                s = reader.ReadToEnd()
                strresult = s
                Select Case (s)
                    Case "1"

                    Case "2"

                    Case "3"

                End Select
                strsecname = strresult
                reader.Close()
                postReqStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return strsecname
    End Function

    ''' <summary>
    ''' Checks FTP reachability by listing the directory from functoretfinalftppath with the stored
    ''' server credentials; the listing itself is discarded.
    ''' </summary>
    Private Function isValidConnection() As Boolean
        Dim ftpPath As String
        Dim request As FtpWebRequest
        ftpPath = modexportexam.functoretfinalftppath()

        Try
            ' Attempt a connection
            request = DirectCast(WebRequest.Create(ftpPath), FtpWebRequest)
            request.Method = WebRequestMethods.Ftp.ListDirectory
            request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            ' Only whether GetResponse succeeds matters, so the response is closed at once.
            request.GetResponse().Close()
        Catch eNotConnected As WebException
            ' Not connected, report error

            Return False
        End Try

        ' Only a WebException yields False; any other exception type escapes to the caller.
        Return True
    End Function

    'uploading ppe/oe exam paper conf files
    Private Sub procto_upload_ppepaperconffile(ByVal strexname As String, ByVal strfilepath As String)
        ' Each of the three configuration XML files is optional. A missing one is skipped while
        ' the others still upload, each under its own fixed file name on the server.
        Dim strlclpaperconfpath As String
        Dim strtmpxmlfilename As String
        strlclpaperconfpath = strfilepath + "\exampaperconf.xml"
        strtmpxmlfilename = "exampaperconf.xml"
        'upload the paperconf file
        If File.Exists(strlclpaperconfpath) Then
            procto_upload_paperconf_xmlfile(strtmpxmlfilename, strexname, strlclpaperconfpath)
        End If
        'upload the paperconf file
        strlclpaperconfpath = strfilepath + "\exampapersecconf.xml"
        strtmpxmlfilename = "exampapersecconf.xml"
        If File.Exists(strlclpaperconfpath) Then
            procto_upload_paperconf_xmlfile(strtmpxmlfilename, strexname, strlclpaperconfpath)
        End If
        'upload the paperconf file
        strlclpaperconfpath = strfilepath + "\exampapersecbitconf.xml"
        strtmpxmlfilename = "exampapersecbitconf.xml"
        If File.Exists(strlclpaperconfpath) Then
            procto_upload_paperconf_xmlfile(strtmpxmlfilename, strexname, strlclpaperconfpath)
        End If

    End Sub
    'uploading senation type exam paper conf files
    Private Sub procto_upload_paperconf_xmlfile(ByVal strtmpxmlfilename As String, ByVal strexname As String, ByVal strsourcefilepath As String)
        ' Uploads one local file to the exam's FTP folder, and retries through the login form when
        ' the server rejects the credentials.
        Dim request As FtpWebRequest
        Dim strlclpaperconfpath As String
        Dim intlogincnt As Integer = 0
        Dim blnlogin As Boolean = False
        Dim ftpPath As String
        Dim strresult As String = ""
        ' checkfor_ftploginfile is called once before the loop, so any credentials it sets are
        ' used on the first attempt.
        checkfor_ftploginfile()

        ' The loop runs once on success or on a non-login error, ending at Exit Do. Only a
        ' NotLoggedIn reply with retries left uses Continue Do to come back, show frmftplogin and
        ' try again.
        Do While True
            If blnlogin Then
                Dim objftplogin As New frmftplogin
                objftplogin.ShowDialog()
                blnlogin = False
                ' Example: three rejections show the form three times, bringing intlogincnt to 3.
                ' A fourth NotLoggedIn reply then fails the intlogincnt < 3 test and ends with the
                ' "Login failed or canceled" message.
                intlogincnt = intlogincnt + 1
            End If
            ' The FTP root is read again on every pass, so values changed through the login form
            ' take effect on the retry.
            ftpPath = functoretfinalftppath()

            Dim storepath As String = ""

            ' The remote folder is "User", then the candidate id in mode "1" or the admin id in
            ' mode "2", then "_" and the exam name, e.g. User12_Maths. Any other mode leaves
            ' storepath empty and the file goes to ftpPath followed by "//".
            If gstrmode = "1" Then

                storepath = "User" + gstrcandid + "_" + strexname

            ElseIf gstrmode = "2" Then

                storepath = "User" + gstradminid + "_" + strexname
            End If
            strlclpaperconfpath = strtmpxmlfilename
            Try
                'load the file contents into byte array
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                request = DirectCast(WebRequest.Create(ftpPath + "/" + storepath + "/" + strlclpaperconfpath), FtpWebRequest)
                request.Credentials = New NetworkCredential(gstrserusername.Normalize, gstrserpasswd.Normalize)
                request.Method = WebRequestMethods.Ftp.UploadFile
                ' The whole local file is read into memory before the stream opens. A missing file
                ' throws an IOException, which the WebException handler does not catch, so it
                ' reaches the caller.
                Dim ByteArrayHolder As Byte() = System.IO.File.ReadAllBytes(strsourcefilepath)
                'open request stream
                Using WriteStream As IO.Stream = request.GetRequestStream()
                    'write bytes to WriteStream to send through FTP
                    WriteStream.Write(ByteArrayHolder, 0, ByteArrayHolder.Length)
                    'close stream
                    WriteStream.Close()
                    WriteStream.Dispose()
                End Using
                strresult = ""
            Catch eNotConnected As WebException
                ' strresult keeps the error text for the message box below; on success it is reset
                ' to "".
                strresult = eNotConnected.Message
                ' Not connected, report error
                If TypeOf eNotConnected.Response Is FtpWebResponse AndAlso CType(eNotConnected.Response, FtpWebResponse).StatusCode = FtpStatusCode.NotLoggedIn Then
                    'while showing login form if user press escape the form must check the condition
                    'to not show form again
                    If intlogincnt < 3 And gblnftplogincancel = False Then
                        blnlogin = True
                        Continue Do
                    Else
                        MsgBox("Login failed or canceled",, Nothing)
                        blnlogin = False
                        ' The cancel flag is cleared here so that the next upload starts with
                        ' login prompts allowed again.
                        gblnftplogincancel = False
                        Exit Sub
                    End If
                Else
                    ' Any other WebException, such as a missing remote folder, is shown once and
                    ' not retried.
                    MsgBox(strresult)
                End If
            End Try
            Exit Do
        Loop

    End Sub
    ''' <summary>
    ''' Sets the class field strexamtype from Exam_Details.csv in strfilepath, by matching the
    ''' trimmed exam name against the trimmed DB_Name column.
    ''' </summary>
    Private Sub functoret_examtype(ByVal strtmpexname As String, ByVal strfilepath As String)
        Dim strdefpath As String = ""
        Dim strdbnm As String = ""
        strtmpexname = Trim(strtmpexname)
        strdefpath = strfilepath + "\Exam_Details.csv"
        ' When Exam_Details.csv is absent, the loop is skipped and the type falls through to "NA".
        If File.Exists(strdefpath) Then
            Dim dtdetails As DataTable
            dtdetails = get_datafrom_csv(strdefpath)
            For Each prow As DataRow In dtdetails.Rows
                strdbnm = IIf(IsDBNull(prow.Item("DB_Name")), "NA", prow.Item("DB_Name"))
                strdbnm = Trim(strdbnm)

                ' strexamtype is assigned before the name test, so on a match it already holds
                ' that row's ExamType, with a null becoming "NA". Example: rows (A, PPE) and (B,
                ' OE) with strtmpexname "B" leave strexamtype = "OE".
                strexamtype = IIf(IsDBNull(prow.Item("ExamType")), "NA", prow.Item("ExamType"))
                If strdbnm = strtmpexname Then
                    Exit Sub
                End If
            Next
        End If
        'an exam the file does not list has no type, not the last row's or an earlier exam's
        strexamtype = "NA"
    End Sub


#End Region

    ''' <summary>
    ''' Signature for callbacks that receive a single Integer count.
    ''' </summary>
    Public Delegate Sub changeprogressvalueEventHandler(ByVal intprgcnt As Integer)

End Class

Imports System.IO
Imports System.IO.Path
Imports System.IO.Directory
Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports Microsoft.Win32


Partial Public Class frmauthoraddeditques
    Inherits System.Windows.Forms.Form

#Region "candidate"

    ''' <summary>
    ''' Walks the string one character at a time by taking its first character and then dropping it.
    ''' Only ASCII digits (48-57), upper and lower case letters and the space (32) are accepted, and
    ''' the first other character ends the scan with False. An empty string never enters the loop,
    ''' so blnalpha keeps its default False and the name is rejected. Example: "Test User 2" passes,
    ''' while "Test.User" stops at the dot (46).
    ''' </summary>
    Private Function validate_candidate_name(ByVal strtmpvalue As String) As Boolean
        Dim strname As String = ""
        Dim strval As String = ""
        Dim r As Integer
        Dim blnalpha As Boolean
        validate_candidate_name = False
        strname = strtmpvalue
        For i As Integer = 1 To Len(strtmpvalue)
            strval = Microsoft.VisualBasic.Left(strname, 1)
            r = Asc(strval)
            If (r >= 48 And r <= 57) Or (r >= 65 And r <= 90) Or (r >= 97 And r <= 122) Or (r = 32) Then
                blnalpha = True
            Else

                blnalpha = False
                Exit For
            End If
            strname = Microsoft.VisualBasic.Right(strname, Len(strname) - 1)
        Next
        validate_candidate_name = False
        If blnalpha = True Then validate_candidate_name = True
    End Function

    ''' <summary>
    ''' Returns a message for the user, or an empty string when the name is accepted. A blank name
    ''' gets the blank message whatever strstat is. For a name that fails the character or length
    ''' check, only "class", "section" and "subsec" produce a message; any other strstat value falls
    ''' through to the empty string.
    ''' </summary>
    Friend Function validate_groupname(ByVal strgrpname As String, ByVal strstat As String) As String
        If Not strgrpname = "" Then
            If check_groupname_alphanumeric(strgrpname) = False Then
                If strstat = "class" Then
                    Return "Enter valid class name, alphanumeric character, hyphen And Space() allowed And cannot be more than 15 characters"
                ElseIf strstat = "section" Then
                    Return "Enter valid section name, alphanumeric character, hyphen And Space() allowed And cannot be more than 15 characters"
                ElseIf strstat = "subsec" Then
                    Return "Enter valid group name, alphanumeric character, hyphen And Space() allowed And cannot be more than 15 characters"
                End If
            End If
        Else
            Return "Group Name cannot be blank"
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Uses the same first-character walk as validate_candidate_name, but also accepts the hyphen
    ''' (45), and the name must be 1 to 15 characters long. Example: "Class-10 A" (10 characters)
    ''' passes. "Class_10" fails at the underscore (95). A valid 16-character name fails on length
    ''' alone.
    ''' </summary>
    Private Function check_groupname_alphanumeric(ByVal strgrpname As String) As Boolean
        Dim strname As String = strgrpname
        Dim strval As String = ""
        Dim r As Integer
        Dim blnalpha As Boolean
        check_groupname_alphanumeric = False
        For i As Integer = 1 To Len(strgrpname)
            strval = Microsoft.VisualBasic.Left(strname, 1)
            r = Asc(strval)
            If ((r >= 48 And r <= 57) Or (r >= 65 And r <= 90) Or (r >= 97 And r <= 122) Or (r = 45) Or (r = 32)) Then
                blnalpha = True
            Else

                blnalpha = False
                Exit For
            End If
            strname = Microsoft.VisualBasic.Right(strname, Len(strname) - 1)
        Next
        check_groupname_alphanumeric = False
        If Len(strgrpname) > 0 And Len(strgrpname) <= 15 And blnalpha = True Then check_groupname_alphanumeric = True
    End Function

    ''' <summary>
    ''' Counts case-insensitive matches of struserid among indexes 0 to UBound-1 of
    ''' strcanduseridarr1. True needs at least two matches, so a single occurrence is not a
    ''' duplicate. The array must already be assigned, because UBound raises an error on an array
    ''' that is Nothing.
    ''' </summary>
    Private Function check_useridsame(ByVal struserid As String) As Boolean
        check_useridsame = False
        Dim intcnt, intcntsame As Integer
        For intcnt = 0 To UBound(strcanduseridarr1) - 1
            If UCase(strcanduseridarr1(intcnt)) = UCase(struserid) Then intcntsame = intcntsame + 1
        Next
        If intcntsame > 1 Then check_useridsame = True
    End Function

    ''' <summary>
    ''' Applies the same counting rule as check_useridsame to strcandemailidarr1, which must also be
    ''' assigned before this runs.
    ''' </summary>
    Private Function check_emailidsame(ByVal stremailid As String) As Boolean
        check_emailidsame = False
        Dim intcnt, intcntsame As Integer
        For intcnt = 0 To UBound(strcandemailidarr1) - 1
            If UCase(strcandemailidarr1(intcnt)) = UCase(stremailid) Then intcntsame = intcntsame + 1
        Next
        If intcntsame > 1 Then check_emailidsame = True
    End Function

    ''' <summary>
    ''' Follows the same message-or-empty contract as validate_groupname. A blank value is reported
    ''' before the format check, so IsValidEmail never receives an empty string from here.
    ''' </summary>
    Friend Function validate_emailid(ByVal stremailid As String) As String
        If stremailid = "" Then
            Return "Email Id cannot be blank"
        ElseIf Not IsValidEmail(stremailid) Then
            Return "Please check the email id , Invalid Email id"
        End If
        Return ""
    End Function

    Private Function IsValidEmail(ByVal Email As String) As Boolean
        Dim rtnvalue As Boolean
        If IsAlphaNum(Email) Then
            rtnvalue = True

            Dim at As Integer
            Dim dot As Integer
            Dim revat As Integer
            Dim blankpos As Integer
            Dim atdotpos As Integer
            Dim dotatpos As Integer
            Dim doubledot As Integer

            blankpos = InStr(1, Email, " ", vbTextCompare)
            revat = InStrRev(Email, "@", , vbTextCompare) 'revat is the location of the last @ in the string s, returns 0 if not found
            at = InStr(1, Email, "@", vbTextCompare) 'at is the first location of the @ in the string s, returns 0 if not found
            atdotpos = InStr(1, Email, "@.", vbTextCompare)
            dotatpos = InStr(1, Email, ".@", vbTextCompare)
            ' Starting the search at at + 2 leaves at least one character between @ and the dot. A
            ' dot directly after @ is already caught by atdotpos.
            dot = InStr(at + 2, Email, ".", vbTextCompare)
            doubledot = InStr(at + 2, Email, "..", vbTextCompare)
            If atdotpos > 0 Or dotatpos > 0 Or revat <> at Or blankpos > 0 Or at = 0 Or dot = 0 Or doubledot > 0 Or Microsoft.VisualBasic.Right(Email, 1) = "." Then
                rtnvalue = False
            End If

        Else

            rtnvalue = False

        End If

        Return rtnvalue
    End Function

    ''' <summary>
    ''' The Like pattern matches when any character lies outside the allowed set, so Not gives True
    ''' only when every character is allowed. An empty string matches nothing here and returns True,
    ''' so blanks must be caught by the caller, as validate_emailid does.
    ''' </summary>
    Private Function IsAlphaNum(ByVal sString As String) As Boolean
        If Not sString Like "*[!0-9A-Za-z.@_-]*" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A blank user id passes both checks and gets an empty string. The character check uses
    ''' IsAlphaNum2, which, unlike the email check, rejects dots and @. Characters are checked
    ''' before length, so an id that fails both gets the character message.
    ''' </summary>
    Friend Function validate_userid(ByVal struserid As String) As String
        If struserid <> "" Then
            If IsAlphaNum2(struserid) = False Then Return "Enter valid user-id ,alphanumeric characters, hyphen,underscore is allowed"
        End If
        If Len(struserid) > 15 Then Return "Userid cannot be more than 15 characters"
        Return ""
    End Function

    ''' <summary>
    ''' Only the length is checked, 6 to 15 characters inclusive, and both out-of-range cases give
    ''' the same message. Example: "abc12" (5) fails and "abc123" (6) passes.
    ''' </summary>
    Friend Function validate_password(ByVal strpasswd As String) As String
        If strpasswd = "" Then
            Return "Password cannot be blank"
        Else
            Dim r As Integer = Len(strpasswd)
            If r < 6 Then
                Return "Password length should be between 6 to 15 characters."
            ElseIf r > 15 Then
                Return "Password length should be between 6 to 15 characters."
            End If
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Runs the same pattern test as IsAlphaNum but without the dot and @. An empty input also
    ''' returns True.
    ''' </summary>
    Private Function IsAlphaNum2(ByVal sString As String) As Boolean
        If Not sString Like "*[!0-9A-Za-z_-]*" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Accepts only ASCII digits. An empty input returns the initial False. Example: "12" passes,
    ''' while "12a" and "" fail.
    ''' </summary>
    Private Function validate_slno(ByVal strslno As String) As Boolean
        Dim strname As String = strslno
        Dim strval As String = ""
        Dim r As Integer
        Dim blnalpha As Boolean = False
        For i As Integer = 1 To Len(strslno)
            strval = Microsoft.VisualBasic.Left(strname, 1)
            r = Asc(strval)
            If (r >= 48 And r <= 57) Then
                blnalpha = True
            Else
                blnalpha = False
                Exit For
            End If
            strname = Microsoft.VisualBasic.Right(strname, Len(strname) - 1)
        Next
        Return blnalpha
    End Function

    ''' <summary>
    ''' Returns True only when all seven listed columns exist in the table. The check stops at the
    ''' first missing column.
    ''' </summary>
    Private Function validatecolumninfo(ByVal dtquestiondtls As DataTable) As Boolean
        Dim requiredColumns As String() = {"Slno", "Name", "UserId", "EmailId", "Password", "ProfilePic", "GroupName"}
        Dim columnsExist As Boolean = True

        For Each column As String In requiredColumns
            If Not dtquestiondtls.Columns.Contains(column) Then
                columnsExist = False
                Exit For
            End If
        Next

        Return columnsExist
    End Function

#End Region

#Region "Sync server data"


    ''' <summary>
    ''' Starts the backup chain. This handler sets the bar to 20. proctobackup_server_data adds 20
    ''' (40), and 20 more once the server answers (60). proctodownload_userbackup adds 10 twice
    ''' (80). DownloadFile adds 20, capped at the bar maximum, and sets 100 on success. progcnt is a
    ''' form field, so each step builds on the previous one.
    ''' </summary>
    Private Sub butbackup_Click(sender As Object, e As EventArgs) Handles butbackup.Click
        Me.Cursor = Cursors.WaitCursor
        progcnt = 20
        ProgressBar1.Visible = True
        ProgressBar1.Value = progcnt
        procto_extractadmin_details(fetch_adminid_forauthor())
        ' checkfor_exams runs after the admin details are extracted. When it fails, the bar and
        ' cursor are reset here, because nothing later in the chain runs.
        If checkfor_exams() = False Then
            MsgBox("Unable to take backup , No exams associated with this account", MsgBoxStyle.Information, "backup failure")
            ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        proctobackup_server_data()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub proctobackup_server_data()
        progcnt = progcnt + 20
        ProgressBar1.Value = progcnt
        Dim strsavefilelistid As String = ""
        ' The request URL is built from the globals gserverurl, gstradminid and gstrcandid, which
        ' must hold the current server and ids by the time the Try block runs.
        Dim stradminid As String = fetch_adminid_forauthor()
        procto_extractadmin_details(stradminid)
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ' ServicePointManager.SecurityProtocol is process-wide, so this setting also
                ' applies to every later web or FTP request in the application, not only this one.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim httpRequ As System.Net.HttpWebRequest
                Dim urlstring As New Uri(gserverurl & "/AuthorExport.php?adminid=" & gstradminid & "&authorid=" & gstrcandid)
                httpRequ = WebRequest.Create(urlstring)
                Dim post As String = ""
                post = "aid=" & gstrcandid
                Dim postBytes As Byte() = Encoding.UTF8.GetBytes(post)
                httpRequ.Method = "POST"
                httpRequ.ContentType = "application/x-www-form-urlencoded"
                ' The author id goes both in the query string and in the form-encoded body
                ' "aid=...". The request stream must be written and closed before GetResponse is
                ' called.
                Dim dataStream As Stream = httpRequ.GetRequestStream()
                dataStream.Write(postBytes, 0, postBytes.Length)
                dataStream.Close()
                Using response As WebResponse = httpRequ.GetResponse()
                dataStream = response.GetResponseStream()
                Using reader As New StreamReader(dataStream)
                Dim datastring As String = reader.ReadToEnd()
                ' The server signals an account without exams with this exact text. Any other body
                ' is taken whole, without parsing, as the name of the backup file to fetch over
                ' FTP. Exit Sub inside the Using blocks still disposes the reader and the
                ' response.
                If datastring = "No Exams are assigned to this author" Then
                    MsgBox("No exams are assigned to this author", MsgBoxStyle.Information, "backup server data")
                    Exit Sub
                End If
                strsavefilelistid = datastring

                progcnt = progcnt + 20
                ProgressBar1.Value = progcnt
                ' The download runs inside this Try. DownloadFile only catches WebException, so
                ' file or other errors from it end up in the message box below.
                proctodownload_userbackup(strsavefilelistid)
                reader.Close()
                dataStream.Close()
                response.Close()
                End Using
                End Using
            Else
                ' No request is made when no network interface is up. GetIsNetworkAvailable does
                ' not test whether the server itself can be reached.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The FTP source is built from functoretfinalftppath and the name the server returned. The
    ''' local target goes in the application folder. An empty name does nothing and leaves the bar
    ''' where it is.
    ''' </summary>
    Private Sub proctodownload_userbackup(ByVal strtmpfilename As String)
        Dim ftppath As String = functoretfinalftppath()

        Dim strftpfilepath As String = ftppath & "/" & strtmpfilename
        progcnt = progcnt + 10
        ProgressBar1.Value = progcnt
        Dim strdestfilepath As String = ""
        If Not strtmpfilename = "" Then
            strdestfilepath = App_path() & "\" & strtmpfilename
            ' GetFullPath resolves "." and "..", so the name can be checked against the
            ' application folder. The trailing separator makes a sibling folder such as
            ' "C:\app2\x.zip" fail the prefix test against "C:\app\". Example: "..\x.zip" resolves
            ' outside the folder and is rejected.
            Dim strbasefullpath As String = System.IO.Path.GetFullPath(App_path() & "\")
            If Not strbasefullpath.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then
                strbasefullpath = strbasefullpath & System.IO.Path.DirectorySeparatorChar
            End If
            Dim strdestfullpath As String = System.IO.Path.GetFullPath(strdestfilepath)
            If Not strdestfullpath.StartsWith(strbasefullpath, StringComparison.OrdinalIgnoreCase) Then
                MsgBox("Unable to take backup , invalid backup file name received from server", MsgBoxStyle.Information, "backup failure")
                ProgressBar1.Visible = False
                Exit Sub
            End If
            strdestfilepath = strdestfullpath
            ' An earlier file with the same name is removed first. FileStream with FileMode.Create
            ' would also overwrite it.
            If checkfor_fileexists(strdestfilepath) = True Then procto_delete_file(strdestfilepath)
            progcnt = progcnt + 10
            ProgressBar1.Value = progcnt
            DownloadFile(strftpfilepath, strdestfilepath)
        End If
    End Sub

    ''' <summary>
    ''' Downloads in 2048-byte blocks until Read returns 0. On a NotLoggedIn reply it shows
    ''' frmftplogin and jumps back to Altered to retry, reading gstrserusername and gstrserpasswd
    ''' again on each attempt. intcnt counts the login dialogs: failures at 0, 1 and 2 each show
    ''' one, and a failure at 3 gives "Login failed or canceled", so at most three logins are
    ''' offered.
    ''' </summary>
    Private Sub DownloadFile(ByVal ftpSourceFilePath As String, ByVal localDestinationFilePath As String)
        Dim intbytesRead As Integer = 0
        Dim buffer As Byte() = New Byte(2047) {}
        Dim intcnt As Integer = 0
        Dim blnloginbox As Boolean = False
        ' checkfor_ftploginfile runs once, before the first attempt. Retries jump past it.
        checkfor_ftploginfile()
Altered:
        If blnloginbox = True Then
            Dim frmftplogin As New frmftplogin
            frmftplogin.ShowDialog()
            blnloginbox = False
            intcnt = intcnt + 1
        End If
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
        ' Math.Min keeps the value within Maximum, because ProgressBar.Value throws
        ' ArgumentOutOfRangeException above it. Each retry adds another 20.
        progcnt = Math.Min(progcnt + 20, ProgressBar1.Maximum)
        ProgressBar1.Value = progcnt
        Try
            Dim request As FtpWebRequest = DirectCast(FtpWebRequest.Create(New Uri(ftpSourceFilePath)), FtpWebRequest)
            request.Proxy = Nothing
            ' The transfer is passive and binary, with no proxy and KeepAlive off, so each attempt
            ' opens and closes its own control connection.
            request.UsePassive = True
            request.UseBinary = True
            request.KeepAlive = False
            request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            request.Method = WebRequestMethods.Ftp.DownloadFile
            Using ftpresponse As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
            Using reader As Stream = ftpresponse.GetResponseStream()
            Using fs As New FileStream(localDestinationFilePath, FileMode.Create)

            While True
                intbytesRead = reader.Read(buffer, 0, buffer.Length)
                If intbytesRead = 0 Then Exit While
                fs.Write(buffer, 0, intbytesRead)
            End While
            fs.Close()
            End Using
            End Using
            End Using
            ProgressBar1.Value = 100
            MsgBox("Backed up successfuly and backup file is stored in following path" + vbCrLf + (localDestinationFilePath), MsgBoxStyle.Information, "Backup data")
            ProgressBar1.Visible = False
        Catch e As System.Net.WebException
            ' e.Response is Nothing when no server reply arrived, such as on a name lookup
            ' failure. That case shares the message path with a missing file.
            Dim response As FtpWebResponse = DirectCast(e.Response, FtpWebResponse)

            If response Is Nothing OrElse response.StatusCode = System.Net.FtpStatusCode.ActionNotTakenFileUnavailable Then
                MsgBox(e.Message, MsgBoxStyle.Information, "backup failure")
                ProgressBar1.Visible = False
            ElseIf response.StatusCode = System.Net.FtpStatusCode.NotLoggedIn Then
                ' gblnftplogincancel is read here and reset to False when retries stop, so a later
                ' download starts with retries allowed again.
                If intcnt < 3 And gblnftplogincancel = False Then
                    MessageBox.Show(e.Message)
                    blnloginbox = True
                    GoTo Altered
                Else
                    MsgBox("Login failed or canceled")
                    blnloginbox = False
                    gblnftplogincancel = False
                End If
            End If
        End Try
    End Sub

#End Region

#Region "Restore Data"


    ''' <summary>
    ''' A new restore object is made on each click. Because objclsrestore is WithEvents, its
    ''' progress events reach objcls_changeprogressvalue. A non-empty string from
    ''' proctorestore_examdata is an error shown as is. An empty one means success only when
    ''' gblnrestore is True.
    ''' </summary>
    Private Sub butrestore_Click(sender As Object, e As EventArgs) Handles butrestore.Click
        objclsrestore = New clsrestrorebackup
        Dim stroutputstring As String
        Dim strtmptargetpath As String = functoretbackupfilepath()
        Me.Cursor = Cursors.WaitCursor
        If Not strtmptargetpath = "" Then
            Me.Cursor = Cursors.Default
            ProgressBar1.Visible = True
            stroutputstring = objclsrestore.proctorestore_examdata(strtmptargetpath)
        Else
            MsgBox("Operation cancelled or backup file doesn't exist", MsgBoxStyle.Information, "Backup data")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If Not stroutputstring = "" Then
            MsgBox(stroutputstring)
        Else
            ' On success the bar maximum is reset to 100, undoing any change made by
            ' objcls_changeprogressvalue.
            If objclsrestore.gblnrestore = True Then
                ProgressBar1.Maximum = 100
                ProgressBar1.Value = 100
                MsgBox("Restored successfuly", MsgBoxStyle.Information, "Restore backup")
                ProgressBar1.Visible = False
            Else
                MsgBox("Unable to restore,Backup file is empty,please check", MsgBoxStyle.Information, "Restore backup")
                ProgressBar1.Visible = False
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A value above 100 carries a new maximum: 100 is taken off, the result becomes Maximum, and
    ''' the bar is set full. Example: 250 sets Maximum and Value to 150, while 60 just sets Value to
    ''' 60.
    ''' </summary>
    Private Sub objcls_changeprogressvalue(intprgcnt As Integer) Handles objclsrestore.changeprogressvalue
        If intprgcnt > 100 Then
            intprgcnt = intprgcnt - 100
            ProgressBar1.Maximum = intprgcnt
        End If
        ProgressBar1.Value = intprgcnt
    End Sub

    ''' <summary>
    ''' Returns the chosen .zip path, or an empty string on cancel, which butrestore_Click reports
    ''' as cancelled. Before the path is returned, the picked file is passed to copy_thefiles along
    ''' with its bare name.
    ''' </summary>
    Private Function functoretbackupfilepath() As String
        Dim objDialog As New Windows.Forms.OpenFileDialog()
        Dim strselectedtargetpath As String = ""
        objDialog.Title = "Load Backup File"
        objDialog.Filter = "Backup files (*.zip)|*.zip"
        objDialog.DefaultExt = ".zip"
        objDialog.InitialDirectory = App_path()
        If objDialog.ShowDialog() = DialogResult.OK Then
            strselectedtargetpath = objDialog.FileName
            Dim filefullname As String = objDialog.FileName
            filefullname = System.IO.Path.GetFileName(strselectedtargetpath)
            Dim filename As String = System.IO.Path.GetFileName(strselectedtargetpath)
            copy_thefiles(strselectedtargetpath, filename)
        Else
            strselectedtargetpath = ""
        End If
        Return strselectedtargetpath
    End Function

#End Region

#Region "import from csv file"

    ''' <summary>
    ''' Reads the CSV into a table and runs validateData_csvfile. If that returns error text, the
    ''' import stops before any server write and shows the text in frmexcelfileerrorlog. Otherwise
    ''' blank rows are removed and candidate details are fetched from the server. Each row then
    ''' saves its class, section and group before the candidate and its exam group link.
    ''' </summary>
    Private Sub procto_import_candidatedetails_fromcsv(ByVal strexcelfname As String)
        Dim strslno, strname, stremailid, struserid, strpasswd, strprofilepic, strprofilepicfilename As String
        Dim strdialogmessage, strgrpname, strclassname, strsecname, strsubsecname As String
        Dim dtcandidate As System.Data.DataTable
        Dim strerrormsg As String = ""

        Try
            dtcandidate = importcandidatesfromcsvtodatatable(strexcelfname)


            strerrormsg = strerrormsg & validateData_csvfile(dtcandidate)
            If strerrormsg <> "" Then
                Windows.Forms.MessageBox.Show("Error occured while importing from excel file,please refer log file for details")

                Dim objerrorlog As New frmexcelfileerrorlog(strerrormsg)
                objerrorlog.ShowDialog()
                Exit Sub
            End If
            proctodelete_blankrowsfromdatatable(dtcandidate)
            fetch_canddetails_from_server()
            ' gstrdialogtext and blnskipoverwriteall are reset once per import. The dialog sets
            ' gstrdialogtext. After "skipall" or "overwriteall" it is not shown again, so that
            ' last answer is reused for every later duplicate in this file.
            blnskipoverwriteall = False
            gstrdialogtext = ""
            For Each DR As DataRow In dtcandidate.Rows()
                Me.Cursor = Cursors.WaitCursor
                ' Null cells become empty strings, except UserId and ProfilePic, which become
                ' "NA".
                strname = IIf(IsDBNull(DR.Item("Name")) = True, "", DR.Item("Name"))
                struserid = IIf(IsDBNull(DR.Item("UserId")) = True, "NA", DR.Item("UserId"))
                strslno = IIf(IsDBNull(DR.Item("Slno")) = True, "", DR.Item("Slno"))
                stremailid = IIf(IsDBNull(DR.Item("EmailId")) = True, "", DR.Item("EmailId"))
                strpasswd = IIf(IsDBNull(DR.Item("Password")) = True, "", DR.Item("Password"))
                strprofilepic = IIf(IsDBNull(DR.Item("ProfilePic")) = True, "NA", DR.Item("ProfilePic"))
                If Not strprofilepic = "NA" Then
                    strprofilepicfilename = strprofilepic
                End If
                strclassname = IIf(IsDBNull(DR.Item("ClassName")) = True, "", DR.Item("ClassName"))
                strsecname = IIf(IsDBNull(DR.Item("SectionName")) = True, "", DR.Item("SectionName"))
                strsubsecname = IIf(IsDBNull(DR.Item("GroupName")) = True, "", DR.Item("GroupName"))
                ' The class, section and group are saved for every row, including rows whose
                ' candidate is then skipped.
                save_groupdetails_toserver(strclassname)
                save_sectiondetails_toserver(strsecname, strclassname)
                save_subsectiondetails_toserver(strsubsecname, strclassname, strsecname)
                ' A new email id is inserted with trimmed values. An existing one goes to the skip
                ' or overwrite choice below.
                If check_candidateemaild_alreadyexists(stremailid) = False Then
                    strname = Trim(strname)
                    stremailid = Trim(stremailid)
                    strpasswd = Trim(strpasswd)
                    struserid = Trim(struserid)
                    strprofilepic = Trim(strprofilepic)
                    save_candidatedetailsto_server(strname, stremailid, strpasswd, struserid, strprofilepic)
                    save_Tbl_Examgrouplink(strclassname, stremailid, strsecname, strsubsecname)
                ElseIf check_candidateemaild_alreadyexists(stremailid) = True Then
                    If blnskipoverwriteall = False Then
                        strdialogmessage = "Slno: " & strslno & " Candidate already exist do you want to skip or overwrite it"
                        Dim frmdialog As frmdialog = New frmdialog(strdialogmessage)
                        frmdialog.ShowDialog()
                    End If

                    ' "skip" and "skipall" write nothing, while "overwrite" and "overwriteall"
                    ' update the candidate and its group link.
                    If gstrdialogtext <> "" Then
                        If gstrdialogtext = "overwrite" Then
                            blnskipoverwriteall = False
                            update_canddetails_toserver(strname, stremailid, strpasswd, struserid, strprofilepic)

                            save_Tbl_Examgrouplink(strclassname, stremailid, strsecname, strsubsecname)
                        ElseIf gstrdialogtext = "skip" Then
                            blnskipoverwriteall = False
                        ElseIf gstrdialogtext = "skipall" Then
                            blnskipoverwriteall = True
                        ElseIf gstrdialogtext = "overwriteall" Then
                            blnskipoverwriteall = True
                            update_canddetails_toserver(strname, stremailid, strpasswd, struserid, strprofilepic)

                            save_Tbl_Examgrouplink(strclassname, stremailid, strsecname, strsubsecname)
                        End If
                    End If
                End If
            Next
            Me.Cursor = Cursors.Default
            MsgBox("Imported successfully")
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Reads the file from the import_candidates folder under the application folder, using the Jet
    ''' 4.0 text driver. Its Data Source is the folder and the file name acts as the table. HDR=YES
    ''' takes the first row as column names, and FMT=Delimited splits rows on the delimiter. Jet 4.0
    ''' is available only to 32-bit processes. Fill opens and closes the connection itself.
    ''' </summary>
    Private Function importcandidatesfromcsvtodatatable(ByVal strexcelfilename As String) As DataTable
        Dim strconnectionstring As String
        Dim dtcandidate As New System.Data.DataTable
        Dim ListOfSheetsStr As String
        Dim strtmpfilepath As String = App_path() & "\import_candidates\" & strexcelfilename
        Dim filefullname As String = System.IO.Path.GetFullPath(strtmpfilepath)
        Dim filename As String = System.IO.Path.GetFileName(filefullname)
        Dim filedirname As String = System.IO.Path.GetDirectoryName(filefullname)
        strconnectionstring = "Provider=Microsoft.jet.OLEDB.4.0;Data Source=""" & filedirname & "\"";" & "Extended Properties=""text;HDR=YES;FMT=Delimited"""
        ListOfSheetsStr = "SELECT * FROM [" & filename & "]"
        Dim dCandloginAdapter As OleDbDataAdapter
        dCandloginAdapter = New OleDbDataAdapter(ListOfSheetsStr, strconnectionstring)
        dCandloginAdapter.Fill(dtcandidate)
        dCandloginAdapter.Dispose()
        Return dtcandidate
    End Function

#End Region

End Class

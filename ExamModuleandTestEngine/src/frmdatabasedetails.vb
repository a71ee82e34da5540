Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Net.NetworkInformation

''' <summary>
''' Walks an administrator through pointing the application at their own web server and database.
''' The entered server URL, database host, name, credentials and email are posted to scripts on that
''' server. The code then checks the connection, sends a test mail and creates tables, and saves the
''' settings locally in config.inc as five encoded lines. On success it registers the admin account
''' with the account service, uploads the stored config text there under the admin id, and derives
''' ftplogin.enc from config.inc. The Load handler fills the account fields (email, first and last
''' name, password) that those later registration calls send. Every exchange is a form-encoded POST,
''' most replies are read as short numeric status strings, and network errors are caught and shown
''' in message boxes.
''' </summary>
Public Class frmdatabasedetails
    ''' <summary>
    ''' Outcome flag, set first by procto_checkconn and then by procto_creterdbtable;
    ''' butsubmit_Click reads whatever value table creation left to decide whether to finish
    ''' registration.
    ''' </summary>
    Dim blnconfsuc As Boolean
    ''' <summary>
    ''' Password sent when registering the admin; filled on Load from the account service reply, or
    ''' from random_password when that reply is empty or missing.
    ''' </summary>
    Dim strpasswd As String
    ''' <summary>
    ''' Account email from the first line of user\actinfo.txt; sent to the account service when
    ''' fetching the password, registering, and looking up the admin id.
    ''' </summary>
    Dim strtxtemailid As String
    ''' <summary>
    ''' Full user name from the second line of actinfo.txt; fetch_filecontent splits it into
    ''' strfname and strlname.
    ''' </summary>
    Dim strtxtusername As String
    ''' <summary>
    ''' First and last name derived from the user name; a one-word name leaves strlname as "NA".
    ''' </summary>
    Dim strfname As String
    Dim strlname As String
    ''' <summary>
    ''' Server URL read from the fifth line of config.inc by proctoreadfrom_configfile, not from the
    ''' text box; proctoregadmin uses this copy as both its request base and its dlink value.
    ''' </summary>
    Dim strserverurl As String
    ''' <summary>
    ''' Set only when the first config post throws, so butsubmit_Click can stop before any later
    ''' step runs.
    ''' </summary>
    Dim blnupdconffail As Boolean
    ''' <summary>
    ''' The later steps read config.inc, which is written only inside procto_creterdbtable when
    ''' table creation succeeds, so registration, upload and the ftp file must stay after it.
    ''' </summary>
    Private Sub butsubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsubmit.Click
        If validate_fields() = False Then
            Exit Sub
        End If
        ' Cleared on every attempt so a failure from an earlier press doesn't block this one.
        blnupdconffail = False
        proctoupdateconfigfile()
        ' Having no network returns from proctoupdateconfigfile without setting the flag, so in
        ' that case the flow continues.
        If blnupdconffail = True Then
            Exit Sub
        End If
        ' The second post has no failure flag; its errors are shown and the flow goes on
        ' regardless.
        proctoupdateconfigfile1()
        ' Its result lives only in blnconfsuc, which procto_creterdbtable overwrites on replies 0,
        ' 1 and 2.
        procto_checkconn()
        ' False covers the user choosing to retry, a reply other than 0 or 1, no network, or an
        ' exception; the user can press Submit again.
        If check_test_mail() = False Then
            Exit Sub
        End If
        procto_creterdbtable()

        If blnconfsuc = True Then
            MsgBox("Configuration success", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Database configuration")
            ' proctoregadmin reloads strserverurl from the freshly written config.inc,
            ' update_adminconf_newserver uploads that same file, and update_ftploginfile copies
            ' its user and password lines.
            proctoregadmin()
            update_adminconf_newserver()
            update_ftploginfile()
            Me.Close()
        Else
            MsgBox("Configuration failed", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Database configuration")

        End If
    End Sub
    ''' <summary>
    ''' Checks the fields in screen order and stops at the first problem, focusing that box. Exit
    ''' Function returns the default False, so blnvalidate is only read on the final Return, which
    ''' is True once every field is filled and the email passes IsValidEmail.
    ''' </summary>
    Private Function validate_fields() As Boolean
        Dim blnvalidate As Boolean = True

        If txtserverurl.Text = "" Then
            MsgBox("Please enter the server URL", MsgBoxStyle.Information, "Server URL")
            txtserverurl.Focus()
            blnvalidate = False
            Exit Function
        End If
        If txtdatabasename.Text = "" Then
            MsgBox("Please enter the database name", MsgBoxStyle.Information, "Database configuration")
            txtdatabasename.Focus()
            blnvalidate = False
            Exit Function
        End If
        If txtusername.Text = "" Then
            MsgBox("Please enter the user name", MsgBoxStyle.Information, "User name")
            txtusername.Focus()
            blnvalidate = False
            Exit Function
        End If
        If txtpassword.Text = "" Then
            MsgBox("Please enter the password", MsgBoxStyle.Information, "Password")
            txtpassword.Focus()
            blnvalidate = False
            Exit Function
        End If
        If txtdatabasehost.Text = "" Then
            MsgBox("Please enter the database host", MsgBoxStyle.Information, "Database configuration")
            txtdatabasehost.Focus()
            blnvalidate = False
            Exit Function
        End If
        If txtemailid.Text = "" Then
            MsgBox("Email Id cannot be blank", MsgBoxStyle.Information, "Email-id")
            txtemailid.Focus()
            blnvalidate = False
            Exit Function
        Else
            ' Reached only for a non-empty email, so IsValidEmail never sees an empty string from
            ' here.
            If IsValidEmail(txtemailid.Text) = False Then
                MsgBox("Please check the email id", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Invalid Email id")
                blnvalidate = False
                txtemailid.Focus()
                Exit Function
            End If
        End If
        Return blnvalidate
    End Function
    ''' <summary>
    ''' Posts the five entered values to updateconfig.php under the keys dth, dtu, dtp, dtb and dte.
    ''' The reply text is read but not examined, so only an exception counts as failure.
    ''' </summary>
    Private Sub proctoupdateconfigfile()
        Dim strcon As String = ""
        Dim strdbname As String = txtdatabasename.Text
        Dim strdbhost As String = txtdatabasehost.Text
        Dim strdbuser As String = txtusername.Text
        Dim strdbpasswd As String = txtpassword.Text
        Dim strserver As String = txtserverurl.Text
        Dim stremailid As String = txtemailid.Text
        Try
            ' GetIsNetworkAvailable only reports whether some network interface is up; when none
            ' is, the method returns silently.
            If NetworkInterface.GetIsNetworkAvailable() Then
                '--------This is generic code that needs to be placed before any webrequet call--------'
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                '-------------------------------------------------------------------------------------'
                Dim streamresponse As Stream = Nothing
                ' New Uri needs an absolute address, so a server URL typed without a scheme throws
                ' here and lands in the Catch, setting blnupdconffail.
                Dim requrl = New Uri(strserver & "/updateconfig.php")
                Dim myHttpWebrequest As HttpWebRequest = WebRequest.Create(requrl)
                Dim params As String = ""
                ' Each value is URL-encoded so characters such as "&" or "=" in a password stay
                ' inside their own field; for example a password of a&b is sent as a%26b.
                params = "&dth=" & WebUtility.UrlEncode(strdbhost) & "&dtu=" & WebUtility.UrlEncode(strdbuser) & "&dtp=" & WebUtility.UrlEncode(strdbpasswd) & "&dtb=" & WebUtility.UrlEncode(strdbname) & "&dte=" & WebUtility.UrlEncode(stremailid)
                Dim encoding As New UTF8Encoding
                Dim bytebuffer As Byte() = encoding.GetBytes(params)
                myHttpWebrequest.Method = "POST"
                myHttpWebrequest.ContentType = "application/x-www-form-urlencoded"
                Dim newstream As Stream = myHttpWebrequest.GetRequestStream()
                newstream.Write(bytebuffer, 0, bytebuffer.Length)
                newstream.Close()
                ' An HTTP error status makes GetResponse throw, which the Catch turns into
                ' blnupdconffail.
                Dim response As WebResponse = myHttpWebrequest.GetResponse()
                newstream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(newstream)
                Dim responseread As String = reader.ReadToEnd()
                reader.Close()
                newstream.Close()
                response.Close()
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            blnupdconffail = True
        End Try
    End Sub
    ''' <summary>
    ''' Sends the same five fields as proctoupdateconfigfile but to updateconfig1.php; exceptions
    ''' are shown but do not stop butsubmit_Click.
    ''' </summary>
    Private Sub proctoupdateconfigfile1()
        Dim strcon As String = ""
        Dim strdbname As String = txtdatabasename.Text
        Dim strdbhost As String = txtdatabasehost.Text
        Dim strdbuser As String = txtusername.Text
        Dim strdbpasswd As String = txtpassword.Text
        Dim strserver As String = txtserverurl.Text
        Dim stremailid As String = txtemailid.Text
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                '--------This is generic code that needs to be placed before any webrequet call--------'
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                '-------------------------------------------------------------------------------------'
                Dim streamresponse As Stream = Nothing
                Dim requrl = New Uri(strserver & "/updateconfig1.php")
                Dim myHttpWebrequest As HttpWebRequest = WebRequest.Create(requrl)
                Dim params As String = ""
                params = "&dth=" & WebUtility.UrlEncode(strdbhost) & "&dtu=" & WebUtility.UrlEncode(strdbuser) & "&dtp=" & WebUtility.UrlEncode(strdbpasswd) & "&dtb=" & WebUtility.UrlEncode(strdbname) & "&dte=" & WebUtility.UrlEncode(stremailid)
                Dim encoding As New UTF8Encoding
                Dim bytebuffer As Byte() = encoding.GetBytes(params)
                myHttpWebrequest.Method = "POST"
                myHttpWebrequest.ContentType = "application/x-www-form-urlencoded"
                Dim newstream As Stream = myHttpWebrequest.GetRequestStream()
                newstream.Write(bytebuffer, 0, bytebuffer.Length)
                newstream.Close()
                Dim response As WebResponse = myHttpWebrequest.GetResponse()
                newstream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(newstream)
                Dim responseread As String = reader.ReadToEnd()
                reader.Close()
                newstream.Close()
                response.Close()
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Posts an empty body to dbtest.php. Reply "0" shows a failure and clears blnconfsuc, "1" sets
    ''' it, and any other reply, no network or an exception leaves it unchanged.
    ''' </summary>
    Private Sub procto_checkconn()
        Dim strserverurl = txtserverurl.Text
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                '--------This is generic code that needs to be placed before any webrequet call--------'
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                '-------------------------------------------------------------------------------------'
                Dim streamresponse As Stream = Nothing
                Dim requrl = New Uri(strserverurl & "/dbtest.php")
                Dim myHttpWebrequest As HttpWebRequest = WebRequest.Create(requrl)
                Dim params As String = ""
                Dim encoding As New UTF8Encoding
                Dim bytebuffer As Byte() = encoding.GetBytes(params)
                myHttpWebrequest.Method = "POST"
                myHttpWebrequest.ContentType = "application/x-www-form-urlencoded"
                Dim newstream As Stream = myHttpWebrequest.GetRequestStream()
                newstream.Write(bytebuffer, 0, bytebuffer.Length)
                newstream.Close()
                Dim response As WebResponse = myHttpWebrequest.GetResponse()
                newstream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(newstream)
                Dim responseread As String = reader.ReadToEnd()
                ' Each branch that leaves early closes the reader, stream and response first,
                ' matching the normal path below.
                If responseread = "0" Then
                    MsgBox("Connection failed", MsgBoxStyle.Information, "Connection failure")
                    reader.Close()
                    newstream.Close()
                    response.Close()
                    blnconfsuc = False
                    Exit Sub
                ElseIf responseread = "1" Then
                    blnconfsuc = True
                End If

                reader.Close()
                newstream.Close()
                response.Close()
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Posts an empty body to AuthorCreatedbCommon.php. Replies "0" (no database connection) and
    ''' "2" (tables not created) clear blnconfsuc and return before anything is saved. "1" sets the
    ''' flag, and any other reply keeps its previous value; both of those fall through to write
    ''' config.inc.
    ''' </summary>
    Private Sub procto_creterdbtable()
        Dim strserverurl = txtserverurl.Text
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                '--------This is generic code that needs to be placed before any webrequet call--------'
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                '-------------------------------------------------------------------------------------'
                Dim streamresponse As Stream = Nothing
                Dim requrl = New Uri(strserverurl & "/AuthorCreatedbCommon.php")
                Dim myHttpWebrequest As HttpWebRequest = WebRequest.Create(requrl)
                Dim params As String = ""
                Dim encoding As New UTF8Encoding
                Dim bytebuffer As Byte() = encoding.GetBytes(params)
                myHttpWebrequest.Method = "POST"
                myHttpWebrequest.ContentType = "application/x-www-form-urlencoded"
                Dim newstream As Stream = myHttpWebrequest.GetRequestStream()
                newstream.Write(bytebuffer, 0, bytebuffer.Length)
                newstream.Close()
                Dim response As WebResponse = myHttpWebrequest.GetResponse()
                newstream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(newstream)
                Dim responseread As String = reader.ReadToEnd()
                If responseread = "0" Then
                    MsgBox("Connection to mysql failed", MsgBoxStyle.Information, "connection failure")
                    reader.Close()
                    newstream.Close()
                    response.Close()
                    blnconfsuc = False
                    Exit Sub
                ElseIf responseread = "1" Then
                    blnconfsuc = True
                ElseIf responseread = "2" Then
                    MsgBox("Could not create required tables", MsgBoxStyle.Information, "Database configuration")
                    blnconfsuc = False
                    reader.Close()
                    newstream.Close()
                    response.Close()
                    Exit Sub
                End If
                ' The local config is rewritten only after a reply other than 0 or 2, so a failed
                ' setup or an exception keeps the previous config.inc.
                proctowritetoconfigfile()
                reader.Close()
                newstream.Close()
                response.Close()
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces config.inc with five lines, each passed through base64Encode, in the order host,
    ''' user, password, database name, server URL. Readers index by that position: 1 and 2 in
    ''' update_ftploginfile, 3 in check_configfileexists, 4 in proctoreadfrom_configfile. Changing
    ''' the order breaks all of them.
    ''' </summary>
    Private Sub proctowritetoconfigfile()
        Dim strcon As String = ""
        Dim strdbname As String = txtdatabasename.Text
        Dim strdbhost As String = txtdatabasehost.Text
        Dim strdbuser As String = txtusername.Text
        Dim strdbpasswd As String = txtpassword.Text
        Dim strserverurl As String = txtserverurl.Text
        Dim strfname As String = App_programdatapath() & "\config.inc"
        Dim shSettings As StreamWriter
        If File.Exists(strfname) Then
            procto_delete_file(strfname)
        End If
        shSettings = New StreamWriter(strfname)
        strdbhost = base64Encode(strdbhost)
        shSettings.WriteLine(strdbhost)
        strdbuser = base64Encode(strdbuser)
        shSettings.WriteLine(strdbuser)
        strdbpasswd = base64Encode(strdbpasswd)
        shSettings.WriteLine(strdbpasswd)
        strdbname = base64Encode(strdbname)
        shSettings.WriteLine(strdbname)
        strserverurl = base64Encode(strserverurl)
        shSettings.WriteLine(strserverurl)
        shSettings.Close()
    End Sub
    ''' <summary>
    ''' Does nothing when the file is absent, so callers may pass a path that may not exist.
    ''' </summary>
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) = True Then
            File.Delete(strfname)
        End If
    End Sub

    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removing config.inc makes the next load show "Default db on Default server", and makes
    ''' proctoreadfrom_configfile clear the global server settings.
    ''' </summary>
    Private Sub butdefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdefault.Click
        Dim strfname As String = App_programdatapath() & "\config.inc"
        If File.Exists(strfname) = True Then
            procto_delete_file(strfname)
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a close with CloseReason.UserClosing resets gblnpreview and disposes the form; e.Cancel
    ''' is written back with the value it had on entry, so the close is not cancelled.
    ''' </summary>
    Private Sub frmdatabasedetails_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel = e.Cancel
        Dim reason = e.CloseReason

        Select Case reason
            Case CloseReason.UserClosing
                gblnpreview = False
                Me.Dispose()
                e.Cancel = cancel
        End Select
    End Sub

    ''' <summary>
    ''' proctoreadfrom_file must run before functo_fetchpasswd because the fetch sends
    ''' strtxtemailid, which that read fills. The test against "" is also true when the fetch
    ''' returns Nothing (no network or an error), since Visual Basic string comparison treats
    ''' Nothing as empty.
    ''' </summary>
    Private Sub frmdatabasedetails_Load(sender As Object, e As EventArgs) Handles Me.Load
        check_configfileexists()
        proctoreadfrom_file()
        procto_addlogo()
        strpasswd = functo_fetchpasswd()
        If strpasswd = "" Then
            strpasswd = random_password()
        End If
    End Sub
    ''' <summary>
    ''' Decodes each config.inc line into an array that always keeps one spare slot, so UBound
    ''' equals the number of lines read. With more than three lines it shows the database name from
    ''' line four and the text from functo_display_domainname; a missing file shows the default
    ''' label.
    ''' </summary>
    Private Sub check_configfileexists()
        Dim strfilename As String = "config.inc"
        Dim fileReader As String
        Dim strarray(0) As String
        Dim strdbnames As String
        Dim domainname As String
        Dim strfile = (App_programdatapath() & "\" & strfilename)
        If File.Exists(strfile) Then
            Dim fsfile As FileStream = New FileStream(strfile, FileMode.Open, FileAccess.Read)
            Dim srfile As StreamReader = New StreamReader(fsfile)
            While srfile.Peek <> -1
                fileReader = srfile.ReadLine()
                fileReader = Trim(fileReader)
                fileReader = base64Decode(fileReader)
                strarray(UBound(strarray, 1)) = fileReader
                ' After five lines the array has six slots and UBound is 5; the last slot stays
                ' empty.
                ReDim Preserve strarray(UBound(strarray, 1) + 1)
            End While
            srfile.Close()
            ' With exactly four lines, strarray(4) is the empty spare slot, so the read below
            ' cannot go out of range.
            If UBound(strarray, 1) > 3 Then
                strdbnames = strarray(3)
                domainname = strarray(4)
                domainname = functo_display_domainname()
                lblcurrentconfiguration.Text = "Current Configuration: " & strdbnames & " db on " & domainname
            End If


        Else
            lblcurrentconfiguration.Text = "Current Configuration: Default db on Default server"

        End If
    End Sub
    ''' <summary>
    ''' Returns the last two dot-separated labels of the URL's host, or the whole host when it has
    ''' one dot or none. A URL without "//" gets an explanatory message instead of a domain.
    ''' </summary>
    Private Function functoretdomainname_fromurl(strurl As String) As String
        Dim strdomain As String = ""
        Dim strorgurl As String = strurl
        If strorgurl.Contains("//") Then
            Dim urlparts As String() = strorgurl.Split("/")
            strdomain = urlparts(2)
            Dim dotptr As Integer = urlparts(2).LastIndexOf("."c)
            Dim startptr As Integer = dotptr - 1
            ' For host x.y.z the last dot is at index 3, so the scan starts at 2 and finds a dot
            ' at 1, giving Substring(2, 3) = "y.z". A host without dots gets dotptr -1, so the
            ' loop never runs.
            For i As Integer = startptr To 0 Step -1
                If urlparts(2)(i) = "." Then
                    strdomain = urlparts(2).Substring(i + 1, urlparts(2).Count - (i + 1))
                    Exit For
                End If
            Next
        Else
            strdomain = "Unable to extract Domain information."
        End If
        Return strdomain
    End Function
    ''' <summary>
    ''' Posts op=11 and the stored email to desktop_login.php at the fixed service URL in
    ''' stremailfid, and returns the reply text unchanged. With no network or an exception it shows
    ''' a message and returns Nothing.
    ''' </summary>
    Private Function functo_fetchpasswd() As String
        Dim str_verifyact As String = "11"
        Dim stremailfid As String = "https://www.testvendor.example/Laas"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim streamresponse As Stream = Nothing
                Dim requrl = New Uri(stremailfid & "/desktop_login.php")
                Dim myHttpWebrequest As HttpWebRequest = WebRequest.Create(requrl)
                Dim params As String = ""
                params = "&op=" & str_verifyact & "&uemail=" & strtxtemailid
                Dim encoding As New UTF8Encoding
                Dim bytebuffer As Byte() = encoding.GetBytes(params)
                myHttpWebrequest.Method = "POST"
                myHttpWebrequest.ContentType = "application/x-www-form-urlencoded"
                Dim newstream As Stream = myHttpWebrequest.GetRequestStream()
                newstream.Write(bytebuffer, 0, bytebuffer.Length)
                newstream.Close()
                Dim response As WebResponse = myHttpWebrequest.GetResponse()
                newstream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(newstream)
                Dim responseread As String = reader.ReadToEnd()
                reader.Close()
                newstream.Close()
                response.Close()
                Return responseread
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Loads the account email and name from user\actinfo.txt. When that file is missing it calls
    ''' GetEmailFile once and reads only if the file now exists; otherwise the fields stay Nothing.
    ''' </summary>
    Private Sub proctoreadfrom_file()
        Dim strfilename As String = "user\actinfo.txt"
        Dim strpath As String
        strpath = (App_programdatapath() & "\" & strfilename)
        If File.Exists(strpath) Then
            fetch_filecontent(strpath)
        Else
            ' If user has not registered -get email and username from server for loggedin user
            GetEmailFile()
            If File.Exists(strpath) Then
                fetch_filecontent(strpath)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads trimmed lines, with the first taken as the email and the second as the full name. The
    ''' name is split on spaces: "A B" gives strfname "A" and strlname "B", "A B C" also gives "A"
    ''' and "B" because later words are dropped, and a single word gives strlname "NA".
    ''' </summary>
    Private Sub fetch_filecontent(strfilepath As String)
        Dim fs As FileStream = New FileStream(strfilepath, FileMode.Open, FileAccess.Read)
        Dim sr As StreamReader = New StreamReader(fs)
        Dim fileReader As String
        Dim strarray(0) As String
        While sr.Peek <> -1
            fileReader = sr.ReadLine()
            fileReader = Trim(fileReader)
            strarray(UBound(strarray, 1)) = fileReader
            ReDim Preserve strarray(UBound(strarray, 1) + 1)
        End While
        sr.Close()
        ' With only one line, strarray(1) is the empty spare slot, so the user name becomes "".
        If UBound(strarray, 1) > 0 Then
            strtxtemailid = strarray(0)
            strtxtusername = strarray(1)
        End If
        Dim word As String() = Split(strtxtusername, " ")
        If UBound(word, 1) > 0 Then
            strfname = word(0)
            strlname = word(1)
        Else
            strfname = strtxtusername
            strlname = "NA"
        End If
    End Sub
    ''' <summary>
    ''' Reloads strserverurl from config.inc, then posts op=1 with the names, email, password and
    ''' that URL (as dlink) to desktop_login.php on the configured server. Replies 0 and 1 pass
    ''' silently, 2 and 3 explain account activation, and 4 and 5 show a message and return early.
    ''' Nothing is returned, so butsubmit_Click continues whatever the outcome.
    ''' </summary>
    Private Sub proctoregadmin()
        proctoreadfrom_configfile()
        Dim str_verifyact As String = "1"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                '--------This is generic code that needs to be placed before any webrequet call--------'
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                '-------------------------------------------------------------------------------------'
                Dim streamresponse As Stream = Nothing
                Dim requrl = New Uri(strserverurl & "/desktop_login.php")
                Dim myHttpWebrequest As HttpWebRequest = WebRequest.Create(requrl)
                Dim params As String = ""
                params = "&op=" & str_verifyact & "&fname=" & strfname & "&lname=" & strlname & "&uemail=" & strtxtemailid & "&pwd=" & strpasswd & "&dlink=" & strserverurl
                Dim encoding As New UTF8Encoding
                Dim bytebuffer As Byte() = encoding.GetBytes(params)
                myHttpWebrequest.Method = "POST"
                myHttpWebrequest.ContentType = "application/x-www-form-urlencoded"
                Dim newstream As Stream = myHttpWebrequest.GetRequestStream()
                newstream.Write(bytebuffer, 0, bytebuffer.Length)
                newstream.Close()
                Dim response As WebResponse = myHttpWebrequest.GetResponse()
                newstream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(newstream)
                Dim responseread As String = reader.ReadToEnd()
                If responseread = "0" Then
                ElseIf responseread = "1" Then
                ElseIf responseread = "2" Then
                    MsgBox("Your account is not activated.Please activate your account by clicking link in Email is sent to your Registered Email ID.", MsgBoxStyle.Information, "activate account")
                ElseIf responseread = "3" Then
                    MsgBox("You Email ID is now registered.Please activate your account by clicking link in Email is sent to your Registered Email ID.", MsgBoxStyle.Information, "activate account")
                ElseIf responseread = "4" Then
                    MsgBox("Could not register administrator account, please try again", MsgBoxStyle.Information, "could not register admin")
                    reader.Close()
                    newstream.Close()
                    response.Close()
                    Exit Sub
                ElseIf responseread = "5" Then
                    MsgBox("Admin is registered, but could not send activation Email, please ask your server admin to check Emails folder on server", MsgBoxStyle.Information, "admin registered")
                    reader.Close()
                    newstream.Close()
                    response.Close()
                    Exit Sub

                End If
                reader.Close()
                newstream.Close()
                response.Close()
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' With at least four lines, strserverurl takes index 4, which is the empty spare slot when
    ''' there are exactly four. A missing file clears the three global server settings and leaves
    ''' strserverurl unchanged.
    ''' </summary>
    Private Sub proctoreadfrom_configfile()
        Dim strfilename As String = "config.inc"
        Dim fileReader As String
        Dim strarray(0) As String
        Dim strfile = (App_programdatapath() & "\" & strfilename)
        If File.Exists(strfile) Then
            Dim fsfile As FileStream = New FileStream(strfile, FileMode.Open, FileAccess.Read)
            Dim srfile As StreamReader = New StreamReader(fsfile)
            While srfile.Peek <> -1
                fileReader = srfile.ReadLine()
                fileReader = Trim(fileReader)
                fileReader = base64Decode(fileReader)
                strarray(UBound(strarray, 1)) = fileReader
                ReDim Preserve strarray(UBound(strarray, 1) + 1)
            End While
            srfile.Close()
            If UBound(strarray, 1) > 3 Then
                strserverurl = strarray(4)
            End If
        Else
            gstrserusername = ""
            gstrserpasswd = ""
            gserverurl = ""
        End If
    End Sub
    Private Function IsValidEmail(ByVal Email As String) As Boolean
        'Detect valid email address.
        'make sure email is all letters and numbers.
        If IsAlphaNum(Email) Then
            'initialize variable to true before checking the criteria.
            IsValidEmail = True
            Dim lngPosIsAt As Integer, lngPosBIsAt As Integer, lngPosIsPeriod As Integer
            Dim lngPosDoubleDots As Integer, lngPosBPeriod As Integer, lngPosAtPeriod As Integer
            Dim lngPosSpace As Integer = InStr(1, Email, " ", CompareMethod.Text)
            'first and last @ must be the same, so only one @ is allowed
            lngPosBIsAt = InStrRev(Email, "@", -1, CompareMethod.Text)
            lngPosIsAt = InStr(1, Email, "@", CompareMethod.Text)
            lngPosAtPeriod = InStr(1, Email, "@.", CompareMethod.Text)
            lngPosBPeriod = InStr(1, Email, ".@", CompareMethod.Text)
            lngPosIsPeriod = InStr(lngPosIsAt + 2, Email, ".", CompareMethod.Text)
            ' Double dots are searched for only from two characters past the "@", so the check
            ' covers the domain part.
            lngPosDoubleDots = InStr(lngPosIsAt + 2, Email, "..", CompareMethod.Text)
            'now check for other invalid combinations
            If lngPosAtPeriod > 0 Or lngPosBPeriod > 0 Or lngPosBIsAt <> lngPosIsAt Or lngPosSpace > 0 Or lngPosIsAt = 0 Or lngPosIsPeriod = 0 Or lngPosDoubleDots > 0 Or Strings.Right(Email, 1) = "." Then
                IsValidEmail = False
            End If
        Else
            IsValidEmail = False
        End If
    End Function

    ''' <summary>
    ''' The Like pattern matches any string containing a character other than a digit, a letter,
    ''' ".", "@", "_" or "-". Such a string returns False, and an empty string returns True.
    ''' </summary>
    Private Function IsAlphaNum(ByVal sString As String) As Boolean
        'Returns true if only letters, numbers and characters: (.@_-) are in sString
        'check for bad characters
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            'invalid data found, exit the function
            IsAlphaNum = False
            Exit Function
        End If
        IsAlphaNum = True
    End Function
    Private Function check_emailid_matchesdomain(ByVal struseremailid As String) As Boolean
        Dim blnemailidmatch As Boolean = True
        Dim strdomainfruserid() As String
        Dim strdomainuserid As String
        Dim strdomain As String
        strdomainuserid = ""
        strdomainfruserid = Split(struseremailid, "@")
        If UBound(strdomainfruserid, 1) > 0 Then
            strdomainuserid = strdomainfruserid(1)
        Else
            strdomainuserid = ""
        End If
        strdomain = txtserverurl.Text
        strdomain = functoretdomainname_fromurl(strdomain)
        If strdomainuserid <> strdomain Then
            blnemailidmatch = False
        End If
        Return blnemailidmatch
    End Function
    ''' <summary>
    ''' Posts the derived domain and the entered email to testmail.php. Reply "1" returns True.
    ''' Reply "0" asks whether to retry: Yes returns False so butsubmit_Click stops and Submit can
    ''' be pressed again, while No warns and returns True so setup proceeds without mail. Other
    ''' replies, no network or an exception return the default False.
    ''' </summary>
    Private Function check_test_mail() As Boolean
        Dim strserverurl As String
        Dim strdomain As String
        Dim strtxtemailid As String
        strserverurl = txtserverurl.Text
        strdomain = functoretdomainname_fromurl(strserverurl)
        strtxtemailid = txtemailid.Text

        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                '--------This is generic code that needs to be placed before any webrequet call--------'
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                '-------------------------------------------------------------------------------------'

                Dim streamresponse As Stream = Nothing
                Dim requrl = New Uri(strserverurl & "/testmail.php")
                Dim myHttpWebrequest As HttpWebRequest = WebRequest.Create(requrl)
                Dim params As String = ""
                params = "&dth=" & strdomain & "&uemail=" & strtxtemailid
                Dim encoding As New UTF8Encoding
                Dim bytebuffer As Byte() = encoding.GetBytes(params)
                myHttpWebrequest.Method = "POST"
                myHttpWebrequest.ContentType = "application/x-www-form-urlencoded"
                Dim newstream As Stream = myHttpWebrequest.GetRequestStream()
                newstream.Write(bytebuffer, 0, bytebuffer.Length)
                newstream.Close()
                Dim response As WebResponse = myHttpWebrequest.GetResponse()
                newstream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(newstream)
                Dim responseread As String = reader.ReadToEnd()
                If responseread = "0" Then
                    Dim intval As Integer
                    ' ChrW(160) joins the two halves with a non-breaking space.
                    intval = MsgBox("We were unable to send a test email, please ensure that the mail program" & ChrW(160) &
                                            "is running on the server. Do you want to try again?", MsgBoxStyle.YesNo, "test email")
                    reader.Close()
                    newstream.Close()
                    response.Close()
                    If intval = MsgBoxResult.Yes Then

                        check_test_mail = False
                        Exit Function
                    Else
                        MsgBox("You will not receive any emails sent out while using Author module.", MsgBoxStyle.Information, "check email")
                        Return True
                    End If
                ElseIf responseread = "1" Then
                    check_test_mail = True
                End If
                reader.Close()
                newstream.Close()
                response.Close()
            Else
                Exit Function
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Prefers custombanner.png in the application folder and otherwise loads banner.png, which is
    ''' not checked for existence, so it must be present.
    ''' </summary>
    Private Sub procto_addlogo()
        If File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
            PictureBox1.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/custombanner.png")
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            PictureBox1.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/banner.png")
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        End If
    End Sub
    ''' <summary>
    ''' Fetches the admin id first and returns without uploading when it is Nothing. Otherwise it
    ''' posts the whole config.inc text, still in its stored encoded lines and URL-encoded, as dth
    ''' together with op=1 and the admin id to autoconfig.php at the fixed service URL. The reply is
    ''' read but not acted on.
    ''' </summary>
    Private Sub update_adminconf_newserver()
        Dim strfilename As String = "config.inc"
        Dim strfile As String = App_programdatapath() & "\" & strfilename
        Dim strdataincfile As String = ""
        Dim strOp As String = "1"
        Dim strserverurl As String = Me.strserverurl
        Dim stradminid As String
        ' Nothing comes back only for no network or a failure before the reply; an empty reply
        ' string passes this check.
        stradminid = fetch_adminid_from_server()
        If stradminid Is Nothing Then
            Exit Sub
        End If
        Try
            ' ReadAllText sits inside the Try, so a missing config.inc is shown as a message
            ' rather than escaping.
            strdataincfile = System.IO.File.ReadAllText(strfile)
            If NetworkInterface.GetIsNetworkAvailable() Then
                '--------This is generic code that needs to be placed before any webrequet call--------'
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                '-------------------------------------------------------------------------------------'
                Dim streamresponse As Stream = Nothing
                Dim requrl = New Uri("https://www.testvendor.example/Laas/autoconfig.php")
                Dim myHttpWebrequest As HttpWebRequest = WebRequest.Create(requrl)
                Dim params As String = ""
                params = "&op=" & strOp & "&dth=" & WebUtility.UrlEncode(strdataincfile) & "&adminid=" & stradminid
                Dim encoding As New UTF8Encoding
                Dim bytebuffer As Byte() = encoding.GetBytes(params)
                myHttpWebrequest.Method = "POST"
                myHttpWebrequest.ContentType = "application/x-www-form-urlencoded"
                Dim newstream As Stream = myHttpWebrequest.GetRequestStream()
                newstream.Write(bytebuffer, 0, bytebuffer.Length)
                newstream.Close()

                Dim response As WebResponse = myHttpWebrequest.GetResponse()
                newstream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(newstream)
                Dim responseread As String = reader.ReadToEnd()
                If responseread = "1" Then
                ElseIf responseread = "2" Then
                End If
                reader.Close()
                newstream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Posts op=5 and the stored email to AuthorCreatedb.php at the fixed service URL and returns
    ''' the reply text through the function name. With no network or an exception that name is never
    ''' assigned, so the result is Nothing.
    ''' </summary>
    Private Function fetch_adminid_from_server() As String
        Dim stradminid As String = ""
        Dim strOp As String = "5"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                '--------This is generic code that needs to be placed before any webrequet call--------'
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                '-------------------------------------------------------------------------------------'
                Dim streamresponse As Stream = Nothing
                Dim requrl = New Uri("https://www.testvendor.example/Laas/AuthorCreatedb.php")
                Dim myHttpWebrequest As HttpWebRequest = WebRequest.Create(requrl)
                Dim params As String = ""
                params = "&op=" & strOp & "&uemail=" & strtxtemailid
                Dim encoding As New UTF8Encoding
                Dim bytebuffer As Byte() = encoding.GetBytes(params)
                myHttpWebrequest.Method = "POST"
                myHttpWebrequest.ContentType = "application/x-www-form-urlencoded"
                Dim newstream As Stream = myHttpWebrequest.GetRequestStream()
                newstream.Write(bytebuffer, 0, bytebuffer.Length)
                newstream.Close()
                Dim response As WebResponse = myHttpWebrequest.GetResponse()
                newstream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(newstream)
                Dim responseread As String = reader.ReadToEnd()
                fetch_adminid_from_server = responseread
                reader.Close()
                newstream.Close()
                response.Close()
            Else
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Copies decoded lines two and three of config.inc, which are the database user and password
    ''' in proctowritetoconfigfile's order, into ftplogin.enc, passing each through base64Encode
    ''' again. It is skipped when either value is empty, leaving any existing ftplogin.enc
    ''' untouched.
    ''' </summary>
    Private Sub update_ftploginfile()
        Dim strfname As String = "ftplogin.enc"
        Dim strencfname As String = App_programdatapath() & "\" & strfname
        Dim strfld As String = ""
        Dim strfpwd As String = ""
        Dim strfilename As String = "config.inc"
        Dim fileReader As String
        Dim strarray(0) As String
        Dim strfile = (App_programdatapath() & "\" & strfilename)
        If File.Exists(strfile) Then
            Dim fsfile As FileStream = New FileStream(strfile, FileMode.Open, FileAccess.Read)
            Dim srfile As StreamReader = New StreamReader(fsfile)
            While srfile.Peek <> -1
                fileReader = srfile.ReadLine()
                fileReader = Trim(fileReader)
                fileReader = base64Decode(fileReader)
                strarray(UBound(strarray, 1)) = fileReader
                ReDim Preserve strarray(UBound(strarray, 1) + 1)
            End While
            srfile.Close()
            ' At least two lines are needed; with exactly two, strarray(2) is the empty spare
            ' slot, so strfpwd is "" and nothing is written.
            If UBound(strarray, 1) > 1 Then
                strfld = strarray(1)
                strfpwd = strarray(2)
            End If
        Else
            strfld = ""
            strfpwd = ""
        End If
        If strfld <> "" And strfpwd <> "" Then
            ' The old file is removed so that only the two freshly encoded lines remain.
            If File.Exists(strencfname) Then
                File.Delete(strencfname)
            End If


            Dim sWriter As StreamWriter = New StreamWriter(strencfname)
            strfld = base64Encode(strfld)
            sWriter.WriteLine(strfld)
            strfpwd = base64Encode(strfpwd)
            sWriter.WriteLine(strfpwd)
            sWriter.Close()
        End If
    End Sub
End Class

' Runs the Admin and Author login screen. It checks the email and password locally, posts them
' URL-encoded to the configured server, and on a "1" reply fetches a role-specific id. It stores
' the id and login details in shared globals, opens the next form and disposes itself. The server
' address comes from a base64-encoded config file, read on Load and again on every Activated; if
' that yields no address, procto_setdefaultserver is called. The shared gblnpreview flag makes
' login, registration and closing refuse while it is set. strmode carries the chosen role from the
' dropdown through the request builder to the post-login routing.
Imports System.IO
Imports System.Text
Imports System.Net
Imports System.Net.NetworkInformation

Public Class frmadmin
    ''' <summary>
    ''' Role code taken from the dropdown: "1" Admin, "2" Author, "3" Candidate, "" before any
    ''' choice. It is copied into gstrmode and passed to frmforgotpassword.
    ''' </summary>
    Dim strmode As String = ""
    ''' <summary>
    ''' Holds the raw reply body of the op "6" request to AuthorOperations.php.
    ''' </summary>
    Dim stradminemailids As String
    ''' <summary>
    ''' No code in this class assigns it, so fetch_adminid receives its default Nothing.
    ''' </summary>
    Dim strorderid As String
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        ' gblnpreview is set True when the server configuration window is opened from this form.
        If gblnpreview = False Then
            If cbologin.Text <> "" And cbologin.Text <> "[SELECT]" Then
                If cbologin.Text = "Admin" Then
                    strmode = "1"
                ElseIf cbologin.Text = "Author" Then
                    strmode = "2"
                ElseIf cbologin.Text = "Candidate" Then
                    ' For "3", checkusernameandpassword leaves both the op and the request body
                    ' empty, and proctocall_authorexe routes to no form.
                    strmode = "3"

                End If

                ' The return value only stops the handler; on success the next form is opened
                ' inside the call.
                If checkusernameandpassword() = False Then
                    Return
                End If
            Else
                MsgBox("Please select the mode of login from dropdown")
                cbologin.Focus()
            End If
        Else
            MsgBox("Please close any opened window")
        End If

    End Sub

    ''' <summary>
    ''' Returns False only when a local check fails or the server replies "0". A "2" reply, an
    ''' unrecognised reply, being offline or an exception all leave success True. On "1" it calls
    ''' proctocall_authorexe, which may dispose this form before this function returns.
    ''' </summary>
    Private Function checkusernameandpassword() As Boolean
        Cursor = Cursors.WaitCursor

        Dim strresp As String
        Dim strop As String = ""

        ' Sent only in the Author request body.
        Dim strtype As String = "auth"
        ' Maps the role to the server op: Admin sends "2", Author sends "4".
        If strmode = "1" Then
            strop = "2"
        ElseIf strmode = "2" Then
            strop = "4"
        End If

        Dim strres As String = ""
        Dim strhashcode As String = ""
        Dim strhashurl As String = ""
        Dim success As Boolean
        success = True
        Dim strtmpemailid As String

        strtmpemailid = txtemailid.Text
        ' The trimmed copy is what gets sent, but the checks below read the raw box. An email with
        ' a leading space is therefore rejected by IsValidEmail, which refuses spaces.
        strtmpemailid = strtmpemailid.Trim

        Dim stremailid As String = strtmpemailid
        Dim strtmppass As String = txtpassword.Text
        strtmppass = strtmppass.Trim

        strmode = strmode.Trim

        ' Each early exit resets the cursor, because WaitCursor was set on entry.
        If txtemailid.Text = "" Then
            MsgBox("Please enter the Email-id")
            txtemailid.Focus()
            success = False
            Cursor = Cursors.Default
            Return success
        Else
            If Not IsValidEmail(txtemailid.Text) Then
                MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
                success = False
                txtemailid.Focus()
                Cursor = Cursors.Default
                Return success
            End If
        End If

        If txtpassword.Text = "" Then
            MsgBox("Please enter the password")
            txtpassword.Focus()
            success = False
            Cursor = Cursors.Default
            Return success
        End If

        Dim strtmpuname As String = ""
        Try
            ' When no network is available, it returns True without a message and without
            ' navigating.
            If NetworkInterface.GetIsNetworkAvailable Then
                Net.ServicePointManager.Expect100Continue = True
                ' These ServicePointManager settings are process-wide and apply to every later
                ' request the application makes.
                Net.ServicePointManager.DefaultConnectionLimit = 9999
                ' The protocol values are bit flags, so Or lets the connection negotiate any of
                ' the three TLS versions.
                Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

                Dim dataStream As Stream = Nothing
                Dim rdrstream As StreamReader
                Dim req As System.Net.HttpWebRequest
                Dim uri As Uri
                Dim postStream As Stream
                Dim strrequest As String
                Dim bytes As Byte()

                ' gserverurl is filled from the config file or by procto_setdefaultserver on Load
                ' and Activated.
                uri = New Uri(gserverurl & "/desktop_login.php")
                req = DirectCast(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)

                strrequest = ""

                If strmode = "1" Then
                    strrequest = "&op=" & strop & "&uemail=" & WebUtility.UrlEncode(stremailid) & "&pwd=" & WebUtility.UrlEncode(strtmppass) & "&as=" & strmode & "&dlink=" & WebUtility.UrlEncode(gserverurl)

                ElseIf strmode = "2" Then
                    ' Same fields as Admin plus type=auth.
                    strrequest = "&op=" & strop & "&uemail=" & WebUtility.UrlEncode(stremailid) & "&pwd=" & WebUtility.UrlEncode(strtmppass) & "&as=" & strmode & "&dlink=" & WebUtility.UrlEncode(gserverurl) & "&type=" & strtype
                End If

                ' The UTF-8 bytes of the body are written as-is, which matches the form-urlencoded
                ' content type set below.
                bytes = System.Text.Encoding.UTF8.GetBytes(strrequest)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                postStream = req.GetRequestStream()
                postStream.Write(bytes, 0, bytes.Length)
                postStream.Close()

                Dim sr As StreamReader
                ' GetResponse throws a WebException for error HTTP statuses; the outer Catch shows
                ' its message.
                Dim resp As System.Net.WebResponse = req.GetResponse()
                ' Finally closes the response even if reading the body throws.
                Try
                    postStream = resp.GetResponseStream()
                    sr = New StreamReader(postStream)
                    strresp = sr.ReadToEnd()
                Finally
                    resp.Close()
                End Try

                ' The reply is compared exactly, untrimmed. Text other than "0", "1" or "2" (for
                ' example "1" followed by a newline) matches no branch and the function returns
                ' True without navigating.
                If strresp = "0" Then
                    MsgBox("Password provided for your email-id is incorrect")
                    success = False
                    Cursor = Cursors.Default
                    Return success
                ElseIf strresp = "1" Then
                    proctocall_authorexe()
                    Cursor = Cursors.Default

                ElseIf strresp = "2" Then
                    ' An inactive account shows a message but still returns True.
                    MsgBox("Your account is not activated.Please activate your account by clicking link in Email is sent to your Registered Email ID.")
                    Cursor = Cursors.Default
                    Return success
                End If

                sr.Close()
                postStream.Close()
            Else

                Cursor = Cursors.Default
                Return success
            End If

        Catch ex As System.Exception
            ' The exception text is shown and success stays True.
            MsgBox(ex.Message)
            Cursor = Cursors.Default
        End Try

        ' Assigning to the function name sets the return value.
        checkusernameandpassword = success
    End Function

    ''' <summary>
    ''' Copies the untrimmed email box and the mode into globals, then routes by role. gstremailid
    ''' must be set first, because both fetch functions build their request from it.
    ''' </summary>
    Private Sub proctocall_authorexe()
        gstremailid = txtemailid.Text
        Dim stremailid As String = gstremailid
        gstrmode = strmode

        If strmode = "1" Then
            ' Nothing comes back when offline or when the request fails; the form then stays open.
            gstrcandid = fetch_candidateid_from_server()
            If gstrcandid Is Nothing Then Return

            Dim stradmindetails As String
            ' fetch_adminid's reply is expected as "#"-separated fields, parsed next.
            stradmindetails = fetch_adminid(stremailid, strorderid)

            procto_extractadmin_details(stradmindetails)

            Dim objfrmaddexam As New frmaddexam
            objfrmaddexam.Show()
            Me.Dispose()

        ElseIf strmode = "2" Then
            ' The Author id is also stored in gstrcandid.
            gstrcandid = fetch_authid_from_server()
            If gstrcandid Is Nothing Then Return
            Dim objfrmauthoraddeditques As New frmauthoraddeditques
            objfrmauthoraddeditques.Show()
            Me.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Takes the first two "#"-separated fields as admin id and name. "7#Admin1#x" splits with
    ''' UBound 2, giving id "7" and name "Admin1". "7" alone, or an empty string, splits to UBound 0
    ''' and leaves the globals unchanged.
    ''' </summary>
    Private Sub procto_extractadmin_details(ByVal stradmindetails As String)
        Dim arradmindetails() As String

        arradmindetails = Split(stradmindetails, "#")
        If UBound(arradmindetails) > 0 Then
            gstradminid = arradmindetails(0)
            gstradminname = arradmindetails(1)
        End If
    End Sub

    ''' <summary>
    ''' Returns the raw reply body, untrimmed. Offline it returns Nothing with no message; on any
    ''' exception it shows the message and returns Nothing.
    ''' </summary>
    Private Function fetch_candidateid_from_server() As String

        Dim strresp As String = ""
        ' Op "5" posted to AuthorCreatedb.php with the stored email.
        Dim strop As String = "5"
        Try
            If NetworkInterface.GetIsNetworkAvailable Then

                Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

                Dim req As System.Net.HttpWebRequest
                Dim uri As Uri
                Dim postStream As Stream
                Dim strrequest As String
                Dim bytes As Byte()

                uri = New Uri(gserverurl & "/AuthorCreatedb.php")
                req = DirectCast(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)

                strrequest = ""
                ' The email is appended without URL-encoding. It has passed IsValidEmail, which
                ' limits it to letters, digits, ".", "@", "_" and "-".
                strrequest = "&op=" & strop & "&uemail=" & gstremailid

                bytes = System.Text.Encoding.UTF8.GetBytes(strrequest)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                postStream = req.GetRequestStream()
                postStream.Write(bytes, 0, bytes.Length)
                postStream.Close()

                Dim sr As StreamReader
                Dim resp As System.Net.WebResponse = req.GetResponse()
                postStream = resp.GetResponseStream()
                sr = New StreamReader(postStream)
                strresp = sr.ReadToEnd()

                fetch_candidateid_from_server = strresp

                sr.Close()
                postStream.Close()
                resp.Close()
            Else

                ' Exit Function returns the default Nothing, which the caller treats as "stay on
                ' this form".
                Exit Function
            End If

        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Function

    Private Function IsValidEmail(ByVal Email As String) As Boolean
        If IsAlphaNum(Email) Then
            IsValidEmail = True
            Dim intofat, intofdot, intlp, intspace, intAtAt, intDotAt, intDotDot As Integer

            intspace = InStr(1, Email, " ", CompareMethod.Text)
            ' A start of -1 searches from the end, so this differs from the first "@" whenever
            ' more than one "@" is present.
            intlp = InStrRev(Email, "@", -1, CompareMethod.Text)
            intofat = InStr(1, Email, "@", CompareMethod.Text)
            intAtAt = InStr(1, Email, "@.", CompareMethod.Text)
            intDotAt = InStr(1, Email, ".@", CompareMethod.Text)
            ' Starting two past the "@" requires at least one character between the "@" and the
            ' dot.
            intofdot = InStr(intofat + 2, Email, ".", CompareMethod.Text)
            intDotDot = InStr(intofat + 2, Email, "..", CompareMethod.Text)

            If intAtAt > 0 Or intDotAt > 0 Or intlp <> intofat Or intspace > 0 Or _
                intofat = 0 Or intofdot = 0 Or intDotDot > 0 Or _
                Strings.Right(Email, 1) = "." Then
                IsValidEmail = False
            End If
        Else
            IsValidEmail = False
        End If
    End Function

    Public Function IsAlphaNum(ByVal sString As String) As Boolean
        ' "[!...]" matches any character outside the set, so the pattern is true if any disallowed
        ' character appears. An empty string cannot match and returns True; IsValidEmail then
        ' rejects it for having no "@".
        If Not sString Like "*[!0-9A-Za-z.@_-]*" Then
            IsAlphaNum = True
        Else
            IsAlphaNum = False
        End If
    End Function

    ''' <summary>
    ''' Close raises FormClosing, which ends the application unless gblnpreview is set.
    ''' </summary>
    Private Sub butexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexit.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Same exchange as fetch_candidateid_from_server but with op "6". It returns the raw reply, or
    ''' Nothing when offline or after an exception.
    ''' </summary>
    Private Function fetch_authid_from_server() As String

        Dim strresp As String = ""
        Dim strop As String = "6"
        Try
            If NetworkInterface.GetIsNetworkAvailable Then

                Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

                Dim req As System.Net.HttpWebRequest
                Dim uri As Uri
                Dim postStream As Stream
                Dim strrequest As String
                Dim bytes As Byte()

                uri = New Uri(gserverurl & "/AuthorCreatedb.php")
                req = DirectCast(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)

                strrequest = ""
                strrequest = "&op=" & strop & "&uemail=" & gstremailid

                bytes = System.Text.Encoding.UTF8.GetBytes(strrequest)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                postStream = req.GetRequestStream()
                postStream.Write(bytes, 0, bytes.Length)
                postStream.Close()

                Dim sr As StreamReader
                Dim resp As System.Net.WebResponse = req.GetResponse()
                postStream = resp.GetResponseStream()
                sr = New StreamReader(postStream)
                strresp = sr.ReadToEnd()

                fetch_authid_from_server = strresp

                sr.Close()
                postStream.Close()
                resp.Close()
            Else

                Exit Function
            End If

        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Opens the help page through the shell, which uses the default browser.
    ''' </summary>
    Private Sub lblhelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        Process.Start("https://www.examplevendor.example/LAAS/Help/author-engine-login.html")
        'open new author help web link
    End Sub

    ''' <summary>
    ''' Opening registration disposes this login form.
    ''' </summary>
    Private Sub butregister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butregister.Click
        If gblnpreview = False Then
            Dim objfrmregister As New frmregister
            objfrmregister.Show()
            Me.Dispose()

        Else
            MsgBox("Please close any opened window")
        End If

    End Sub

    ''' <summary>
    ''' Maps the role the same way as the login button and passes the untrimmed, unvalidated email
    ''' box to a modal dialog.
    ''' </summary>
    Private Sub lblforgotpass_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblforgotpass.LinkClicked
        If cbologin.Text <> "" And cbologin.Text <> "[SELECT]" Then
            Dim stremailid As String = ""
            stremailid = txtemailid.Text
            If cbologin.Text = "Admin" Then
                strmode = "1"
            ElseIf cbologin.Text = "Author" Then
                strmode = "2"
            ElseIf cbologin.Text = "Candidate" Then
                strmode = "3"

            End If
            Dim objfrmforgotpassword As New frmforgotpassword(stremailid, strmode)
            objfrmforgotpassword.ShowDialog()
        Else
            MsgBox("Please select mode of login from the dropdown")
            cbologin.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Clears gserverurl before reading the config, so an address from an earlier read does not
    ''' carry over.
    ''' </summary>
    Private Sub frmadmin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gserverurl = ""
        gblnftplogincancel = False

        procto_addlogo()

        Dim strdomainname As String
        strdomainname = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomainname

        ' A file that exists but gives no address (fewer than five decoded lines, or an empty
        ' fifth line) falls back to the default server.
        If check_configfileexists() Then
            If gserverurl <> "" Then

                Exit Sub
            Else
                procto_setdefaultserver()
            End If
        Else
            procto_setdefaultserver()
        End If
    End Sub

    ''' <summary>
    ''' Discarding every typed character leaves the dropdown text to come only from choosing an
    ''' item.
    ''' </summary>
    Private Sub cbologin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbologin.KeyPress
        e.Handled = True
    End Sub

    Private Sub cbologin_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbologin.SelectedIndexChanged

    End Sub

    Private Sub cboadminemailid_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Posts op "6" to AuthorOperations.php. A "1" reply shows a message; any other reply is stored
    ''' in stradminemailids. Exceptions are swallowed without a message.
    ''' </summary>
    Private Sub procto_list_admindetails()

        Dim strresp As String
        Dim strop As String = "6"
        Try
            If NetworkInterface.GetIsNetworkAvailable Then

                Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

                Dim req As System.Net.HttpWebRequest
                Dim uri As Uri
                Dim postStream As Stream
                Dim strrequest As String
                Dim bytes As Byte()

                uri = New Uri(gserverurl & "/AuthorOperations.php")
                req = DirectCast(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)

                strrequest = ""
                strrequest = "&op=" & strop

                bytes = System.Text.Encoding.UTF8.GetBytes(strrequest)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                postStream = req.GetRequestStream()
                postStream.Write(bytes, 0, bytes.Length)
                postStream.Close()

                Dim sr As StreamReader
                Dim resp As System.Net.WebResponse = req.GetResponse()
                postStream = resp.GetResponseStream()
                sr = New StreamReader(postStream)
                strresp = sr.ReadToEnd()

                If strresp = "1" Then
                    MsgBox("Email-id not present")
                    Exit Sub
                Else

                    stradminemailids = strresp

                    fill_admindetails()
                End If

                sr.Close()
                postStream.Close()
                resp.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")

            End If

        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub fill_admindetails()


    End Sub

    ''' <summary>
    ''' Sends the same op "6" request as procto_list_admindetails and stores any reply other than
    ''' "1" in stradminemailids. Exceptions are swallowed.
    ''' </summary>
    Private Function check_authorbelongsto_admin() As Boolean


        Dim strresp As String
        Dim strop As String = "6"
        Try
            If NetworkInterface.GetIsNetworkAvailable Then

                Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

                Dim req As System.Net.HttpWebRequest
                Dim uri As Uri
                Dim postStream As Stream
                Dim strrequest As String
                Dim bytes As Byte()

                uri = New Uri(gserverurl & "/AuthorOperations.php")
                req = DirectCast(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)

                strrequest = ""
                strrequest = "&op=" & strop

                bytes = System.Text.Encoding.UTF8.GetBytes(strrequest)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                postStream = req.GetRequestStream()
                postStream.Write(bytes, 0, bytes.Length)
                postStream.Close()

                Dim sr As StreamReader
                Dim resp As System.Net.WebResponse = req.GetResponse()
                postStream = resp.GetResponseStream()
                sr = New StreamReader(postStream)
                strresp = sr.ReadToEnd()

                If strresp = "1" Then
                    MsgBox("Email-id not present")
                    Exit Function
                Else
                    stradminemailids = strresp
                End If

                sr.Close()
                postStream.Close()
                resp.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If

        Catch ex As System.Exception

        End Try


    End Function

    ''' <summary>
    ''' Same path as the register button: registration opens and this form is disposed.
    ''' </summary>
    Private Sub lblregadmin_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblregadmin.LinkClicked
        If gblnpreview = False Then
            Dim objfrmregister As New frmregister
            objfrmregister.Show()
            Me.Dispose()

        Else
            MsgBox("Please close any opened window")
        End If
    End Sub

    ''' <summary>
    ''' Setting gblnpreview makes login, registration and closing this form refuse with a message.
    ''' </summary>
    Private Sub butconfiguredatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butconfiguredatabase.Click
        Dim objfrmloginforserverconfig As New frmloginforserverconfig
        objfrmloginforserverconfig.Show()
        gblnpreview = True
    End Sub

    Friend Shared Function check_configfileexists() As Boolean
        Dim strfile As String = "config.inc"
        Dim strread As String

        Dim strconfiglines(0) As String

        Dim strfilename As String

        strfilename = App_programdatapath() & "\" & strfile

        If File.Exists(strfilename) Then
            Dim fs As New FileStream(strfilename, FileMode.Open, FileAccess.Read)

            Dim sr As New StreamReader(fs)


            While sr.Peek <> -1
                strread = sr.ReadLine()

                strread = Trim(strread)

                strread = base64Decode(strread)

                strconfiglines(UBound(strconfiglines)) = strread
                ' Growing after each store leaves one empty slot at the end, so UBound equals the
                ' number of lines read.
                ReDim Preserve strconfiglines(UBound(strconfiglines) + 1)
            End While

            sr.Close()


            ' Four lines or more are needed; with exactly four, index 4 is the empty slot left
            ' after the last line.
            If UBound(strconfiglines) > 3 Then

                gstrserusername = strconfiglines(1)
                gstrserpasswd = strconfiglines(2)
                gserverurl = strconfiglines(4)
            End If
            ' Callers check gserverurl afterwards to tell whether an address was actually loaded.
            check_configfileexists = True
        Else
            check_configfileexists = False

            ' A missing file clears the credentials and address, so callers fall back to the
            ' default server.
            gstrserusername = ""
            gstrserpasswd = ""
            gserverurl = ""
        End If

    End Function

    ''' <summary>
    ''' Removes every whitespace character, so " a b\t" becomes "ab".
    ''' </summary>
    Private Function remove_spaces(ByVal strtmppass As String) As String
        strtmppass = System.Text.RegularExpressions.Regex.Replace(strtmppass, "\s", "")

        remove_spaces = strtmppass
    End Function

    ''' <summary>
    ''' Splits on "=" and, when there is more than one part, returns element 9 and stores elements 3
    ''' and 5 as server username and password. Input containing an "=" must split into at least ten
    ''' parts.
    ''' </summary>
    Private Function proctoextractdata(ByVal strres As String) As String
        Dim strresarr() As String

        strresarr = Split(strres, "=")

        If UBound(strresarr) > 0 Then
            strres = strresarr(9)
            gstrserusername = strresarr(3)
            gstrserpasswd = strresarr(5)
        End If


        proctoextractdata = strres

    End Function

    ''' <summary>
    ''' Decodes base64 to bytes, then UTF-8 bytes to characters, sizing the array from GetCharCount.
    ''' An empty input gives 0 bytes, an empty array and an empty string.
    ''' </summary>
    Private Shared Function base64Decode(ByVal sData As String) As String

        Dim encoder As New System.Text.UTF8Encoding()

        Dim utf8Decode As System.Text.Decoder = encoder.GetDecoder()


        Dim todecodeByte As Byte() = Convert.FromBase64String(sData)

        Dim charCount As Integer = utf8Decode.GetCharCount(todecodeByte, 0, todecodeByte.Length)

        Dim decodedChar(charCount - 1) As Char

        utf8Decode.GetChars(todecodeByte, 0, todecodeByte.Length, decodedChar, 0)

        Dim result As New String(decodedChar)

        Return result

    End Function

    ''' <summary>
    ''' Re-reads the config every time the form is activated, so an address saved while another
    ''' window had focus is picked up on return.
    ''' </summary>
    Private Sub frmadmin_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        gserverurl = ""

        If check_configfileexists() Then
            If gserverurl <> "" Then

                Exit Sub
            Else
                procto_setdefaultserver()
            End If
        Else
            procto_setdefaultserver()
        End If
    End Sub

    Private Sub frmadmin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a user close is handled; other close reasons proceed unchanged.
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gblnpreview = False Then
                    e.Cancel = False
                    ' Application.Exit closes every open form, ending the program.
                    Application.Exit()
                Else
                    MsgBox("Please close any opened window")
                    e.Cancel = True

                End If
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' A custom banner next to the executable takes precedence over the default banner; both are
    ''' stretched to the picture box.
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

End Class

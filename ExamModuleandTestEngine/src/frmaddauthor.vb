' Drives one form that either registers a new author on the server ("cr" mode) or edits an
' existing one ("e" mode), after checking the input locally. On load it asks the server how many
' authors this candidate has, and reads a downloaded AuthorDetails.xml when the server reports
' some exist. That count feeds the five-author limit checked after each successful add. Every
' server call is a form-encoded POST whose plain-text reply code picks the message shown and the
' Boolean returned, and any exception is shown in a message box rather than rethrown.
Imports System.IO
Imports System.Net
Imports System.Xml

Public Class frmaddauthor
    ''' <summary>
    ''' Mode passed to the constructor: "cr" adds and "e" edits; any other value makes OK do nothing
    ''' after validation. Several methods declare a local of the same name that hides this field.
    ''' </summary>
    Dim strtype As String
    ''' <summary>
    ''' In edit mode, a '#'-separated author record read by populate_authordetails.
    ''' </summary>
    Dim strtmptext As String
    ''' <summary>
    ''' Author count for this candidate: set on load by checkfor_noofauthors and raised by one for
    ''' each add the server accepts.
    ''' </summary>
    Dim intauthcnt As Integer

    ''' <summary>
    ''' strty becomes the mode and strid the record used to pre-fill the fields when editing.
    ''' </summary>
    Public Sub New(ByVal strty As String, ByVal strid As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strtype = strty
        strtmptext = strid
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        ' In edit mode, cancelling goes back to the edit/delete list and disposes this form;
        ' otherwise the form is closed.
        If strtype = "e" Then
            Dim frm1 As New frmeditdeleteauthor
            frm1.Show()
            Me.Dispose()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Validation must pass before any server call; a False result leaves the form open with focus
    ''' on the bad field.
    ''' </summary>
    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Dim bln As Boolean
        bln = validate_useract()
        If bln = False Then
            Exit Sub
        End If
        If strtype = "cr" Then
            save_authordetails()
        ElseIf strtype = "e" Then
            update_authordetails()
        End If
    End Sub

    ''' <summary>
    ''' Asks the server to add the author, then applies the limit or offers another add; the wait
    ''' cursor is reset on every exit path.
    ''' </summary>
    Private Sub save_authordetails()
        Dim bln As Boolean
        Me.Cursor = Cursors.WaitCursor
        bln = save_authordetailsto_server()
        If bln = False Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The limit is checked only after the server has already accepted the author. Example: a
        ' count of 4 on load becomes 5 after this save, so 5 >= 5 shows the limit message and
        ' closes the form.
        If gblndefserv = True Then
            If intauthcnt >= 5 Then
                Me.Cursor = Cursors.Default
                MsgBox("Standard Edition allows to add upto 5 authors only", MsgBoxStyle.Information, "Add author")
                Me.Cursor = Cursors.Default
                Me.Close()
                Exit Sub
            Else
                ' Answering Yes clears the fields so the next author can be typed on the same
                ' form; the count carries over.
                If MsgBox("Do you want to add another Author?", MsgBoxStyle.YesNo, "Add author") = MsgBoxResult.No Then
                    Me.Cursor = Cursors.Default
                    Me.Close()
                Else
                    clear_authordetails()
                    txtfirstname.Focus()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

            End If
        Else
            If MsgBox("Do you want to add another Author?", MsgBoxStyle.YesNo, "Add author") = MsgBoxResult.No Then
                Me.Cursor = Cursors.Default
                Me.Close()
            Else
                clear_authordetails()
                txtfirstname.Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Empties the four text boxes but leaves the examiner check box as it was.
    ''' </summary>
    Private Sub clear_authordetails()
        txtfirstname.Text = ""
        txtlastname.Text = ""
        txtemailid.Text = ""
        txtpassword.Text = ""
    End Sub
    ''' <summary>
    ''' Returns True only for server replies "3" and "5". Any other reply, no network, or an
    ''' exception leaves the default False; exceptions show their message.
    ''' </summary>
    Private Function save_authordetailsto_server() As Boolean
        ' A blank last name is sent as "NA", so the server never receives an empty last name on
        ' add.
        Dim strlastname As String
        strlastname = txtlastname.Text
        If strlastname = "" Then
            strlastname = "NA"
        End If
        ' This local hides the mode field; here it is the op code "1" that AuthorOperations.php
        ' receives for an add.
        Dim strtype As String = "1"
        Dim servname As String = "auth"
        Dim strexaminer As String = ""
        If chkexaminer.Checked = True Then
            strexaminer = "Yes"
        Else
            strexaminer = "No"
        End If
        Try
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

                ' This sets a process-wide setting so the operating system picks the TLS version
                ' for every later request.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim loginStream As IO.Stream = Nothing
                requri = New Uri(gserverurl + "/AuthorOperations.php")
                request = WebRequest.Create(requri)
                Dim postparam As String = ""
                ' The name, email, password and server address fields are percent-escaped. The
                ' examiner flag is only ever "Yes" or "No", and the candidate id is sent as held
                ' in gstrcandid.
                postparam = "&op=" & strtype & "&candidateid=" & gstrcandid & "&authfirstname=" & Uri.EscapeDataString(txtfirstname.Text) & "&authlastname=" & Uri.EscapeDataString(strlastname) & "&authemailid=" & Uri.EscapeDataString(txtemailid.Text) & "&authpasswd=" & Uri.EscapeDataString(txtpassword.Text) & "&dlink=" & Uri.EscapeDataString(gserverurl) & "&type=" & servname & "&examiner=" & strexaminer
                Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(postparam)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                loginStream = request.GetRequestStream()
                loginStream.Write(byteData, 0, byteData.Length)
                loginStream.Close()

                Dim response As WebResponse = request.GetResponse()
                loginStream = response.GetResponseStream()
                Dim loginReader As New IO.StreamReader(loginStream)
                Dim output As String
                output = loginReader.ReadToEnd
                loginReader.Close()
                loginStream.Close()
                response.Close()

                ' Replies "0" and "1" both mean the email is already an author, and "2" means it
                ' is registered but not yet activated. A reply of "4", or any code not listed,
                ' gives False.
                If output = "1" Then
                    save_authordetailsto_server = False
                    MsgBox("This Email id already registered as author")
                    Exit Function
                ElseIf output = "0" Then
                    save_authordetailsto_server = False
                    MsgBox("This Email id already registered as author")
                    Exit Function
                ElseIf output = "2" Then
                    save_authordetailsto_server = False
                    MsgBox("Email id already registered, please activate your account by clicking link in Email is sent to your Registered Email ID.", MsgBoxStyle.Information, "activate account")
                    Exit Function
                ElseIf output = "3" Then
                    save_authordetailsto_server = True
                    MsgBox("Author added successfully,Please activate your account by clicking link in Email is sent to your Registered Email ID.", MsgBoxStyle.Information, "activate account")
                    ' Only replies that return True raise the count, so rejected adds never count
                    ' toward the limit.
                    intauthcnt = intauthcnt + 1
                    Exit Function
                ElseIf output = "4" Then
                    save_authordetailsto_server = False
                    MsgBox("Could not register author please try again", MsgBoxStyle.Information, "author registration")
                    Exit Function
                ElseIf output = "5" Then
                    save_authordetailsto_server = True
                    MsgBox("Author is registered, but could not send activation Email, please ask your server admin to check Emails folder on server", MsgBoxStyle.Information, "author registration")
                    intauthcnt = intauthcnt + 1
                    Exit Function
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Checks the fields in a fixed order: first name, optional last name, password, then email.
    ''' The first failure shows a message, focuses that box and returns False; the default result is
    ''' True.
    ''' </summary>
    Private Function validate_useract() As Boolean
        Dim strfname As String
        validate_useract = True
        strfname = ""
        If txtfirstname.Text = "" Then
            MsgBox("First Name cannot be blank", MsgBoxStyle.Information, "add author")
            txtfirstname.Focus()
            validate_useract = False
            Exit Function
        Else
            Dim blnresult As Boolean
            ' The character check runs before the length check, so a 30-letter name passes it and
            ' is then rejected for being over 25 characters.
            blnresult = validate_author_name(txtfirstname.Text)
            If blnresult = False Then
                MsgBox("Enter valid author first name, alphanumeric character and space is allowed", MsgBoxStyle.Information, "add author")
                txtfirstname.Focus()
                validate_useract = False
                Exit Function
            End If
        End If
        strfname = txtfirstname.Text
        If Len(strfname) <= 0 Then
            MsgBox("Author first name should not be blank", MsgBoxStyle.Information, "add author")
            txtfirstname.Focus()
            validate_useract = False
            Exit Function
        Else
            If Len(strfname) > 25 Then
                MsgBox("Author first name should not be more than 25 characters", MsgBoxStyle.Information, "add author")
                txtfirstname.Focus()
                validate_useract = False
                Exit Function
            Else
                ' The last name is optional; when given, it must meet the same character rule and
                ' 25-character limit as the first name.
                If txtlastname.Text <> "" Then
                    Dim blnresult As Boolean
                    blnresult = validate_author_name(txtlastname.Text)
                    If blnresult = False Then
                        MsgBox("Enter valid author last name, alphanumeric character and space is allowed", MsgBoxStyle.Information, "add author")
                        txtlastname.Focus()
                        validate_useract = False
                        Exit Function
                    Else
                        If Len(txtlastname.Text) > 25 Then
                            MsgBox("Author last name should not be more than 25 characters", MsgBoxStyle.Information, "add author")
                            txtlastname.Focus()
                            validate_useract = False
                            Exit Function
                        End If
                    End If
                End If
                If txtpassword.Text = "" Then
                    MsgBox("Password cannot be blank", MsgBoxStyle.Information, "add author")
                    txtpassword.Focus()
                    validate_useract = False
                    Exit Function
                Else
                    Dim intlen As Integer
                    ' The password must be 6 to 10 characters. Example: "abc12" has length 5, so
                    ' the box is cleared and the user must type it again.
                    intlen = Len(txtpassword.Text)
                    If intlen < 6 Then
                        MsgBox("Password length should be minimum 6 characters.", MsgBoxStyle.Information, "add author")
                        txtpassword.Text = ""
                        txtpassword.Focus()
                        validate_useract = False
                        Exit Function
                    ElseIf intlen > 10 Then
                        MsgBox("Password length should not be more than 10 characters.", MsgBoxStyle.Information, "add author")
                        txtpassword.Text = ""
                        txtpassword.Focus()
                        validate_useract = False
                        Exit Function
                    End If
                End If
                If txtemailid.Text = "" Then
                    MsgBox("Email Id cannot be blank", MsgBoxStyle.Information, "add author")
                    txtemailid.Focus()
                    validate_useract = False
                    Exit Function
                Else
                    Dim blnval As Boolean
                    ' The email is checked last, so it is only checked once both names and the
                    ' password have passed.
                    blnval = IsValidEmail(txtemailid.Text)
                    If blnval = False Then
                        MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
                        validate_useract = False
                        txtemailid.Focus()
                        Exit Function
                    Else
                    End If
                End If
            End If
        End If

    End Function
    ''' <summary>
    ''' Walks the string one character at a time by taking its leftmost character and then dropping
    ''' it. It stops at the first character that is not an ASCII digit, letter or space. An empty
    ''' string never enters the loop, so the result stays False.
    ''' </summary>
    Private Function validate_author_name(ByVal strtmpvalue As String) As Boolean
        Dim i As Integer
        Dim base As String = strtmpvalue
        Dim CharTest As String
        Dim Ascvalue As Integer

        Dim blnresult As Boolean = False

        For i = 1 To Len(strtmpvalue)

            CharTest = Microsoft.VisualBasic.Left(base, 1)
            'Convert char to its ASCII value
            Ascvalue = Asc(CharTest)

            ' Code ranges 48-57 are digits, 65-90 are uppercase letters, 97-122 are lowercase
            ' letters, and 32 is space.
            If (Ascvalue >= 48 And Ascvalue <= 57) Or (Ascvalue >= 65 And Ascvalue <= 90) Or (Ascvalue >= 97 And Ascvalue <= 122) Or (Ascvalue = 32) Then
                blnresult = True
            Else
                blnresult = False
                Exit For
            End If
            base = Microsoft.VisualBasic.Right(base, Len(base) - 1)
        Next

        validate_author_name = False
        If blnresult = True Then
            validate_author_name = True
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Starts from True once the character set passes, then any one failed rule sets it to False.
    ''' </summary>
    Private Function IsValidEmail(ByVal Email As String) As Boolean
        If IsAlphaNum(Email) = True Then
            IsValidEmail = True
            Dim atFound, periodFound, periodFoundAfterAt, blankFound, atperiodFound, doubleFound, period_at_found As Integer
            blankFound = InStr(1, Email, " ", CompareMethod.Text)
            ' atFound is the last "@" and periodFound, despite its name, is the first "@". When
            ' the two differ, the address has more than one "@" and is rejected.
            atFound = InStrRev(Email, "@", -1, CompareMethod.Text)
            periodFound = InStr(1, Email, "@", CompareMethod.Text)
            atperiodFound = InStr(1, Email, "@.", CompareMethod.Text)
            period_at_found = InStr(1, Email, ".@", CompareMethod.Text)
            periodFoundAfterAt = InStr((periodFound + 2), Email, ".", CompareMethod.Text)
            doubleFound = InStr((periodFound + 2), Email, "..", CompareMethod.Text)
            ' Also rejects "@." and ".@", any blank, ".." after the "@" and a trailing ".". An
            ' empty string passes the character check but fails here, because it has no "@" and
            ' periodFound is 0.
            If atperiodFound > 0 Or period_at_found > 0 Or atFound <> periodFound Or blankFound > 0 Or periodFound = 0 Or periodFoundAfterAt = 0 Or doubleFound > 0 Or Microsoft.VisualBasic.Right(Email, 1) = "." Then
                IsValidEmail = False
            End If
        Else
            IsValidEmail = False
        End If
    End Function

    ''' <summary>
    ''' The Like pattern matches when any character falls outside digits, letters, ".", "@", "_" and
    ''' "-". Negating it gives True only when every character is allowed.
    ''' </summary>
    Private Function IsAlphaNum(ByVal sString As String) As Boolean
        ' Allowed characters for email address
        If Not sString Like "*[!0-9A-Za-z.@_-]*" Then
            IsAlphaNum = True
        Else
            IsAlphaNum = False
        End If
    End Function
    ''' <summary>
    ''' Goes back to the edit/delete list only on a successful update; on failure the form stays
    ''' open with the entered values.
    ''' </summary>
    Private Sub update_authordetails()
        Dim blnresult As Boolean
        blnresult = update_authordetails_toserver()
        If blnresult = False Then Exit Sub
        Dim frm1 As New frmeditdeleteauthor
        frm1.Show()
        Me.Dispose()
    End Sub
    Private Function update_authordetails_toserver() As Boolean
        ' A local op code "23" that hides the mode field. Updates go to AuthorCandOperations.php
        ' with different field names than an add. Unlike an add, a blank last name is sent as
        ' typed, not as "NA".
        Dim strtype As String = "23"
        Dim strexaminer As String = ""
        If chkexaminer.Checked = True Then
            strexaminer = "Yes"
        Else
            strexaminer = "No"
        End If
        Try
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim loginStream As IO.Stream = Nothing
                requri = New Uri(gserverurl + "/AuthorCandOperations.php")
                request = WebRequest.Create(requri)
                Dim postparam As String = ""
                ' gstrmode is sent as the "as" field alongside the edited values.
                postparam = "&op=" & strtype & "&candidateid=" & gstrcandid & "&afname=" & Uri.EscapeDataString(txtfirstname.Text) & "&alname=" & Uri.EscapeDataString(txtlastname.Text) & "&aemailid=" & Uri.EscapeDataString(txtemailid.Text) & "&apasswd=" & Uri.EscapeDataString(txtpassword.Text) & "&examiner=" & strexaminer & "&as=" & gstrmode
                Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(postparam)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                loginStream = request.GetRequestStream()
                loginStream.Write(byteData, 0, byteData.Length)
                loginStream.Close()

                Dim response As WebResponse = request.GetResponse()
                loginStream = response.GetResponseStream()
                Dim loginReader As New IO.StreamReader(loginStream)
                Dim output As String
                output = loginReader.ReadToEnd

                ' Reply "2" is the only success. "1" shows a failure, and any other reply returns
                ' False with no message.
                If output = "1" Then
                    update_authordetails_toserver = False
                    MsgBox("Could not update", MsgBoxStyle.Information, "add author")
                ElseIf output = "2" Then
                    update_authordetails_toserver = True
                    MsgBox("Author profile Updated successfully", MsgBoxStyle.Information, "add author")
                End If
                loginReader.Close()
                loginStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Only a close with reason UserClosing opens frmaddexam; closes for any other reason do not
    ''' open it.
    ''' </summary>
    Private Sub frmaddauthor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim frm1 As New frmaddexam
                frm1.Show()
                Me.Dispose()
        End Select
    End Sub

    Private Sub lblhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("https://www.vendor-help.example/LAAS/Help/author-add-author.html")
    End Sub

    ''' <summary>
    ''' The author count is fetched before anything else, so the limit check in save_authordetails
    ''' uses the server's figure. Edit mode then fills the fields.
    ''' </summary>
    Private Sub frmaddauthor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        checkfor_noofauthors()
        Dim strdomname As String
        strdomname = functo_display_domainname()

        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomname
        txtemailid.ReadOnly = False
        If strtype = "e" Then
            populate_authordetails()
            ' The email cannot be changed when editing. The white background keeps the read-only
            ' box looking like the other fields.
            txtemailid.ReadOnly = True
            txtemailid.BackColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' Element 0 of the split record is never read. Elements 1 to 5 are first name, last name,
    ''' email, password and the examiner flag. A record with no "#" leaves the fields empty.
    ''' </summary>
    Private Sub populate_authordetails()
        Dim strarr() As String
        Dim strac As String = ""
        strarr = Split(strtmptext, "#")
        If UBound(strarr) > 0 Then
            txtfirstname.Text = strarr(1)
            txtlastname.Text = strarr(2)
            txtemailid.Text = strarr(3)
            txtpassword.Text = strarr(4)
            strac = strarr(5)
        End If
        ' Only a flag of exactly "1" ticks the examiner box; anything else, including no record,
        ' clears it.
        If strac = "1" Then
            chkexaminer.Checked = True
        Else
            chkexaminer.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Sends op "2" to get the author count. Reply "1" means no authors, and "2" means the count is
    ''' read from the XML file. Any other reply, no network, or an exception leaves intauthcnt at
    ''' its last value.
    ''' </summary>
    Private Sub checkfor_noofauthors()
        Dim strtype As String = "2"
        Try
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then

                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
                Dim request As HttpWebRequest
                Dim requri As Uri
                Dim loginStream As IO.Stream = Nothing
                requri = New Uri(gserverurl + "/AuthorOperations.php")
                request = WebRequest.Create(requri)
                Dim postparam As String = ""
                postparam = "&op=" & strtype & "&candidateid=" & gstrcandid
                Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(postparam)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                loginStream = request.GetRequestStream()
                loginStream.Write(byteData, 0, byteData.Length)
                loginStream.Close()

                Dim response As WebResponse = request.GetResponse()
                loginStream = response.GetResponseStream()
                Dim loginReader As New IO.StreamReader(loginStream)
                Dim output As String
                output = loginReader.ReadToEnd

                If output = "1" Then
                    intauthcnt = 0
                ElseIf output = "2" Then
                    intauthcnt = proctoread_authordetfrom_xmlfile()
                End If
                loginReader.Close()
                loginStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads User&lt;candidate id&gt;/AuthorDetails.xml from the server into the application
    ''' folder and counts its Authors/AuthorDetails nodes. It returns 0 when there is no network or
    ''' the download fails. An error while parsing the XML reaches the Catch in
    ''' checkfor_noofauthors.
    ''' </summary>
    Private Function proctoread_authordetfrom_xmlfile() As Integer
        Dim strurl As String = ""
        Dim strfname As String = ""
        Dim intcnt As Integer = 0
        Dim strtmpuname As String = "User" & gstrcandid
        strurl = gserverurl & "/" & strtmpuname & "/AuthorDetails.xml"
        strfname = App_path() & "\AuthorDetails.xml"

        Dim blnfileexists As Boolean
        blnfileexists = checkfor_fileexists(strfname)
        If blnfileexists = True Then
            ' The old copy must be removed because GetFile opens the file with OpenOrCreate, which
            ' does not truncate. Without the delete, a shorter download would keep the old file's
            ' trailing bytes and could break the XML.
            procto_delete_file(strfname)
        End If

        If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
            Dim blnderesult As Boolean
            blnderesult = GetFile(strurl, strfname)
            If blnderesult = True Then
                Dim myxmldoc As New XmlDocument
                myxmldoc.Load(strfname)
                Dim nodelist As XmlNodeList = myxmldoc.SelectNodes("Authors/AuthorDetails")
                For Each employeeNode As XmlNode In nodelist
                    intcnt = intcnt + 1
                Next
            End If
        End If

        Return intcnt
    End Function

    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        checkfor_fileexists = False
        If File.Exists(strfname) Then
            checkfor_fileexists = True
        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Reads the response into one in-memory buffer, then writes the bytes read to newFile. It
    ''' returns False on any exception inside the Try, such as a failed response. WebRequest.Create
    ''' runs before the Try, so a malformed address throws to the caller.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
        Dim request As HttpWebRequest = WebRequest.Create(filename)
        Try
            Dim response As HttpWebResponse = request.GetResponse
            Dim respstream As Stream = response.GetResponseStream()

            ' A VB array upper bound of 1000000 gives 1,000,001 bytes, the most this method keeps
            ' from one response.
            Dim buffer(1000000) As Byte
            Dim bytesToRead As Integer = buffer.Length
            Dim bytesAlreadyRead As Integer = 0
            ' Read may return fewer bytes than asked for, so the loop advances the offset until
            ' the stream ends (Read returns 0) or the buffer is full.
            Do While bytesToRead > 0
                Dim read As Integer = respstream.Read(buffer, bytesAlreadyRead, bytesToRead)
                If read = 0 Then Exit Do
                bytesAlreadyRead += read
                bytesToRead -= read
            Loop

            Dim outstream As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            outstream.Write(buffer, 0, bytesAlreadyRead)
            respstream.Close()
            outstream.Close()
            GetFile = True
        Catch ex As Exception
            GetFile = False
            Exit Function
        End Try
    End Function
End Class

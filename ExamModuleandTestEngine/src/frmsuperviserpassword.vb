' Collects a supervisor's first name, optional last name, password, email address and examiner
' flag, checks them, and posts them to the server's AuthorOperations.php script. The OK handler
' runs validate_supervisor first (which uses validate_author_name, IsValidEmail and IsAlphaNum),
' then save_supervisordetailsto_server, and then clears the fields or closes the form. The save
' step reads shared globals for the mode, the IDs and the server URL. It raises intsupcnt on each
' accepted add, and the OK handler reads that count when gblndefserv is True.
Imports System.Net
Imports System.IO


Public Class frmsuperviserpassword

    ''' <summary>
    ''' Counts the adds the server accepted (reply "3") during this form instance's life. It starts
    ''' at 0 and is never reset, so clearing the fields does not restart it.
    ''' </summary>
    Dim intsupcnt As Integer

    ''' <summary>
    ''' Checks run in order: first name, then last name if given, password, and email. The first
    ''' failure shows a message, focuses that box and returns False. Each failure resets the cursor
    ''' because butok_Click sets the wait cursor and exits without restoring it when this returns
    ''' False.
    ''' </summary>
    Private Function validate_supervisor() As Boolean
        '***function validates the fields of author
        Dim blnresult As Boolean = True
        Dim strothermsg As String = ""

        If txtfirstname.Text = "" Then
            MsgBox("First Name cannot be blank", vbInformation, "First Name")
            txtfirstname.Focus()
            blnresult = False
            Me.Cursor = Cursors.Default
            Return blnresult
        End If

        If validate_author_name(txtfirstname.Text) = False Then
            MsgBox("Enter valid author first name, alphanumeric character and space is allowed", vbInformation, "invalid name")
            txtfirstname.Focus()
            blnresult = False
            Me.Cursor = Cursors.Default
            Return blnresult
        End If

        '**validate text
        strothermsg = txtfirstname.Text

        If Len(strothermsg) <= 0 Then
            MsgBox("Author first name should not be blank", vbInformation, "first name")
            txtfirstname.Focus()
            blnresult = False
            Me.Cursor = Cursors.Default
            Return blnresult
        End If

        If Len(strothermsg) > 25 Then
            MsgBox("Author first name should not be more than 25 characters", vbInformation, "first name")
            txtfirstname.Focus()
            blnresult = False
            Me.Cursor = Cursors.Default
            Return blnresult
        End If

        ' Last name is optional, so both checks apply only when text is present. An empty last
        ' name is later sent as "NA".
        If txtlastname.Text <> "" Then
            If validate_author_name(txtlastname.Text) = False Then
                MsgBox("Enter valid author last name, alphanumeric character and space is allowed", vbInformation, "last name")
                txtlastname.Focus()
                blnresult = False
                Me.Cursor = Cursors.Default
                Return blnresult
            End If

            If Len(txtlastname.Text) > 25 Then
                MsgBox("Author last name should not be more than 25 characters", vbInformation, "last name")
                txtlastname.Focus()
                blnresult = False
                Me.Cursor = Cursors.Default
                Return blnresult
            End If
        End If

        If txtpassword.Text = "" Then
            MsgBox("Password cannot be blank", vbInformation, "Password")
            txtpassword.Focus()
            blnresult = False
            Me.Cursor = Cursors.Default
            Return blnresult
        End If

        'check password length - min 6 max 10
        Dim intpasswordlen As Integer = Len(txtpassword.Text)
        If intpasswordlen < 6 Then
            MsgBox("Password length should be minimum 6 characters.", vbInformation, "Password")
            txtpassword.Text = ""
            txtpassword.Focus()
            blnresult = False
            Me.Cursor = Cursors.Default
            Return blnresult
        End If

        If intpasswordlen > 10 Then
            MsgBox("Password length should not be more than 10 characters.", vbInformation, "Password")
            txtpassword.Text = ""
            txtpassword.Focus()
            blnresult = False
            Me.Cursor = Cursors.Default
            Return blnresult
        End If

        If txtemailid.Text = "" Then
            MsgBox("Email Id cannot be blank", vbInformation, "Email-id")
            txtemailid.Focus()
            blnresult = False
            Me.Cursor = Cursors.Default
            Return blnresult
        End If

        '**check if valid mailid
        If IsValidEmail(txtemailid.Text) = False Then
            MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
            blnresult = False
            txtemailid.Focus()
            Me.Cursor = Cursors.Default
            Return blnresult
        End If

        Return blnresult
    End Function
    ''' <summary>
    ''' Reads the string one character at a time: it takes the leftmost character, tests its code,
    ''' then drops it with Right. Allowed codes are digits 48–57, A–Z 65–90, a–z 97–122 and space
    ''' 32. "Ann Lee" passes; "O'Neil" stops at the apostrophe and returns False. An empty string
    ''' never enters the loop, so it returns False, but both callers pass only non-empty text.
    ''' </summary>
    Private Function validate_author_name(ByVal strtmpvalue As String) As Boolean
        'function checks values sent for alphanumeric characters
        'allowed values only alphanumeric
        Dim i As Integer
        Dim strtmpval As String = strtmpvalue
        Dim strfirstchar As String
        Dim intasciinumber As Integer
        Dim blnboolvalue As Boolean
        For i = 1 To Len(strtmpvalue)
            strfirstchar = Microsoft.VisualBasic.Left(strtmpval, 1)
            intasciinumber = Asc(strfirstchar)
            If (intasciinumber >= 48 And intasciinumber <= 57) Or (intasciinumber >= 65 And intasciinumber <= 90) Or (intasciinumber >= 97 And intasciinumber <= 122) Or (intasciinumber = 32) Then
                blnboolvalue = True
            Else
                blnboolvalue = False
                Exit For
            End If
            ' Drops the character just tested so the next Left call sees the following one; for
            ' "Ann" the remaining text goes "nn", then "n".
            strtmpval = Microsoft.VisualBasic.Right(strtmpval, Len(strtmpval) - 1)
        Next
        validate_author_name = False
        If blnboolvalue = True Then
            validate_author_name = True
        End If

    End Function

    Private Function IsValidEmail(ByVal Email As String) As Boolean

        If IsAlphaNum(Email) = True Then

            IsValidEmail = True
            Dim pos As Integer
            Dim pos1 As Integer
            Dim pos2 As Integer
            Dim pos3 As Integer
            Dim pos4 As Integer
            Dim pos5 As Integer

            pos = InStr(1, Email, " ", CompareMethod.Text)
            pos1 = InStrRev(Email, "@", -1, CompareMethod.Text) '"@" reverse search
            pos2 = InStr(1, Email, "@", CompareMethod.Text)
            pos3 = InStr(1, Email, "@.", CompareMethod.Text)
            pos4 = InStr(1, Email, ".@", CompareMethod.Text)
            ' Starting two characters past the "@" means at least one character must sit between
            ' the "@" and the dot. When there is no "@", pos2 is 0 and the search starts at 2,
            ' which is harmless because pos2 = 0 already fails the test.
            pos5 = InStr(pos2 + 2, Email, ".", CompareMethod.Text)
            Dim pos6 As Integer
            pos6 = InStr(pos2 + 2, Email, "..", CompareMethod.Text)
            '//check if whitespaces/ double dot or position of the character @ <inone@ine.com> is other than the character @ reversesearch <i@nonei@ne.com> or occurance of double dot more than 1 <inone..@ine..co....m..> or @. and .@
            If pos3 > 0 Or pos4 > 0 Or pos1 <> pos2 Or pos > 0 Or pos2 = 0 Or pos5 = 0 Or pos6 > 0 Or Microsoft.VisualBasic.Right(Email, 1) = "." Then

                IsValidEmail = False

            End If

        Else 'invalid characters
            IsValidEmail = False

        End If

    End Function

    Public Function IsAlphaNum(ByVal sString As String) As Boolean

        ' The Like pattern matches any string holding at least one character outside digits,
        ' letters, ".", "@", "_" and "-", and Not turns that into False. An empty string matches
        ' nothing and gives True, but IsValidEmail then fails it because no "@" is found.
        IsAlphaNum = Not sString Like "*[!0-9A-Za-z.@_-]*"

    End Function

    ''' <summary>
    ''' Only a close started by the user reaches Dispose here; other close reasons pass through
    ''' unchanged.
    ''' </summary>
    Private Sub frmsuperviserpassword_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing 'when user clicks close x button
                Me.Dispose(False)
        End Select
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The wait cursor set here must be restored on every exit. validate_supervisor does it for
    ''' validation failures; the branches below do it for the rest.
    ''' </summary>
    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        '**this page will add supervisor details to the server

        Me.Cursor = Cursors.WaitCursor
        If validate_supervisor() = False Then
            Exit Sub
        End If

        ' save_supervisordetailsto_server has already reported the server's reply or the exception,
        ' except when the reply was not recognised.
        If save_supervisordetailsto_server() = False Then
            ' save_supervisordetailsto_server never restores the cursor, so this branch does.
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Both branches ask whether to add another; the only difference is the cap below, which
        ' applies only when gblndefserv is True.
        If gblndefserv = True Then
            ' The fifth accepted add raises intsupcnt to 5, so from then on the fields are just
            ' cleared and the question is not asked.
            If intsupcnt >= 5 Then
                clear_supervisordetails()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            If MsgBox("Supervisor added,do you want to add another Supervisor?", vbYesNo, "Add supervisor") = vbNo Then
                Me.Cursor = Cursors.Default
                Me.Close()
                Exit Sub
            Else
                clear_supervisordetails()
                txtfirstname.Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

        Else
            If MsgBox("Supervisor added,do you want to add another Supervisor?", vbYesNo, "Add supervisor") = vbNo Then
                Me.Cursor = Cursors.Default
                Me.Close()
                Exit Sub
            Else
                clear_supervisordetails()
                txtfirstname.Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If


        Me.Cursor = Cursors.Default

    End Sub
    Private Sub clear_supervisordetails()
        txtfirstname.Text = ""
        txtlastname.Text = ""
        txtemailid.Text = ""
        txtpassword.Text = ""
    End Sub

    ''' <summary>
    ''' Returns True only for server reply "3". Every other known reply shows its own message and
    ''' returns False, and a missing network also gives False, so butok_Click keeps the entered
    ''' fields for correction.
    ''' </summary>
    Private Function save_supervisordetailsto_server() As Boolean
        ' A Boolean set to Nothing is False. Any exception, including a failed request, is caught
        ' and shown in a message, so the method returns False.
        save_supervisordetailsto_server = Nothing

        Dim strlname As String = txtlastname.Text
        Dim strcandid As String = ""
        Dim stroperationcode As String = "1"
        Dim strreguser As String = "sup"
        Dim strexaminer As String = ""



        ' With mode "1" the candidate ID is sent and with mode "2" the admin ID; any other mode
        ' sends an empty candidateid.
        If gstrmode = "1" Then
            strcandid = gstrcandid
        ElseIf gstrmode = "2" Then
            strcandid = gstradminid
        End If

        If strlname = "" Then
            strlname = "NA"
        End If

        ' The server receives the examiner flag as the text "Yes" or "No", not as a Boolean.
        If chkexaminer.Checked = True Then
            strexaminer = "Yes"
        Else
            strexaminer = "No"

        End If

        Try
            'step-1 initialte php request
            'step-2 specify the url to the file
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                ' use the security protocols chosen by the operating system
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault

                Dim objphprequest As HttpWebRequest
                Dim objuri As Uri
                Dim objrequeststream As Stream = Nothing
                ' gserverurl is also sent as the dlink field, so the same base URL both addresses
                ' the request and travels in its body.
                objuri = New Uri(gserverurl + "/AuthorOperations.php")
                'step-3 create the request object
                objphprequest = WebRequest.Create(objuri)
                'step-4 create the parameters to be passed 
                Dim strparam As String = ""
                ' The body is form-urlencoded text joined by "&". Only the password is escaped, so
                ' a password like a&b=1 is sent as a%26b%3D1 and stays one field. Validation keeps
                ' names to letters, digits and spaces and limits the email to IsAlphaNum's
                ' character set.
                strparam = "&op=" & stroperationcode & "&candidateid=" & strcandid & "&authfirstname=" & txtfirstname.Text & "&authlastname=" & strlname & "&authemailid=" & txtemailid.Text & "&authpasswd=" & Uri.EscapeDataString(txtpassword.Text) & "&dlink=" & gserverurl & "&type=" & strreguser & "&examiner=" & strexaminer
                ' Create Byte Array of the data we want to send
                Dim objbytearray() As Byte = System.Text.Encoding.UTF8.GetBytes(strparam)
                ' Method and content type are set before GetRequestStream, since the request is
                ' committed once that stream is opened.
                objphprequest.Method = "POST"
                objphprequest.ContentType = "application/x-www-form-urlencoded"
                ' get request stream
                objrequeststream = objphprequest.GetRequestStream()
                ' Write the byte array with parameters to the request stream
                objrequeststream.Write(objbytearray, 0, objbytearray.Length)
                ' close stream
                objrequeststream.Close()

                'step-5 create the response object and execute the method
                Using objresponse As WebResponse = objphprequest.GetResponse()
                ' The same Stream variable is reused to hold the response stream once the request
                ' stream is closed.
                objrequeststream = objresponse.GetResponseStream()
                Using objreader As New StreamReader(objrequeststream)
                'step-6 process the response from server
                Dim strreply As String = String.Empty
                ' The whole body is compared as exact text, so a reply such as "3" followed by a
                ' newline matches none of the cases below.
                strreply = objreader.ReadToEnd()

                ' Replies "1" and "0" both mean the email is already a supervisor and show the
                ' same message.
                If strreply = "1" Then
                    save_supervisordetailsto_server = False
                    MsgBox("This Email id already registered as Supervisor", vbInformation, "Supervisor")
                    Exit Function
                End If
                If strreply = "0" Then
                    save_supervisordetailsto_server = False
                    MsgBox("This Email id already registered as Supervisor", vbInformation, "Supervisor")
                    Exit Function
                End If
                ' Reply "2" means the email exists but its account was never activated.
                If strreply = "2" Then
                    save_supervisordetailsto_server = False
                    MsgBox("Email id already registered, please activate your account by clicking link in Email is sent to your Registered Email ID.", vbInformation, "Activate supervisor")
                    Exit Function
                End If
                If strreply = "3" Then
                    save_supervisordetailsto_server = True
                    ' The count rises only here, so failed or refused adds never count toward the
                    ' cap in butok_Click.
                    intsupcnt = intsupcnt + 1
                    MsgBox("Supervisor added successfully,Please activate your account by clicking link in Email is sent to your Registered Email ID.", vbInformation, "Activate supervisor")
                    Exit Function

                End If
                If strreply = "4" Then
                    save_supervisordetailsto_server = False
                    MsgBox("Could not register Supervisor please try again", vbInformation, "supervisor not registered")
                    Exit Function

                End If
                ' Reply "5" still returns False although the server registered the supervisor, so
                ' the fields stay filled and the count is not raised.
                If strreply = "5" Then
                    save_supervisordetailsto_server = False
                    MsgBox("Supervisor is registered, but could not send activation Email, please ask your server admin to check Emails folder on server", vbInformation, "Supervisor")
                    Exit Function

                End If
                End Using
                End Using
            Else
                ' The return value is still Nothing here, so the caller sees False.
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            ' Any exception, including a failure while opening a stream, ends here with its
            ' message shown.
            MsgBox("Could not add supervisor: " & ex.Message, vbInformation, "Supervisor")
        End Try

    End Function

    Private Sub frmsuperviserpassword_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The label shows whatever text functo_display_domainname returns, after the prefix
        ' "Currently using: ".
        Dim servername As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " + servername
    End Sub
End Class

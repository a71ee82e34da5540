Imports System.IO
Imports System.Net


Public Class frmchangepassword

  
    ''' <summary>
    ''' Runs every local check before any network call, so an invalid entry never reaches the
    ''' server. procto_changepassword shows its own outcome messages and returns nothing, so this
    ''' handler cannot tell success from failure.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        'validation
        Dim passval As Boolean
        passval = validate_password()
        If passval = False Then
            Exit Sub
        End If
         


        'proc for access server for change password
        procto_changepassword()
        ' This runs whatever the server answered, so the dialog closes after one attempt. Only a
        ' failed local check keeps it open.
        Me.Close()
    End Sub
    Private Function validate_password() As Boolean
        Dim boolval As Boolean = True
     
        If txtemailid.Text = "" Then
            MsgBox("Please enter the Email-id", MsgBoxStyle.Information, "change password")
            txtemailid.Focus()
            boolval = False
        ElseIf Not IsValidEmail(txtemailid.Text) Then
            MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
            boolval = False
            txtemailid.Focus()
            Me.Cursor = Cursors.Default
        ElseIf txtcurrentpassword.Text = "" Then
            MsgBox("Please enter the current password", MsgBoxStyle.Information, "change password")
            txtcurrentpassword.Focus()
            boolval = False
        ElseIf txtnewpassword.Text = "" Then
            MsgBox("Please enter the new password", MsgBoxStyle.Information, "change password")
            txtnewpassword.Focus()
            boolval = False
        ElseIf Not validate_password(txtnewpassword.Text) Then
            MsgBox("Enter valid password, alphanumeric character allowed", MsgBoxStyle.Information, "change password")
            txtnewpassword.Focus()
            boolval = False

        ElseIf Len(txtnewpassword.Text) < 6 Then
            MsgBox("Minimum password length should be 6 characters", MsgBoxStyle.Information, "change password")
            txtnewpassword.Focus()
            boolval = False
        ElseIf Len(txtnewpassword.Text) > 10 Then
            MsgBox("Password length cannot be more than 10 characters", MsgBoxStyle.Information, "change password")
            txtnewpassword.Focus()
            boolval = False
        ElseIf Len(txtnewpassword.Text) < 6 Then
            MsgBox("Password length should be minimum 6 characters.", MsgBoxStyle.Information, "change password")
            txtnewpassword.Text = ""
            txtnewpassword.Focus()
            boolval = False
        ElseIf txtconfirmnewpass.Text <> txtnewpassword.Text Then
            MsgBox("Confirm Password and New Password should be same,please check", MsgBoxStyle.Information, "change password")
            boolval = False

        Else
            ' The name fields are hidden in the designer. An empty field skips its checks.
            If txtfirstname.Text <> "" Then

                ' A name of ASCII letters, digits and spaces up to 25 characters passes. Each
                ' failing check returns False at once, so the last-name block is not reached.
                If Not validate_name(txtfirstname.Text) Then
                    MsgBox("Enter valid First name, alphanumeric character and space is allowed", MsgBoxStyle.Information, "change password")
                    txtfirstname.Focus()
                    boolval = False
                    Return boolval
                ElseIf Not (Len(txtfirstname.Text) > 0) Then
                    MsgBox("First name cannot be blank", MsgBoxStyle.Information, "change password")
                    txtfirstname.Focus()
                    boolval = False
                    Return boolval
                ElseIf Len(txtfirstname.Text) > 25 Then
                    MsgBox("First name cannot be more than 25 characters", MsgBoxStyle.Information, "change password")
                    txtfirstname.Focus()
                    boolval = False
                    Return boolval
                End If

            End If

            If txtlastname.Text <> "" Then

                ' Unlike the first-name block, a failure here does not return early. It falls
                ' through to the final Return with boolval set to False.
                If Not validate_name(txtlastname.Text) Then
                    MsgBox("Enter valid Last name, alphanumeric character and space is allowed", MsgBoxStyle.Information, "change password")
                    txtlastname.Focus()
                    boolval = False
                ElseIf Len(txtlastname.Text) > 25 Then
                    MsgBox("Last name cannot be more than 25 characters", MsgBoxStyle.Information, "change password")
                    txtlastname.Focus()
                    boolval = False
                End If
            End If
        End If
        Return boolval
    End Function
     
    Private Function IsValidEmail(ByVal Email As String) As Boolean

        If IsAlphaNum(Email) Then

            Dim doubledotpos As Integer
            Dim dotpos As Integer
            Dim startpos As Integer
            Dim endpos As Integer
            Dim invalidcharpos As Integer
            Dim invaliddotpos As Integer
            Dim blankpos As Integer

            IsValidEmail = True
            blankpos = InStr(1, Email, " ", CompareMethod.Text)

            endpos = InStrRev(Email, "@", -1, CompareMethod.Text)
            startpos = InStr(1, Email, "@", CompareMethod.Text)
            invalidcharpos = InStr(1, Email, "@.", CompareMethod.Text)
            invaliddotpos = InStr(1, Email, ".@", CompareMethod.Text)
            ' With no "@", startpos is 0 and the search starts at 2; the startpos check still
            ' rejects the address.
            dotpos = InStr(startpos + 2, Email, ".", CompareMethod.Text)
            doubledotpos = InStr(startpos + 2, Email, "..", CompareMethod.Text)

            ' Any one of these conditions alone rejects the address.
            If invalidcharpos > 0 Or invaliddotpos > 0 Or endpos <> startpos Or blankpos > 0 Or startpos = 0 Or dotpos = 0 Or doubledotpos > 0 Or Microsoft.VisualBasic.Right(Email, 1) = "." Then
                IsValidEmail = False
            End If
        Else
            IsValidEmail = False
        End If
    End Function
    Public Function IsAlphaNum(ByVal sString As String) As Boolean
        ' Matches when any character is outside digits, ASCII letters, ".", "@", "_" and "-". An
        ' empty string matches nothing and returns True.
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            IsAlphaNum = False
        Else
            IsAlphaNum = True
        End If
    End Function
    Private Function validate_name(ByVal strtmpvalue As String) As Boolean
        Dim ct As Integer
        Dim strchar As String
        Dim ascvalue As Integer
        Dim newstr As String
        Dim retvalue As Boolean
        validate_name = False
        newstr = strtmpvalue
        ' Same scan as validate_password, but space (32) is also allowed. An empty name returns
        ' False.
        For ct = 1 To Len(strtmpvalue)
            ' Each pass reads the first character of newstr and then drops it, so ct only counts
            ' iterations.
            strchar = Microsoft.VisualBasic.Left(newstr, 1)
            ascvalue = Asc(strchar)
            If (ascvalue >= 48 And ascvalue <= 57) Or (ascvalue >= 65 And ascvalue <= 90) Or (ascvalue >= 97 And ascvalue <= 122) Or (ascvalue = 32) Then
                retvalue = True
            Else
                retvalue = False
                Exit For
            End If
            newstr = Microsoft.VisualBasic.Right(newstr, Len(newstr) - 1)
        Next ct
        ' retvalue is True only if the loop ran and never hit the Exit For, which means every
        ' character passed.
        validate_name = False
        If retvalue = True Then
            validate_name = True
        End If
    End Function

    ''' <summary>
    ''' Closes without validating anything or contacting the server.
    ''' </summary>
    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
    Private Function validate_password(ByVal strtmpvalue As String) As Boolean
        Dim ct As Integer
        Dim strchar As String
        Dim ascvalue As Integer
        Dim newstr As String
        Dim retvalue As Boolean
        validate_password = False
        newstr = strtmpvalue
        ' Every character must be an ASCII digit or letter, and the first other character ends the
        ' loop with False. An empty string never enters the loop, so retvalue keeps its default
        ' False.
        For ct = 1 To Len(strtmpvalue)
            ' Asc gives the character code, so any character outside the three ranges (such as an
            ' accented letter or a symbol) fails the check.
            strchar = Microsoft.VisualBasic.Left(newstr, 1)
            ascvalue = Asc(strchar)
            If (ascvalue >= 48 And ascvalue <= 57) Or (ascvalue >= 65 And ascvalue <= 90) Or (ascvalue >= 97 And ascvalue <= 122) Then
                retvalue = True
            Else
                retvalue = False
                Exit For
            End If
            newstr = Microsoft.VisualBasic.Right(newstr, Len(newstr) - 1)
        Next ct
        validate_password = False
        If retvalue = True Then
            validate_password = True
        End If


    End Function

    ''' <summary>
    ''' Shows the user which server the form will talk to, using the name returned by
    ''' modexportexam.functo_display_domainname.
    ''' </summary>
    Private Sub frmchangepassword_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ret As String = modexportexam.functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & ret
    End Sub

    ''' <summary>
    ''' Only a close with CloseReason.UserClosing disposes the form here. Other reasons, such as a
    ''' Windows shutdown, skip this.
    ''' </summary>
    Private Sub frmchangepassword_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim ReasonForClosing As CloseReason = e.CloseReason
        If ReasonForClosing = CloseReason.UserClosing Then

            Me.Dispose(False)



        End If
    End Sub

    ''' <summary>
    ''' Sends the email, current password and new password as a form POST with op "3", each trimmed
    ''' of outer spaces first. It then maps the server's short reply to a message. Any exception
    ''' thrown while building the URI, connecting or reading the reply is caught at the end, and its
    ''' message is shown.
    ''' </summary>
    Private Sub procto_changepassword()
        Dim logid As String
        Dim pwd As String
        Dim pwdnew As String
        Dim strop As String
        logid = txtemailid.Text
        logid = Trim(logid)
        pwd = txtcurrentpassword.Text
        pwd = Trim(pwd)
        pwdnew = txtnewpassword.Text
        pwdnew = Trim(pwdnew)
        strop = "3"  'to change password to the server
        Try

            ' This only reports whether a network interface is up. An unreachable server raises an
            ' exception, and the Catch shows its message.
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ' This setting applies to the whole process, so later web requests in the
                ' application also use TLS 1.2.
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
                Dim request As System.Net.HttpWebRequest
                Dim uri As System.Uri
                Dim oStream As Stream = Nothing

                ' The endpoint is gserverurl followed by a fixed script path. A malformed base
                ' raises UriFormatException, which the outer Catch shows.
                uri = New Uri(gserverurl & "/desktop_login_standard.php")

                request = WebRequest.Create(uri)

                Dim postdata As String = ""
                ' EscapeDataString percent-encodes each value, so "&", "=" or "+" in a password
                ' cannot split the body into extra fields. For example, "a&b" is sent as "a%26b".
                ' The leading "&" only adds an empty first pair.
                postdata = "&op=" & strop & "&uemail=" & Uri.EscapeDataString(logid) & "&pwd=" & Uri.EscapeDataString(pwd) & "&pwdnew=" & Uri.EscapeDataString(pwdnew)
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(postdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ' The whole body must be written and the stream closed before GetResponse, which
                ' sends the request and waits for the reply.
                oStream = request.GetRequestStream
                oStream.Write(byteArray, 0, byteArray.Length)
                oStream.Close()

                Dim response As System.Net.WebResponse
                ' GetResponse throws WebException for HTTP error statuses, so those go to the
                ' outer Catch instead of the reply checks below.
                response = request.GetResponse()
                Try

                oStream = response.GetResponseStream()
                Dim reader As StreamReader = New StreamReader(oStream)
                Dim retstr As String
                retstr = reader.ReadToEnd()

                ' "0" means failed, "1" means updated and "2" means email not found. Any other
                ' reply shows no message.
                If retstr = "0" Then
                    MsgBox("could not update", MsgBoxStyle.Information, "change password")
                    ' Exit Sub inside the Try still runs the Finally, so the response is closed
                    ' for every recognised reply.
                    Exit Sub
                ElseIf retstr = "1" Then
                    MsgBox("Password Updated", MsgBoxStyle.Information, "change password")
                    Exit Sub
                ElseIf retstr = "2" Then
                    MsgBox("Email-id not found", MsgBoxStyle.Information, "change password")
                    Exit Sub
                End If

                ' Reached only when the reply matched none of the three codes.
                reader.Close()
                oStream.Close()
                response.Close()
                Finally
                    response.Close()
                End Try
            Else
                ' Shown when no network interface is up, and no request is attempted.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception

            ' Only the exception text is shown. No status code is recorded, and the local fields
            ' keep what the user typed.
            MsgBox(ex.Message)

        End Try


    End Sub 'end of procto_changepassword
End Class

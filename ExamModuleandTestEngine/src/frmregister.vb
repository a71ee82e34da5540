' Registration form that checks the first name, last name, email and password fields on the
' client, then posts them as form data to the server and acts on a one-character reply code. The
' butok handler runs checkusernameandpassword, which calls validate_name, IsValidEmail (which
' calls IsAlphaNum first) and validate_password in field order. It stops at the first failing
' field, shows a message and puts focus on that box. The request is sent only when every check
' passes and a network is available; replies 0 to 3 swap this form for frmadmin, while 4 and 5
' leave it open.
Option Strict Off
Option Explicit On

Imports System
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Net.NetworkInformation
Imports System.Net.WebRequestMethods

Public Class frmregister
    ''' <summary>
    ''' Only a UserClosing reason reopens frmadmin; other close reasons let the form go without
    ''' showing it.
    ''' </summary>
    Private Sub frmregister_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim frm As New frmadmin
                frm.Show()
                Me.Dispose(False)
        End Select
    End Sub
    Public Function IsValidEmail(ByVal Email As String) As Boolean
        If IsAlphaNum(Email) Then
            IsValidEmail = True
            'Not allow some specific characters in an Email Address
            Dim nStart, nAt, nDot1, nAt2 As Integer
            Dim nDot2, nDot3, nSpace As Integer
            nSpace = InStr(1, Email, " ", CompareMethod.Text)
            nAt = InStrRev(Email, "@", , CompareMethod.Text)
            nStart = InStr(1, Email, "@", CompareMethod.Text)
            nAt2 = InStr(1, Email, "@.", CompareMethod.Text)
            nDot1 = InStr(1, Email, ".@", CompareMethod.Text)
            ' The search starts two characters past the '@', so a dot directly after the '@' is
            ' not counted. When the start is past the end, as in "a@b" (start 4, length 3), InStr
            ' returns 0 and the address is rejected.
            nDot2 = InStr(nStart + 2, Email, ".", CompareMethod.Text)
            nDot3 = InStr(nStart + 2, Email, "..", CompareMethod.Text)
            If nAt2 > 0 Or nDot1 > 0 Or nAt <> nStart Or nSpace > 0 _
            Or nStart = 0 Or nDot2 = 0 Or nDot3 > 0 _
            Or Strings.Right(Email, 1) = "." Then
                IsValidEmail = False
            End If
        Else
            IsValidEmail = False
        End If
    End Function

    ''' <summary>
    ''' The Like pattern matches if any character lies outside digits, ASCII letters, '.', '@', '_'
    ''' and '-', and such a string returns False. An empty string matches nothing and returns True,
    ''' so emptiness has to be caught by the caller.
    ''' </summary>
    Public Function IsAlphaNum(ByVal sString As String) As Boolean
        'check whether is string, it contain any special character as per you mention in "[]" bracket it is used for allowing character
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            IsAlphaNum = False
        Else
            IsAlphaNum = True
        End If
    End Function
    ''' <summary>
    ''' The return value is not used: checkusernameandpassword shows its own messages and does its
    ''' own form switching.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        If checkusernameandpassword() = False Then Exit Sub
    End Sub
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns False only on a field error or on reply 4 or 5. It stays True when no network is
    ''' found, when an exception is caught, and for replies 0 to 3 or any unknown reply.
    ''' </summary>
    Private Function checkusernameandpassword() As Boolean
        ' Sent as the op field of the request body.
        Dim strOPCode As String
        strOPCode = "1"
        Dim strfname As String = ""
        Dim strlname As String = ""
        Dim stremailid As String = ""
        Dim strpassword As String = ""
        Dim strdlink As String = ""
        checkusernameandpassword = True
        '----------check user name --------//
        If txtfirstname.Text = "" Then
            MsgBox("Please enter the first name", MsgBoxStyle.Information, "First name")
            txtfirstname.Focus()
            checkusernameandpassword = False
            Exit Function
        Else
            If validate_name(txtfirstname.Text) = False Then
                MsgBox("Enter valid First name, alphanumeric character and space is allowed", MsgBoxStyle.Information, "Invalid name")
                txtfirstname.Focus()
                checkusernameandpassword = False
                Exit Function
            End If
        End If

        If Len(txtfirstname.Text) > 0 = False Then
            MsgBox("First name cannot be blank", MsgBoxStyle.Information, "First Name")
            txtfirstname.Focus()
            checkusernameandpassword = False
            Exit Function
        End If

        ' The 25-character limit is checked only after the characters themselves have passed
        ' validate_name.
        If Len(txtfirstname.Text) > 25 Then
            MsgBox("First name cannot be more than 25 characters", MsgBoxStyle.Information, "First Name")
            txtfirstname.Focus()
            checkusernameandpassword = False
            Exit Function
        End If
        ' The last name is optional, so both of its checks run only when something was typed.
        If txtlastname.Text <> "" Then
            If validate_name(txtlastname.Text) = False Then
                MsgBox("Enter valid Last name, alphanumeric character and space is allowed", MsgBoxStyle.Information, "Last Name")
                txtlastname.Focus()
                checkusernameandpassword = False
                Exit Function
            End If

            If Len(txtlastname.Text) > 25 Then
                MsgBox("Last name cannot be more than 25 characters", MsgBoxStyle.Information, "Last Name")
                txtlastname.Focus()
                checkusernameandpassword = False
                Exit Function
            End If
        End If
        If txtemailid.Text = "" Then
            MsgBox("Please enter the Email-id", MsgBoxStyle.Information, "Email-id")
            txtemailid.Focus()
            checkusernameandpassword = False
            Exit Function
        Else
            If IsValidEmail(txtemailid.Text) = False Then
                MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
                checkusernameandpassword = False
                txtemailid.Focus()
                Exit Function
            End If
        End If

        ' Password rules apply in this order: characters first, then a maximum of 10, then a
        ' minimum of 6.
        If txtpassword.Text = "" Then
            MsgBox("Please enter the password", MsgBoxStyle.Information, "Password")
            txtpassword.Focus()
            checkusernameandpassword = False
            Exit Function
        Else
            If validate_password(txtpassword.Text) = False Then
                MsgBox("Enter valid password, alphanumeric character allowed", MsgBoxStyle.Information, "Invalid password")
                txtpassword.Focus()
                checkusernameandpassword = False
                Exit Function
            End If
        End If
        If Len(txtpassword.Text) > 0 = False Then
            MsgBox("Password cannot be blank", MsgBoxStyle.Information, "Password")
            txtpassword.Focus()
            checkusernameandpassword = False
            Exit Function
        End If
        If Len(txtpassword.Text) > 10 Then
            MsgBox("Password length cannot be more than 10 characters", MsgBoxStyle.Information, "Password")
            txtpassword.Focus()
            checkusernameandpassword = False
            Exit Function
        End If
        ' A password that is too short is also cleared. For example, "abc12" (5 characters)
        ' empties the box before focus returns.
        If Len(txtpassword.Text) < 6 Then
            MsgBox("Password length should be minimum 6 characters.", MsgBoxStyle.Information, "Password")
            txtpassword.Text = ""
            txtpassword.Focus()
            checkusernameandpassword = False
            Exit Function
        End If

        Try
            ' With no network the function leaves quietly, with no message and a True result.
            If NetworkInterface.GetIsNetworkAvailable() = False Then
                Exit Function
            Else
                ' Sets TLS 1.2 on ServicePointManager, which applies to later requests made in
                ' this process, not only this one.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim objhttprequest As HttpWebRequest
                Dim objuri As Uri
                Dim objstream As Stream = Nothing
                objuri = New Uri(gserverurl + "/desktop_login.php")
                objhttprequest = DirectCast(HttpWebRequest.Create(objuri), HttpWebRequest)
                Dim sData As String = ""
                ' Values go into the body exactly as typed, with no URL encoding, so the character
                ' checks above limit what can reach the server. gserverurl is sent both as the
                ' endpoint base and as the dlink field.
                sData = "&op=" + strOPCode + "&fname=" + txtfirstname.Text + "&lname=" + txtlastname.Text + "&uemail=" + txtemailid.Text + "&pwd=" + txtpassword.Text + "&dlink=" + gserverurl
                Dim byfrom As Byte() = System.Text.UTF8Encoding.UTF8.GetBytes(sData)
                objhttprequest.Method = "POST"
                objhttprequest.ContentType = "application/x-www-form-urlencoded"
                ' The request stream is closed in Finally so that the body is complete before
                ' GetResponse is called.
                objstream = objhttprequest.GetRequestStream()
                Try
                    objstream.Write(byfrom, 0, byfrom.Length)
                Finally
                    objstream.Close()
                End Try
                ' GetResponse throws a WebException for an HTTP error status, so those cases go to
                ' the Catch below instead of the reply checks.
                Dim objwebresponst As WebResponse = objhttprequest.GetResponse()
                objstream = objwebresponst.GetResponseStream()
                Dim objstreamread As New StreamReader(objstream)
                Dim strresponsevalue As String = objstreamread.ReadToEnd()
                ' The whole response body must equal the code exactly. Any other text, including a
                ' code with trailing whitespace, matches no branch and the form stays open with no
                ' message.
                If strresponsevalue = "0" Then
                    MsgBox("Email-id already registered", MsgBoxStyle.Information, "Register")
                    ' For codes 0 to 3, frmadmin is shown and this form is disposed before the
                    ' reader and response are closed.
                    Dim frm As New frmadmin
                    frm.Show()
                    Me.Dispose()
                    objstreamread.Close()
                    objstream.Close()
                    objwebresponst.Close()
                    Exit Function
                ElseIf strresponsevalue = "1" Then
                    MsgBox("Email-id already registered", MsgBoxStyle.Information, "Registered")
                    Dim frm As New frmadmin
                    frm.Show()
                    Me.Dispose()
                    objstreamread.Close()
                    objstream.Close()
                    objwebresponst.Close()
                    Exit Function
                ElseIf strresponsevalue = "2" Then
                    MsgBox("Your account is not activated.Please activate your account by clicking link in Email is sent to your Registered Email ID.", MsgBoxStyle.Information, "Activate account")
                    Dim frm As New frmadmin
                    frm.Show()
                    Me.Dispose()
                    objstreamread.Close()
                    objstream.Close()
                    objwebresponst.Close()
                    Exit Function
                ElseIf strresponsevalue = "3" Then
                    MsgBox("You Email ID is now registered.Please activate your account by clicking link in Email is sent to your Registered Email ID.", MsgBoxStyle.Information, "Activate account")
                    Dim frm As New frmadmin
                    frm.Show()
                    Me.Dispose()
                    objstreamread.Close()
                    objstream.Close()
                    objwebresponst.Close()
                    Exit Function
                ElseIf strresponsevalue = "4" Then
                    MsgBox("Error occured,4", MsgBoxStyle.Information, "Error")
                    checkusernameandpassword = False
                    objstreamread.Close()
                    objstream.Close()
                    objwebresponst.Close()
                    Exit Function
                ElseIf strresponsevalue = "5" Then
                    MsgBox("Error occured,5", MsgBoxStyle.Information, "Error")
                    checkusernameandpassword = False
                    objstreamread.Close()
                    objstream.Close()
                    objwebresponst.Close()
                    Exit Function
                End If
                objstreamread.Close()
                objstream.Close()
                objwebresponst.Close()
            End If

        Catch ex As Exception
            ' Only the exception message is shown, and the result stays True. Streams opened
            ' before the failure are not closed on this path.
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Takes the first character of a shrinking copy on each pass and accepts only ASCII digits,
    ''' letters and space (code 32). Example: "Ann 2" passes, but "Ann-2" stops at '-' (45) and
    ''' returns False.
    ''' </summary>
    Private Function validate_name(ByVal strtmpvalue As String) As Boolean
        validate_name = False
        Dim iCounter As Integer
        Dim strtemp As String
        Dim ascval As Integer
        Dim bcheck As Boolean
        strtemp = strtmpvalue
        For iCounter = 1 To Len(strtmpvalue)
            Dim strLeft As String = Strings.Left(strtemp, 1)
            ascval = Asc(strLeft)

            If (ascval >= 48 And ascval <= 57) Or (ascval >= 65 And ascval <= 90) Or (ascval >= 97 And ascval <= 122) Or ascval = 32 Then
                bcheck = True
            Else
                bcheck = False
                Exit For
            End If

            strtemp = Strings.Right(strtemp, Len(strtemp) - 1)
        Next
        ' The result is the verdict on the last character checked, which is the failing one after
        ' Exit For. An empty string never enters the loop, so it returns False.
        validate_name = False
        If bcheck = True Then
            validate_name = True
        End If
        Return validate_name
    End Function
    ''' <summary>
    ''' Same walk as validate_name but without space. For example, "abc 12" is rejected at the
    ''' space.
    ''' </summary>
    Private Function validate_password(ByVal strtmpvalue As String) As Boolean
        validate_password = False
        Dim iCounter As Integer
        Dim strtemp As String
        Dim ascval As Integer
        Dim bcheck As Boolean
        strtemp = strtmpvalue
        For iCounter = 1 To Len(strtmpvalue)
            Dim strLeft As String = Strings.Left(strtemp, 1)
            ascval = Asc(strLeft)

            If (ascval >= 48 And ascval <= 57) Or (ascval >= 65 And ascval <= 90) Or (ascval >= 97 And ascval <= 122) Then
                bcheck = True
            Else
                bcheck = False
                Exit For
            End If

            strtemp = Strings.Right(strtemp, Len(strtemp) - 1)
        Next
        validate_password = False
        If bcheck = True Then
            validate_password = True
        End If
        Return validate_password
    End Function

    ''' <summary>
    ''' Shows which server is in use by means of functo_display_domainname; the same global server
    ''' setting supplies the registration URL.
    ''' </summary>
    Private Sub frmregister_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim strservername As String
        strservername = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " + strservername
    End Sub
End Class

' Lets a user ask the server to email a forgotten password for either an admin or an author
' account. The constructor stores a mode, and the Enter button checks the typed address with
' IsValidEmail and IsAlphaNum before picking one of two POST routines. Each routine posts the
' address to a PHP endpoint under gserverurl, maps a one-character reply to a message box, then
' closes the form.
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Public Class frmforgotpassword
    Dim strid As String = ""
    ''' <summary>
    ''' Mode passed by the caller: "1" sends the admin request and "2" the author request; any other
    ''' value validates the address but sends nothing.
    ''' </summary>
    Dim strmode As String = ""
    Public Sub New(ByVal stremailid As String, ByVal strtmpmode As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        strid = stremailid
        strmode = strtmpmode
    End Sub


    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        ' The empty check runs first so a blank box gets its own prompt instead of the
        ' invalid-address message.
        If txtemailid.Text = "" Then
            MsgBox("Please enter the email id", MsgBoxStyle.Information, "Forgot Password")
            txtemailid.Focus()
            Exit Sub
        End If
        If IsValidEmail(txtemailid.Text) = False Then
            MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
            txtemailid.Focus()
            Exit Sub
        End If

        If strmode = "1" Then
            proctocall_adminforgotpass()
        ElseIf strmode = "2" Then
            proctocall_authorforgotpass()
        End If

    End Sub
    Private Function IsValidEmail(ByVal Email As String) As Boolean
        If IsAlphaNum(Email) = True Then
            IsValidEmail = True
            Dim nInstr, nAtInstr, nAtPos, nPeriodPos, nPeriodRPos, nPeriodDPos As Integer
            nInstr = InStr(1, Email, " ", vbTextCompare)
            ' InStrRev finds the last @ and InStr the first; they differ when there are two or
            ' more @ signs.
            nAtPos = InStrRev(Email, "@", -1, vbTextCompare)
            nAtInstr = InStr(1, Email, "@", vbTextCompare)
            nPeriodRPos = InStr(1, Email, "@.", vbTextCompare)
            nPeriodDPos = InStr(1, Email, ".@", vbTextCompare)
            ' Searching from two past the @ requires at least one character between @ and the
            ' domain dot; with no @, nAtInstr is 0 and the nAtInstr = 0 test rejects the address
            ' anyway.
            nPeriodPos = InStr(nAtInstr + 2, Email, ".", vbTextCompare)
            Dim nDPeriodPos As Integer = InStr(nAtInstr + 2, Email, "..", vbTextCompare)
            ' For example, "a@.b" fails on "@.", "a@bc" fails because no dot follows the @, and
            ' "a@b..c" fails on the double dot.
            If nPeriodRPos > 0 Or nPeriodDPos > 0 Or nAtPos <> nAtInstr Or nInstr > 0 Or nAtInstr = 0 Or nPeriodPos = 0 Or nDPeriodPos > 0 Or Strings.Right(Email, 1) = "." Then
                IsValidEmail = False
            End If
        Else
            IsValidEmail = False
        End If
    End Function

    Public Function IsAlphaNum(ByVal sString As String) As Boolean
        ' [!...] matches any one character outside the set, so one character other than a letter,
        ' digit, '.', '@', '_' or '-' gives False; an empty string matches nothing and returns
        ' True.
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            IsAlphaNum = False
        Else
            IsAlphaNum = True
        End If
    End Function

    Private Sub proctocall_adminforgotpass()
        Try

            If NetworkInterface.GetIsNetworkAvailable() Then
                ' The setting applies to the whole process, not only this request.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim responseStream As Stream = Nothing
                Dim requrl As Uri = New Uri(gserverurl + "/desktop_forgotpassword.php")
                Dim curlWebRequest As HttpWebRequest = WebRequest.Create(requrl)
                Dim strpostdata As String = ""
                ' The address is sent as a form-encoded body with a single uemail field.
                strpostdata = "&uemail=" + txtemailid.Text
                Dim sentData() As Byte = Encoding.UTF8.GetBytes(strpostdata)
                curlWebRequest.Method = "POST"
                curlWebRequest.ContentType = "application/x-www-form-urlencoded"
                Dim requestStream As Stream = curlWebRequest.GetRequestStream()
                requestStream.Write(sentData, 0, sentData.Length)
                requestStream.Close()

                Using response As WebResponse = curlWebRequest.GetResponse()
                requestStream = response.GetResponseStream()
                Dim sr As StreamReader = New StreamReader(requestStream)
                Dim data As String = sr.ReadToEnd()
                ' The whole reply body is compared, so a reply other than "0", "1" or "2" shows no
                ' message before the form closes.
                If data = "0" Then
                    MsgBox("No records", MsgBoxStyle.Information, "No records")

                ElseIf data = "1" Then
                    MsgBox("Password has been send to your email id", MsgBoxStyle.Information, "Password sent")
                ElseIf data = "2" Then
                    MsgBox("Email-id not set", MsgBoxStyle.Information, "Email not sent")
                End If

                sr.Close()
                requestStream.Close()
                End Using
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                ' Returning here skips Me.Close, so the form stays open when there is no network.
                Exit Sub
            End If
        Catch ex As System.Exception
            MsgBox("The request could not be completed: " + ex.Message, MsgBoxStyle.Exclamation, "Forgot Password")
        End Try
        ' Reached after any handled reply or a caught exception, so the form closes in either
        ' case.
        Me.Close()
    End Sub
    Private Sub proctocall_authorforgotpass()
        Dim stroption As String = "auth"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim responseStream As Stream = Nothing
                Dim requrl As Uri = New Uri(gserverurl + "/desktop_forgotpasswordauth.php")
                Dim curlWebRequest As HttpWebRequest = WebRequest.Create(requrl)
                Dim strpostdata As String = ""
                ' Same body as the admin request plus a type field fixed to "auth".
                strpostdata = "&uemail=" + txtemailid.Text + "&type=" + stroption
                Dim sentData() As Byte = Encoding.UTF8.GetBytes(strpostdata)
                curlWebRequest.Method = "POST"
                curlWebRequest.ContentType = "application/x-www-form-urlencoded"
                Dim requestStream As Stream = curlWebRequest.GetRequestStream()
                requestStream.Write(sentData, 0, sentData.Length)
                requestStream.Close()

                Using response As WebResponse = curlWebRequest.GetResponse()
                requestStream = response.GetResponseStream()
                Dim sr As StreamReader = New StreamReader(requestStream)
                Dim data As String = sr.ReadToEnd()
                If data = "0" Then
                    MsgBox("No records")

                ElseIf data = "1" Then
                    MsgBox("Password has been send to your email id")
                ElseIf data = "2" Then
                    MsgBox("Email-id not set")

                End If
                sr.Close()
                requestStream.Close()
                End Using


            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As System.Exception
            MsgBox("The request could not be completed: " + ex.Message, MsgBoxStyle.Exclamation, "Forgot Password")
        End Try
        Me.Close()
    End Sub

    Private Sub frmforgotpassword_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shows which server is in use before the user sends a request.
        Dim strservername As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " + strservername
    End Sub
End Class

Imports System.Data.OleDb
Imports System.Net
Public Class frmforgotpass
    ''' <summary>
    ''' Mode code from the caller. Validation and the database update both branch on it, and only
    ''' the values imp, exp and exp1 are tested.
    ''' </summary>
    Private strmode As String

    Sub New(ByVal tmpval As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        strmode = tmpval
    End Sub
    ''' <summary>
    ''' Runs validation first, then posts the new password and email to the recovery service. The
    ''' form closes only when the post and the local update both succeed; any failure, or no
    ''' network, leaves it open for another try.
    ''' </summary>
    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click
        Dim strnewpassword As String
        If validate_data() = False Then
            Exit Sub
        End If
        strnewpassword = txtnewpassword.Text
        Dim uri As Uri
        Dim postdata As String
        Dim postarray As Byte()
        Dim myrequeststream As IO.Stream
        Dim myhttprequest As HttpWebRequest
        Dim webresponse As WebResponse = Nothing
        Dim responsestream As IO.Stream = Nothing
        Dim streamReader As IO.StreamReader = Nothing
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                Dim response As String
                myrequeststream = Nothing
                uri = New Uri("https://www.registration.example/authorpwdrecovery.php")
                myhttprequest = CType(WebRequest.Create(uri), HttpWebRequest)
                postdata = ""
                ' Both values are URL-encoded so that characters such as & or = in the password
                ' cannot split the form fields.
                postdata = "&data=" & WebUtility.UrlEncode(strnewpassword) & "&email=" & WebUtility.UrlEncode(txtemailid.Text)
                postarray = System.Text.Encoding.UTF8.GetBytes(postdata)
                myhttprequest.Method = "POST"
                myhttprequest.ContentType = "application/x-www-form-urlencoded"
                myrequeststream = myhttprequest.GetRequestStream()
                myrequeststream.Write(postarray, 0, postarray.Length)
                myrequeststream.Close()
                ' GetResponse waits for the server reply and throws on a failed request or an
                ' error status, which lands in the Catch below. The reply text is read, but what
                ' happens next does not depend on it.
                webresponse = myhttprequest.GetResponse
                responsestream = webresponse.GetResponseStream
                streamReader = New IO.StreamReader(responsestream)
                response = streamReader.ReadToEnd()
                ' This runs inside the Try, so a database error here is reported with the same
                ' not-sent message and the form stays open.
                update_userlogin()
                MsgBox("Password has been send to your email id")
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Password could not be sent to your email id. Please try again.", MsgBoxStyle.Exclamation, "Password not sent")
            Exit Sub
        Finally
            ' Each object is checked before closing because an exception can occur before it is
            ' assigned.
            If streamReader IsNot Nothing Then streamReader.Close()
            If responsestream IsNot Nothing Then responsestream.Close()
            If webresponse IsNot Nothing Then webresponse.Close()
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stores the new password in the local User_login table only in the exp modes, but copies it
    ''' to the shared exportpass value in every mode.
    ''' </summary>
    Private Sub update_userlogin()
        If strmode = "exp" Or strmode = "exp1" Then
            ' OleDb binds ? placeholders by position, so the two AddWithValue calls must stay in
            ' this order: password first, then email.
            Dim cmd As New OleDbCommand("update User_login set user_pass=? where user_emailid=?", con)
            cmd.Parameters.AddWithValue("?", txtnewpassword.Text)
            cmd.Parameters.AddWithValue("?", txtemailid.Text)
            cmd.ExecuteNonQuery()
        End If
        exportpass = txtnewpassword.Text
    End Sub
    ''' <summary>
    ''' Returns False after showing a message and focusing the first failing field. The checks run
    ''' in order, so only one problem is reported per click.
    ''' </summary>
    Private Function validate_data() As Boolean
        Dim cmd As OleDbCommand
        Dim mreader As OleDbDataReader
        Dim stremail As String
        stremail = ""
        Dim status As Boolean = True
        If strmode = "imp" Then
            stremail = gstremailid
        ElseIf strmode = "exp" Or strmode = "exp1" Then
            ' The first column of the first row is taken as the registered email. The shared
            ' connection con must already be open for ExecuteReader.
            cmd = New OleDbCommand("select * from User_login", con)
            mreader = cmd.ExecuteReader
            If mreader.HasRows = True Then
                mreader.Read()
                stremail = CStr(mreader(0))
            End If
            mreader.Close()
        End If
        If txtemailid.Text = "" Then
            MsgBox("Please enter the email id")
            status = False
            txtemailid.Focus()
        ElseIf txtemailid.Text <> stremail Then
            MsgBox("Please enter the correct email id")
            status = False
            txtemailid.Focus()
        ElseIf txtnewpassword.Text = "" Then
            MsgBox("Please enter the new password")
            status = False
            txtnewpassword.Focus()
        ElseIf txtconfirmpassword.Text = "" Then
            MsgBox("Please enter confirm password")
            status = False
            txtconfirmpassword.Focus()
        ElseIf txtconfirmpassword.Text <> txtnewpassword.Text Then
            MsgBox("Confirm password should be same as newpassword")
            status = False
            ' The mismatched confirmation is cleared so the user must retype it.
            txtconfirmpassword.Text = ""
            txtconfirmpassword.Focus()
        Else

        End If
        Return status
    End Function
End Class

Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Opens frmdatabasedetails only after the user proves access to an email address: a six-digit code
''' is posted with that address to an OTP web service, and the user must type the same code back.
''' </summary>
Public Class frmloginforserverconfig
    ''' <summary>
    ''' The six-digit code is drawn once in the Load handler. procto_sendemailid posts it and
    ''' check_otp compares against it, so both always use the same value for this form instance.
    ''' </summary>
    Dim random_num As String
    Dim intotpcnt As Integer
    ''' <summary>
    ''' Becomes True once the server replies 1, 2 or 3, so later clicks skip sending and only check
    ''' the code. It stays False after no network, an exception or any other reply, so the next
    ''' click posts again.
    ''' </summary>
    Dim blnotpsend As Boolean

    ''' <summary>
    ''' The first click validates the address and sends the code; because txtotp is normally still
    ''' empty then, it asks for the code. Later clicks verify it. If txtotp is already filled on the
    ''' first click, sending and checking happen in the same click.
    ''' </summary>
    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        If txtemailid.Text = "" Then
            MsgBox("Email Id cannot be blank", MsgBoxStyle.Information, "Email-id blank")
            txtemailid.Focus()
        Else
            If IsValidEmail(txtemailid.Text) = False Then
                MsgBox("Please check the email id", MsgBoxStyle.Exclamation, "Invalid Email id")
                txtemailid.Focus()
                Exit Sub

            End If
            If blnotpsend = False Then
                Call procto_sendemailid()
            End If

            If txtotp.Text = "" Then
                MsgBox("Please enter the OTP sent to your email-id", MsgBoxStyle.Information, "Enter OTP")
                txtotp.Focus()
            Else
                If check_otp() = False Then
                    MsgBox("Invalid OTP, please enter OTP mailed to your Email-id", MsgBoxStyle.Information, "Invalid OTP")
                    txtotp.Text = ""
                    txtotp.Focus()
                    Exit Sub
                End If
                Dim objdbconfig = New frmdatabasedetails
                objdbconfig.Show()
                gblnpreview = True
                Me.Dispose()
            End If

        End If
    End Sub

    Private Function check_otp() As Boolean

        ' The comparison is exact, so a code typed with surrounding spaces does not match.
        If txtotp.Text = random_num Then
            check_otp = True
            Exit Function
        End If
        check_otp = False
    End Function
    Private Function functo_getrandomnum() As String
        Const allowedChars As String = "0123456789"
        Dim chars As String = ""
        Dim rd As New System.Security.Cryptography.RNGCryptoServiceProvider()
        Dim rndbyte(0) As Byte

        ' Each of the six positions draws one random byte and retries while it is 250 or more.
        ' Since 0 to 249 holds exactly 25 blocks of 10, every digit is equally likely; for
        ' example, byte 137 gives 137 Mod 10 = 7, so the digit is '7'.
        chars = New String(Enumerable.Repeat(allowedChars, 6).Select(Function(s)
                                                                          Do
                                                                              rd.GetBytes(rndbyte)
                                                                          Loop While rndbyte(0) >= 250
                                                                          Return s(rndbyte(0) Mod s.Length)
                                                                      End Function).ToArray())
        functo_getrandomnum = chars.ToString
    End Function
    Private Sub procto_sendemailid()
        Dim strEmailId As String
        strEmailId = txtemailid.Text
        strEmailId = Trim(strEmailId)
        ' Any exception from the request is swallowed without a message, leaving blnotpsend
        ' unchanged.
        Try


            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then

                Dim request As HttpWebRequest
                Dim response As WebResponse
                Dim reader As StreamReader
                Dim address As Uri
                Dim byteData() As Byte
                Dim postStream As Stream = Nothing

                ' This sets the protocol list process-wide, so every later web request in the
                ' application uses it too.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                ' Create a new WebRequest object to the mentioned URL.
                address = New Uri("https://www.otpserver.example/authorotp.php")
                request = CType(WebRequest.Create(address), HttpWebRequest)

                ' Create POST data and convert it to a byte array.
                Dim postData As String = ""
                postData = "&email=" + strEmailId + "&otp=" + random_num
                byteData = UTF8Encoding.UTF8.GetBytes(postData)
                ' Set the Method property of the request to POST.
                request.Method = "POST"
                ' Set the ContentType property of the WebRequest.
                request.ContentType = "application/x-www-form-urlencoded"

                ' Get the request stream.
                postStream = request.GetRequestStream()

                ' Write the data to the request stream.
                postStream.Write(byteData, 0, byteData.Length)
                postStream.Close()

                'Get response
                response = request.GetResponse()

                ' Get the response stream into a reader.
                postStream = response.GetResponseStream()
                reader = New StreamReader(postStream)

                ' Read the response.
                Dim strresult As String
                strresult = reader.ReadToEnd()
                ' Replies 1, 2 and 3 each show a message, set blnotpsend and rename the button to
                ' Login, then return. Any other reply reaches the Close calls below with
                ' blnotpsend still False.
                If strresult = "1" Then
                    MsgBox("OTP has been send to your Email-id", MsgBoxStyle.Information, "OTP sent")
                    blnotpsend = True
                    butok.Text = "Login"
                    Exit Sub
                ElseIf strresult = "2" Then
                    MsgBox("Could not send")
                    blnotpsend = True
                    butok.Text = "Login"
                    Exit Sub
                ElseIf strresult = "3" Then
                    MsgBox("Email-id not found", MsgBoxStyle.Information, "Email-id not found")
                    blnotpsend = True
                    butok.Text = "Login"
                    Exit Sub
                End If
                reader.Close()
                postStream.Close()
                response.Close()


            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Accepts the address only if it holds allowed characters only and exactly one @ (first and
    ''' last positions equal). It must also have no space, no "@." or ".@", a period in the domain,
    ''' no ".." after the @, and must not end with a period.
    ''' </summary>
    Private Function IsValidEmail(Email As String) As Boolean
        Dim lngPosSpace As Integer
        Dim lngPosIsAt As Integer
        Dim lngPosIsPeriod As Integer
        Dim lngPosDoubleDots As Integer
        Dim lngPosBPeriod As Integer
        Dim lngPosBIsAt As Integer
        Dim lngPosAtPeriod As Integer

        If IsAlphaNum(Email) Then

            IsValidEmail = True
            lngPosSpace = InStr(1, Email, " ", CompareMethod.Text)
            lngPosBIsAt = InStrRev(Email, "@", , CompareMethod.Text)
            lngPosIsAt = InStr(1, Email, "@", CompareMethod.Text)
            lngPosAtPeriod = InStr(1, Email, "@.", CompareMethod.Text)
            lngPosBPeriod = InStr(1, Email, ".@", CompareMethod.Text)
            lngPosIsPeriod = InStr(lngPosIsAt + 2, Email, ".", CompareMethod.Text)
            lngPosDoubleDots = InStr(lngPosIsAt + 2, Email, "..", CompareMethod.Text)

            If lngPosAtPeriod > 0 Or lngPosBPeriod > 0 Or lngPosBIsAt <> lngPosIsAt Or lngPosSpace > 0 Or lngPosIsAt = 0 Or lngPosIsPeriod = 0 Or lngPosDoubleDots > 0 Or Microsoft.VisualBasic.Right(Email, 1) = "." Then
                IsValidEmail = False
            End If

        Else
            IsValidEmail = False

        End If

    End Function
    Private Function IsAlphaNum(sString As String) As Boolean
        ' The pattern matches any string containing a character other than a digit, letter, '.',
        ' '@', '_' or '-'. The returned 0 and 1 become False and True. An empty string does not
        ' match, so it passes here and is rejected by the @ check instead.
        If sString Like "*[!0-9A-Za-z.@_-]*" Then
            Return 0
        Else
            Return 1
        End If
    End Function

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub frmloginforserverconfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        random_num = functo_getrandomnum()
    End Sub

    ''' <summary>
    ''' Only user-initiated closes clear gblnpreview and dispose the form; any other close reason
    ''' leaves gblnpreview as it was.
    ''' </summary>
    Private Sub frmloginforserverconfig_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim _cancel = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                gblnpreview = False
                Me.Dispose()
                ' e.Cancel gets back the value read on entry, so this handler never changes
                ' whether the close goes ahead.
                e.Cancel = _cancel
                Exit Select

            Case Else
                Exit Sub
        End Select
    End Sub
End Class

''' <summary>
''' Lets the user pick how many questions to take and which question number to start from, then
''' opens the exam window for the chosen mode. On load it posts the candidate, exam name and mode to
''' the server, reads back the total number of questions, and fills both boxes and the total label
''' with it. On Next it checks the entries against that total and rebuilds the shared gstrqids array
''' of question numbers. It then checks the registry for a PDF reader before showing the online or
''' paper-and-pen exam form. The reader test tries two vendor registry branches and then the App
''' Paths entry, stopping at the first hit.
''' </summary>
Public Class frmselnumques
    ''' <summary>
    ''' Total question count read from the server in fetchquesdetails; it stays 0 if the request
    ''' fails, and validate_data checks every entry against it.
    ''' </summary>
    Dim intTotalQuest As Short
    ''' <summary>
    ''' Exam mode given to the constructor; butnext_Click opens a form only for "online" or "PPE",
    ''' and any other value opens nothing.
    ''' </summary>
    Dim strexamtype As String
    ''' <summary>
    ''' The caller passes the exam mode here; it is stored before Load runs, so the form must be
    ''' built through this constructor.
    ''' </summary>
    Public Sub New(ByVal strextyp As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strexamtype = strextyp

    End Sub
    Private Sub butclose_Click(sender As System.Object, e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The shared count and id list are reset first and filled only after validation. A failed
    ''' validation leaves them empty, while a missing reader leaves them filled but opens no form.
    ''' </summary>
    Private Sub butnext_Click(sender As System.Object, e As System.EventArgs) Handles butnext.Click

        Dim shl As Integer = 0
        gintExTotQues = 0
        ' Resets gstrqids to one empty slot, which insertqids fills in place before growing the
        ' array.
        ReDim gstrqids(0)

        If validate_data() = True Then

            ' The text is converted implicitly to the shared count; the KeyPress handlers keep the
            ' box to digits.
            gintExTotQues = txtnoofques.Text

            ' Example: 3 questions starting at 5 gives gstrqids of "1#5", "2#6", "3#7" plus one
            ' trailing empty slot.
            insertqids(txtnoofques.Text, txtstartfrom.Text)
            If checkforadobereader_toopenthemanual() = False Then
                MsgBox("Acrobat Reader is not installed")
                If MsgBox("Do you want to install?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    MsgBox("Please install 32 bit Adobe Acrobat reader DC, Application is compatible with 32 bit Adobe Acrobat reader")
                    ' Opens the download page through explorer.exe; this form stays open, so the
                    ' user can press Next again after installing.
                    shl = Shell("explorer.exe http://get.adobe.com/reader/", AppWinStyle.NormalFocus)
                Else

                End If
            Else

                ' The new exam form is shown before this one is disposed, so the selection form is
                ' released once the exam form is up.
                If strexamtype = "online" Then
                    Dim fm As New frmExam
                    fm.Show()
                    Me.Dispose()
                Else
                    If strexamtype = "PPE" Then
                        Dim fm As New frmexampaperpen
                        fm.Show()
                        Me.Dispose()
                    End If

                End If

            End If
        End If

    End Sub
    ''' <summary>
    ''' Looks under HKLM Software for the vendor key and its "Acrobat Reader" subkey, and returns
    ''' True if any version subkey beneath it has an InstallPath key. The result depends only on
    ''' whether that key exists, not on its value.
    ''' </summary>
    Private Function checkforadobereader() As Boolean
        Dim readervers As String = ""
        Dim folder_keyname As Microsoft.Win32.RegistryKey
        Dim strpath As String
        Dim readerpresent As Boolean = False
        checkforadobereader = False

        ' OpenSubKey returns Nothing for a missing key, so each level is tested before use; the
        ' parent Software key is closed once the child is open.
        Dim sw_key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software")
        Dim reg_keyaar As Microsoft.Win32.RegistryKey = sw_key.OpenSubKey("Adobe")
        sw_key.Close()
        If Not reg_keyaar Is Nothing Then
            'subkey found
            Dim reader_keyname As Microsoft.Win32.RegistryKey = reg_keyaar.OpenSubKey("Acrobat Reader")
            If Not reader_keyname Is Nothing Then
                Dim readersub_keys() As String
                readersub_keys = reader_keyname.GetSubKeyNames()
                ' Every version subkey is visited; one match is enough, and later matches only set
                ' the flag again.
                For Each readervers In readersub_keys
                    readervers = readervers
                    folder_keyname = reader_keyname.OpenSubKey(readervers + "\InstallPath", False)
                    If Not folder_keyname Is Nothing Then
                        'Match
                        strpath = CStr(folder_keyname.GetValue(""))
                        readerpresent = True
                        folder_keyname.Close()
                    End If
                Next
                reader_keyname.Close()
                reg_keyaar.Close()
            Else
                readerpresent = False
                reg_keyaar.Close()

            End If
        Else
            'Adobe subkey not found
            readerpresent = False
        End If
        If readerpresent = True Then
            checkforadobereader = True
        Else
            checkforadobereader = False
        End If
    End Function
    ''' <summary>
    ''' Runs the same registry walk as checkforadobereader but under the "Adobe Acrobat" subkey. If
    ''' that finds nothing, it falls back to checkforadobereader and then check_adobe_other,
    ''' returning True as soon as one of the three succeeds.
    ''' </summary>
    Private Function checkforadobereader_toopenthemanual() As Boolean
        Dim readervers As String = ""
        Dim folder_keyname As Microsoft.Win32.RegistryKey
        Dim strpath As String
        Dim readerpresent As Boolean = False
        checkforadobereader_toopenthemanual = False

        Dim sw_key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software")
        Dim reg_keyaar As Microsoft.Win32.RegistryKey = sw_key.OpenSubKey("Adobe")
        sw_key.Close()
        If Not reg_keyaar Is Nothing Then
            'subkey found
            Dim reader_keyname As Microsoft.Win32.RegistryKey = reg_keyaar.OpenSubKey("Adobe Acrobat")
            If Not reader_keyname Is Nothing Then
                Dim readersub_keys() As String
                readersub_keys = reader_keyname.GetSubKeyNames()
                For Each readervers In readersub_keys
                    readervers = readervers
                    folder_keyname = reader_keyname.OpenSubKey(readervers + "\InstallPath", False)
                    If Not folder_keyname Is Nothing Then
                        'Match
                        strpath = CStr(folder_keyname.GetValue(""))
                        readerpresent = True
                        folder_keyname.Close()
                    End If
                Next
                reader_keyname.Close()
                reg_keyaar.Close()
            Else
                readerpresent = False
                reg_keyaar.Close()

            End If
        Else
            'Adobe subkey not found
            readerpresent = False
        End If
        If readerpresent = True Then
            checkforadobereader_toopenthemanual = True
        Else

            ' This fallback chain is reached only when the first branch had no InstallPath, and
            ' each later test runs only if the previous one returned False.
            If checkforadobereader() = True Then
                checkforadobereader_toopenthemanual = True
            Else
                If check_adobe_other() = True Then
                    checkforadobereader_toopenthemanual = True
                Else
                    checkforadobereader_toopenthemanual = False
                End If

            End If
        End If
    End Function
    ''' <summary>
    ''' Returns True when the App Paths entry for AcroRd32.exe exists and has a default value; a key
    ''' that is present with no default value still gives False.
    ''' </summary>
    Private Function check_adobe_other() As Boolean
        check_adobe_other = False

        Dim reg_keyaar As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe")
        If Not reg_keyaar Is Nothing Then
            Dim strpath As Object = reg_keyaar.GetValue("")
            reg_keyaar.Close()
            If Not strpath Is Nothing Then
                check_adobe_other = True
            End If
        End If
        If check_adobe_other = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Posts op "2" with the candidate id, exam folder name and mode as a URL-encoded form to
    ''' AuthorExamPreview.php, and takes the whole response body as the question count.
    ''' </summary>
    Private Sub fetchquesdetails()

        Dim strop As String = "2"
        Try
            ' Without a network the method leaves early, so the boxes and total label keep their
            ' designer values.
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ' Sets TLS 1.2 for every later request in the process, since ServicePointManager
                ' is process-wide.
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

                Dim httpReq As System.Net.HttpWebRequest
                Dim httpResp As System.Net.WebResponse
                Dim httpURL As New System.Uri(gserverurl & "/AuthorExamPreview.php")
                Dim postData As String
                Dim ns As System.IO.Stream = Nothing

                httpReq = CType(System.Net.WebRequest.Create(httpURL), System.Net.HttpWebRequest)
                postData = ""
                ' Each value is escaped with EscapeDataString, so spaces or an ampersand in the
                ' exam name cannot split the form fields.
                postData = "&op=" & System.Uri.EscapeDataString(strop) & "&candidateid=" & System.Uri.EscapeDataString(gstrcandid) & "&examname=" & System.Uri.EscapeDataString(gfoldername) & "&as=" & System.Uri.EscapeDataString(gstrmode)

                ' Convert to byte array
                Dim postByteStream() As Byte = System.Text.Encoding.UTF8. _
                GetBytes(postData)

                ' Set properties of the HttpWebRequest
                httpReq.Method = "POST"
                httpReq.ContentType = "application/x-www-form-urlencoded"

                ' Write data to the request stream
                ns = httpReq.GetRequestStream()
                ns.Write(postByteStream, 0, postByteStream.Length)
                ns.Close()
                ' Get response 
                httpResp = httpReq.GetResponse()
                ' The inner Finally closes the response even if parsing fails; the outer Catch
                ' then reports the error.
                Try
                ' Get the response stream and read it
                ns = httpResp.GetResponseStream()

                Dim urlText = New System.IO.StreamReader(ns)
                Dim result As String = urlText.ReadToEnd()
                ' The body must be a plain integer in Short range (up to 32767). Any other text
                ' throws, and the count keeps its earlier value, which is 0 on first load.
                intTotalQuest = CShort(result)
                urlText.Close()
                ns.Close()
                Finally
                    httpResp.Close()
                End Try

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch exp As Exception
            MsgBox("Unable to get the question details from the server: " & exp.Message, MsgBoxStyle.Information, "Connection error")
        End Try
        ' Defaults the range to the whole set, starting at 1 and taking all questions; for
        ' example, a total of 40 gives start 1 and count 40.
        txtstartfrom.Text = 1
        lbltotques.Text = intTotalQuest.ToString

        txtnoofques.Text = intTotalQuest.ToString


        ' With no questions both boxes show 0, which validate_data rejects.
        If intTotalQuest = 0 Then
            txtstartfrom.Text = 0
            txtnoofques.Text = 0
        End If

    End Sub
    ''' <summary>
    ''' Returns False at the first failing check, after showing a message and focusing the offending
    ''' box, so only one problem is reported per click.
    ''' </summary>
    Private Function validate_data() As Boolean
        validate_data = True
        If txtnoofques.Text = "" Then
            MsgBox("Please Enter the number of Questions", MsgBoxStyle.Information, "Exam Questions")
            validate_data = False
            txtnoofques.Focus()
            Exit Function
        End If

        If txtstartfrom.Text = "" Then
            MsgBox("Please Enter the starting Question number", MsgBoxStyle.Information, "Exam Questions")
            validate_data = False
            txtstartfrom.Focus()
            Exit Function
        Else
            ' A nonzero count is treated as True, so a total of zero goes straight to the Else
            ' message.
            If intTotalQuest Then
                ' And binds tighter than OrElse, so this rejects non-numeric text, or a zero count
                ' while the total label is nonzero.
                If Not IsNumeric(txtnoofques.Text) OrElse CDbl(txtnoofques.Text) = 0 And CDbl(lbltotques.Text) <> 0 Then
                    MsgBox("Number of Questions selected cannot be zero", MsgBoxStyle.Information, "Number of Questions")
                    validate_data = False
                    txtnoofques.Text = ""
                    txtnoofques.Focus()
                    Exit Function
                ElseIf Not IsNumeric(txtstartfrom.Text) OrElse CDbl(txtstartfrom.Text) = 0 And CDbl(lbltotques.Text) <> 0 Then
                    MsgBox("Starting Question Number cannot be zero", MsgBoxStyle.Information, "Starting Question No.")
                    validate_data = False
                    txtstartfrom.Text = ""
                    txtstartfrom.Focus()
                    Exit Function
                End If

                ' The last question taken is start + count - 1; for example, start 5 and count 10
                ' reach question 14, which fails when the total is 12.
                If Val(txtnoofques.Text) + Val(txtstartfrom.Text) - 1 > intTotalQuest Then
                    MsgBox("Sufficient Questions not avialable", MsgBoxStyle.Information, "Exam Questions")
                    validate_data = False
                    txtnoofques.Focus()
                    Exit Function
                End If

                If Val(txtnoofques.Text) = 0 And Val(txtstartfrom.Text) = 0 Then
                    MsgBox("Questions are not available", MsgBoxStyle.Information, "Questions not available")
                    validate_data = False
                    Exit Function
                Else

                End If

            Else
                MsgBox("Sufficient questions are not available", MsgBoxStyle.Information, "Questions not available")
                validate_data = False
                Exit Function
            End If
        End If

    End Function

    ''' <summary>
    ''' Digits and control keys such as Backspace pass through; any other key is swallowed and
    ''' reported.
    ''' </summary>
    Private Sub txtstartfrom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtstartfrom.KeyPress

        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
            MsgBox("Please enter valid number ", MsgBoxStyle.Information, "invalid number")
        Else
        End If

    End Sub

    Private Sub txtnoofques_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnoofques.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
            MsgBox("Please enter valid number ", MsgBoxStyle.Information, "invalid number")
        Else
        End If

    End Sub

    ''' <summary>
    ''' Only a user-initiated close clears the shared gblnpreview flag; closes for other reasons
    ''' leave it as it was.
    ''' </summary>
    Private Sub frmselnumques_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try


            Select Case e.CloseReason
                Case CloseReason.UserClosing

                    gblnpreview = False

            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The question count is fetched before the form is first shown, so the network call blocks the
    ''' load.
    ''' </summary>
    Private Sub frmselnumques_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        fetchquesdetails()
        Dim strhttp As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strhttp
    End Sub
    ''' <summary>
    ''' Appends one entry per question to gstrqids as "sequence#question number", writing into the
    ''' last slot and then growing the array by one, so the array always ends with an empty slot.
    ''' The Do...Loop While body runs at least once, so a count of 0 still adds one entry, and Short
    ''' arithmetic overflows past 32767.
    ''' </summary>
    Private Sub insertqids(ByVal intMaxQuests As Short, ByVal intStartInd As Short)
        Dim shlMaxQuests As Short
        Dim shlInd As Short = 0
        Dim shlStartind As Short = intStartInd
        Do
            shlMaxQuests = shlMaxQuests + 1
            ' shlMaxQuests starts at 0 and is incremented first, so sequence numbers run from 1.
            gstrqids(UBound(gstrqids, 1)) = shlMaxQuests & "#" & shlStartind
            ' ReDim Preserve copies the array on each pass and keeps the earlier entries.
            ReDim Preserve gstrqids(UBound(gstrqids, 1) + 1)
            shlInd = shlInd + 1
            shlStartind = shlStartind + 1
        Loop While shlInd < intMaxQuests
    End Sub
    
End Class

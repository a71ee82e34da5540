' Hub form for authoring notes content: each button first asks the server whether the current user
' has any first-level entries and only then hides this form and opens the matching editor form.
' The user id sent, the folder name built and the form reopened on close all depend on the global
' gstrmode, "1" for the exam module and "2" for the test engine. In mode "2" the load step must
' run first, because it fills gstradminid, which the server calls then use. Previewing also looks
' for an Acrobat Reader install through three registry lookups in turn. Editing content modules
' downloads a per-user SubNotes.xml into dtlevel1conf and needs at least one row in it.
Imports System.IO.Compression
Imports System.Net
Imports System.Data.OleDb
Imports System.Net.NetworkInformation
Imports Microsoft.Win32
Public Class frmcreatenotescontent
    ''' <summary>
    ''' Filled only by procto_writexmltodatatable or create_datatable_forlevels; check_contmodexists
    ''' reads its row count right after the download.
    ''' </summary>
    Dim dtlevel1conf As DataTable
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only a UserClosing close reopens the caller's form. The buttons below call Hide rather than
    ''' Close, so FormClosing does not fire and the caller is not reopened while a child form is
    ''' open.
    ''' </summary>
    Private Sub frmcreatenotescontent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case = CloseReason.UserClosing
                ' A gstrmode other than "1" or "2" opens nothing.
                If gstrmode = "1" Then
                    'from inside exam module
                    Dim frm As New frmaddexam
                    frm.Show()
                ElseIf gstrmode = "2" Then
                    'from inside test engine
                    Dim frm As New frmauthoraddeditques
                    frm.Show()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Opens the subject form without the level check the other buttons make, so it works even when
    ''' the server reports no levels.
    ''' </summary>
    Private Sub butaddsubject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddsubject.Click
        Me.Cursor = Cursors.WaitCursor
        Dim frm As New frmaddeditsubject
        frm.Show()
        Me.Cursor = Cursors.Default
        Me.Hide()
    End Sub
    Private Sub butaddcontent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddcontent.Click
        ' The new form is shown before this one hides, and only when the server reports at least
        ' one level.
        If fetch_subjectdetails() = True Then
            Me.Cursor = Cursors.WaitCursor
            Dim frm As New frmaddlessons
            frm.Show()
            Me.Cursor = Cursors.Default
            Me.Hide()
        Else
            MsgBox("No levels found")
        End If
    End Sub
    ''' <summary>
    ''' Has no declared return type, so it returns Object. Without network, on any exception, or
    ''' when no return is reached it returns Nothing, and Nothing = True is False in the callers, so
    ''' all of these read the same as "no levels".
    ''' </summary>
    Private Function fetch_subjectdetails()
        ' op 6 with Type "L1" asks AuthorCreatedbNotes.php about first-level entries for the
        ' chosen admin id.
        Dim strsub = "6" ''op=6
        Dim strsubtype = "L1"
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' SecurityProtocol is process-wide, so this also governs every later request the
                ' application makes.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim webReq As HttpWebRequest

                Dim ourUri As New Uri(gserverurl & "/" & "AuthorCreatedbNotes.php")
                webReq = CType(WebRequest.Create(ourUri), HttpWebRequest)
                Dim strurlencoded As String = ""
                ' Mode "1" sends the candidate id and mode "2" the admin id set at load; any other
                ' mode sends an empty body.
                If gstrmode = "1" Then
                    ' The body starts with "&", e.g. "&op=6&adminid=12&Type=L1" for admin id 12.
                    strurlencoded = "&op=" & strsub & "&adminid=" & gstrcandid & "&Type=" & strsubtype
                ElseIf gstrmode = "2" Then
                    strurlencoded = "&op=" & strsub & "&adminid=" & gstradminid & "&Type=" & strsubtype
                End If

                Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(strurlencoded)
                webReq.Method = "POST"
                webReq.ContentType = "application/x-www-form-urlencoded"
                ' The whole body must be written and the stream closed before GetResponse sends
                ' the request.
                Dim writeStream As System.IO.Stream = webReq.GetRequestStream()
                writeStream.Write(byteData, 0, byteData.Length)
                writeStream.Close()
                Dim webResp As WebResponse = webReq.GetResponse()
                writeStream = webResp.GetResponseStream()

                ' Read the response
                Dim reader As New System.IO.StreamReader(writeStream)
                Dim str As String = reader.ReadToEnd()
                reader.Close()
                writeStream.Close()
                webResp.Close()
                ' Only the exact reply "0" means no levels; any other text, including an empty
                ' reply, returns True.
                If str = "0" Then
                    Return False
                Else
                    fetch_subjectdetails = True
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If
        Catch ex As Exception
        End Try
    End Function
    Private Sub buteditcontent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buteditcontent.Click
        'fetch subjects
        If fetch_subjectdetails() = True Then
            Me.Cursor = Cursors.WaitCursor
            Dim frm As New frmreviewnotes
            frm.Show()
            Me.Cursor = Cursors.Default
            Me.Hide()
        Else
            MsgBox("Levels are not available to edit content", MsgBoxStyle.Information, "edit content")
        End If
    End Sub
    ''' <summary>
    ''' shellprocid only holds the Shell return value and is not read afterwards.
    ''' </summary>
    Private Sub butpreviewnotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butpreviewnotes.Click
        Dim shellprocid As Integer = 0
        If fetch_subjectdetails() = True Then
            'fetch subjects
            Me.Cursor = Cursors.WaitCursor
            ' The reader check happens after the level check, so both must pass before the notes
            ' viewer opens.
            If checkforadobereader_toopenthemanual() = False Then
                Me.Cursor = Cursors.Default
                MsgBox("Acrobat Reader is not installed")
                If MsgBox("Do you want to install?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    MsgBox("Please install 32 bit Adobe Acrobat reader DC, Application is compatible with 32 bit Adobe Acrobat reader")
                    ' Opens the download page through explorer.exe. This form stays shown because
                    ' nothing here hides it.
                    shellprocid = Shell("explorer.exe http://get.adobe.com/reader/", AppWinStyle.NormalFocus)
                Else
                End If
            Else
                Dim frm As New frmviewnotes
                frm.Show()
                Me.Cursor = Cursors.Default
                Me.Hide()
            End If
        Else
            MsgBox("Levels are not available to preview", MsgBoxStyle.Information, "Preview notes")
        End If
    End Sub
    Private Sub frmcreatenotescontent_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        procto_display_decription()
        procto_addlogo()
        Dim strcurrentdbname As String
        ' Mode "2" must set gstradminid here, before any button sends it to the server or builds
        ' the per-user folder name.
        If gstrmode = "2" Then
            strcurrentdbname = fetch_adminid_forauthor()
            procto_extractadmin_details(strcurrentdbname)
        End If
        'code to display the current room name in use
        Dim strdbnameuseserver As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdbnameuseserver
    End Sub
    ''' <summary>
    ''' Expects "id#name". "12#Ann" sets gstradminid to "12" and gstradminname to "Ann". An empty or
    ''' "#"-free string splits into one element, UBound is 0, and both globals stay as they were.
    ''' </summary>
    Private Sub procto_extractadmin_details(ByVal stradmindetails As String)
        Dim strarr() As String
        strarr = Split(stradmindetails, "#")
        If UBound(strarr) > 0 Then
            gstradminid = strarr(0)
            gstradminname = strarr(1)
        End If
    End Sub
    'functions to display the help text
    Private Sub procto_display_decription()
        ' Wraps TextBox1's text in a minimal HTML page and shows it in WebBrowser1 as help text.
        Dim strhtmlFile As String = ""
        Dim strstart As String = "<html>" & vbNewLine & "<body> <expln></expln> </body>" & vbNewLine & "</html>"
        Dim strexpln As String
        strexpln = TextBox1.Text
        strhtmlFile = strstart.Replace("<expln></expln>", strexpln)
        Dim strfname As String = My.Application.Info.DirectoryPath & "\testexpln.html"
        ' The page is rewritten only if testexpln.html already exists next to the executable;
        ' otherwise the browser navigates to whatever that path holds.
        If System.IO.File.Exists(strfname) Then
            Dim writer As New IO.StreamWriter(strfname)
            writer.Write(strhtmlFile)
            writer.Close()
        End If
        WebBrowser1.Refresh()
        WebBrowser1.Navigate(My.Application.Info.DirectoryPath & "\testexpln.html")
    End Sub
    Private Sub lblhelp_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("https://www.helpdesk.example/LAAS/Help/author-content-title.html")
    End Sub
    Private Sub procto_addlogo()
        ' A custom banner is stretched to the picture box; the default banner.png sizes the box to
        ' the image instead.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
            PictureBox1.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/custombanner.png")
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            PictureBox1.Image = Image.FromFile(My.Application.Info.DirectoryPath & "/banner.png")
            PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        End If
    End Sub
    ''' <summary>
    ''' Returns True on the first of three checks that succeeds: an InstallPath subkey under
    ''' Adobe\Adobe Acrobat, then the same under Adobe\Acrobat Reader through checkforadobereader,
    ''' then the AcroRd32.exe App Paths entry through check_adobe_other.
    ''' </summary>
    Private Function checkforadobereader_toopenthemanual() As Boolean
        Dim objmyregistry As RegistryKey
        Dim objmyregistry1 As RegistryKey
        Dim objmysubkey As RegistryKey
        Dim regok1 As Boolean = False
        checkforadobereader_toopenthemanual = False
        ' The Adobe key is opened as its own handle, so closing the Software key right after does
        ' not affect it.
        Dim objsoftware As RegistryKey = Registry.LocalMachine.OpenSubKey("Software")
        objmyregistry1 = objsoftware.OpenSubKey("Adobe")
        objsoftware.Close()
        If objmyregistry1 IsNot Nothing Then
            objmyregistry = objmyregistry1.OpenSubKey("Adobe Acrobat")
            If objmyregistry IsNot Nothing Then
                'create a loop to populate the subkeys into an array 
                Dim subKeyNames1() As String = objmyregistry.GetSubKeyNames()
                ' One version subkey with an InstallPath child is enough. The default value read
                ' into name is not checked, so an empty path still counts.
                For Each subkey In subKeyNames1
                    objmysubkey = objmyregistry.OpenSubKey(subkey & "\" & "InstallPath", False)
                    If objmysubkey IsNot Nothing Then
                        Dim name As String = CType(objmysubkey.GetValue(""), String)
                        regok1 = True
                        objmysubkey.Close()
                    End If
                Next
                objmyregistry.Close()
                objmyregistry1.Close()
            Else
                regok1 = False
                objmyregistry1.Close()
            End If
        Else
            regok1 = False
        End If
        If regok1 = True Then
            checkforadobereader_toopenthemanual = True
        Else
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
    ''' Same scan as the first step of checkforadobereader_toopenthemanual, but under Adobe\Acrobat
    ''' Reader, with no further fallback.
    ''' </summary>
    Private Function checkforadobereader() As Boolean
        Dim objmyregistry As RegistryKey
        Dim objmyregistry1 As RegistryKey
        Dim objmysubkey As RegistryKey
        Dim regok As Boolean = False
        checkforadobereader = False
        Dim objsoftware As RegistryKey = Registry.LocalMachine.OpenSubKey("Software")
        objmyregistry1 = objsoftware.OpenSubKey("Adobe")
        objsoftware.Close()
        If objmyregistry1 IsNot Nothing Then
            objmyregistry = objmyregistry1.OpenSubKey("Acrobat Reader")
            If objmyregistry IsNot Nothing Then
                'create a loop to populate the subkeys into an array 
                Dim subKeyNames1() As String = objmyregistry.GetSubKeyNames()
                For Each subkey In subKeyNames1
                    objmysubkey = objmyregistry.OpenSubKey(subkey & "\" & "InstallPath", False)
                    If objmysubkey IsNot Nothing Then
                        Dim name As String = CType(objmysubkey.GetValue(""), String)
                        regok = True
                        objmysubkey.Close()
                    End If
                Next
                objmyregistry.Close()
                objmyregistry1.Close()
            Else
                regok = False
                objmyregistry1.Close()
            End If
        Else
            regok = False
        End If
        If regok = True Then
            checkforadobereader = True
        Else
            checkforadobereader = False
        End If
    End Function
    ''' <summary>
    ''' Succeeds only when the App Paths key for AcroRd32.exe exists and has a non-null default
    ''' value.
    ''' </summary>
    Private Function check_adobe_other() As Boolean
        Dim bolhklm As Boolean = False
        Dim key As Microsoft.Win32.RegistryKey
        ' OpenSubKey returns Nothing when the key is absent.
        key = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe")
        If key IsNot Nothing Then
            Dim comObj As Object = key.GetValue("")
            key.Close()
            If comObj IsNot Nothing Then
                bolhklm = True
            End If
        End If
        If bolhklm = True Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub butcreatecontmod_Click(sender As Object, e As EventArgs) Handles butcreatecontmod.Click
        'fetch subjects
        If fetch_subjectdetails() = True Then
            Me.Cursor = Cursors.WaitCursor
            ' Both "cr" arguments go to the constructor unchanged; their meaning is decided in
            ' frmcreatecontentmodule.
            Dim frm As New frmcreatecontentmodule("cr", "cr")
            frm.Show()
            Me.Cursor = Cursors.Default
            Me.Hide()
        Else
            MsgBox("No levels found")
        End If
    End Sub
    Private Sub butassigncontenttoclass_Click(sender As Object, e As EventArgs) Handles butassigncontenttoclass.Click
        'fetch subjects
        If fetch_subjectdetails() = True Then
            Me.Cursor = Cursors.WaitCursor
            Dim frm As New frmassignlessonstoclass("cr", "cr")
            frm.Show()
            Me.Cursor = Cursors.Default
            Me.Hide()
        Else
            MsgBox("No levels found", MsgBoxStyle.Information, "Levels not found")
        End If
    End Sub
    Private Sub buteditcontmod_Click(sender As Object, e As EventArgs) Handles buteditcontmod.Click
        'fetch subjects
        If fetch_subjectdetails() = True Then
            ' Editing needs two checks in order: levels on the server, then a non-empty
            ' SubNotes.xml for this user.
            If check_contmodexists() = True Then
                Me.Cursor = Cursors.WaitCursor
                Dim frm As New frmeditdeletecontmodule
                frm.Show()
                Me.Cursor = Cursors.Default
                Me.Hide()
            Else
                MsgBox("No content module found to edit", MsgBoxStyle.Information, "No content module")
            End If
        Else
            MsgBox("No levels found", MsgBoxStyle.Information, "Levels not found")
        End If
    End Sub
    ''' <summary>
    ''' Builds the per-user folder, checks over FTP that SubNotes.xml is present, downloads it over
    ''' HTTP from gserverurl and loads it into dtlevel1conf. It returns True only if the table ends
    ''' up with rows. Any failed step returns False.
    ''' </summary>
    Private Function check_contmodexists() As Boolean
        fetch_subnotesfromserver()
        Dim strftppath = functoretfinalftppath()
        Dim strremotename As String = ""
        Dim strlocalname As String = ""
        Dim strcurrentdbname = ""
        ' With gstradminid "12" in mode "2", the folder is "User12_NotesFiles" and the remote file
        ' is gserverurl/User12_NotesFiles/SubNotes.xml.
        If gstrmode = "1" Then
            'from inside exam module
            strcurrentdbname = "User" & gstrcandid & "_NotesFiles"
        ElseIf gstrmode = "2" Then
            'from within test engine
            strcurrentdbname = "User" & gstradminid & "_NotesFiles"
        End If
        strremotename = gserverurl & "/" & strcurrentdbname & "/" & "SubNotes.xml"
        strlocalname = App_path() & "\SubNotes.xml"
        'throw any existing xml file for the given branch
        If checkfor_fileexists(strlocalname) = True Then
            procto_delete_file(strlocalname)
        End If
        ' The presence check goes through the FTP root from functoretfinalftppath, while the
        ' download uses the HTTP URL of the same folder.
        If CheckIfFtpFileExists(strftppath & "/" & strcurrentdbname & "/" & "SubNotes.xml") = True Then
            If NetworkInterface.GetIsNetworkAvailable Then
                If GetFile(strremotename, strlocalname) = True Then
                    procto_writexmltodatatable()
                    If dtlevel1conf.Rows.Count > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Starts from a new empty table, so a missing file or an XML with no tables leaves zero rows
    ''' and the caller reports no content module. Otherwise the first table read from the file
    ''' replaces it.
    ''' </summary>
    Private Sub procto_writexmltodatatable()
        Dim ds As New DataSet
        dtlevel1conf = New DataTable
        dtlevel1conf.Rows.Clear()
        If System.IO.File.Exists(App_path() & "\" & "SubNotes.xml") Then
            ds.ReadXml(App_path() & "\" & "SubNotes.xml")
            If ds.Tables.Count > 0 Then dtlevel1conf = ds.Tables(0)
        End If
        ' Resets the wait cursor set by the edit button, even when no file was loaded.
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Downloads the URL in filename into the local file newFile. It returns False on any
    ''' exception, including HTTP error statuses, which GetResponse raises.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Dim httpReq As HttpWebRequest = CType(WebRequest.Create(filename), HttpWebRequest)
        Try
            Dim httpResp As HttpWebResponse = CType(httpReq.GetResponse(), HttpWebResponse)
            Dim rs As System.IO.Stream = httpResp.GetResponseStream()
            ' The buffer starts at 5,000,001 bytes and doubles whenever it fills, so the whole
            ' stream is written to disk.
            Dim buf As Byte() = New Byte(5000000) {}
            Dim len As Integer = buf.Length
            Dim totBytes As Integer = 0
            Dim bytesRead As Integer = len
            While (len > 0)
                ' Reads straight into buf at offset totBytes. len is the free space left, so a
                ' read never overruns the array.
                bytesRead = rs.Read(buf, totBytes, len)
                If (bytesRead = 0) Then Exit While
                totBytes += bytesRead
                len -= bytesRead
                If len = 0 Then
                    ' When the buffer is full it doubles: 5,000,001 bytes becomes 10,000,002, and
                    ' len becomes 10,000,002 minus 5,000,001, which is 5,000,001 free bytes.
                    ReDim Preserve buf(buf.Length * 2 - 1)
                    len = buf.Length - totBytes
                End If
            End While
            Dim fs As System.IO.FileStream = New System.IO.FileStream(newFile, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
            ' Only totBytes are written, so unused buffer space never reaches the file.
            fs.Write(buf, 0, totBytes)
            rs.Close()
            fs.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends an FTP SIZE request with the stored server credentials only to learn whether the file
    ''' exists; the size itself is not used.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        ' The serverUri parameter should use the ftp:// scheme.
        ' It contains the name of the server file that is to be accessed. 
        Dim request As System.Net.FtpWebRequest = CType(System.Net.WebRequest.Create(fileUri), System.Net.FtpWebRequest)
        request.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
        request.Method = System.Net.WebRequestMethods.Ftp.GetFileSize
        Try
            Dim response As System.Net.FtpWebResponse = CType(request.GetResponse(), System.Net.FtpWebResponse)
            response.Close()
        Catch ex As System.Net.WebException
            Dim myresponse As FtpWebResponse = ex.Response
            ' Only "file unavailable" counts as missing. A successful reply, no reply, or any other
            ' FTP error status returns True.
            If myresponse IsNot Nothing AndAlso FtpStatusCode.ActionNotTakenFileUnavailable = myresponse.StatusCode Then
                Return False
            End If
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Returns True when the file exists and the default False otherwise, since the function has no
    ''' other return.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If System.IO.File.Exists(strfname) Then
            Return True
        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Defines the three-column layout slno, level1name and submodname in a fresh table named
    ''' level1det, replacing whatever dtlevel1conf held.
    ''' </summary>
    Private Sub create_datatable_forlevels()
        dtlevel1conf = New DataTable("level1det")
        Dim objcolm As DataColumn
        Dim objcolm1 As DataColumn
        Dim objcolm2 As DataColumn
        objcolm = New DataColumn
        objcolm.DataType = System.Type.GetType("System.Int32")
        objcolm.ColumnName = "slno"
        objcolm.Caption = "SlNo"
        dtlevel1conf.Columns.Add(objcolm)
        objcolm1 = New DataColumn
        objcolm1.DataType = System.Type.GetType("System.String")
        objcolm1.ColumnName = "level1name"
        objcolm1.Caption = "Level1Name"
        dtlevel1conf.Columns.Add(objcolm1)
        objcolm2 = New DataColumn
        objcolm2.DataType = System.Type.GetType("System.String")
        objcolm2.ColumnName = "submodname"
        objcolm2.Caption = "SubModName"
        dtlevel1conf.Columns.Add(objcolm2)
    End Sub
End Class

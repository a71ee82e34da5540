Imports System.Net.FtpWebRequest
Imports System.Xml
Imports System.Net
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
''' <summary>
''' Form that lets the user pick an exam, and optionally one of its subtests, from the server and
''' exports its questions into an HTML file in a local folder, then hands that folder to
''' frmexportpdf. Most state lives in form fields shared between methods: the chosen names, the
''' export folder, the open HTML writer and the arrays filled from server files. Every export
''' routine disposes the form when it finishes, so each export runs on a fresh instance.
''' </summary>
Public Class frmselecttopic
    ''' <summary>
    ''' Raw reply from the exam-list request, split by procto_populate_exams_incombo into three
    ''' '*'-separated parts, each a '#'-separated list. It is set to empty when the request throws,
    ''' so the combo is then cleared.
    ''' </summary>
    Dim strexams As String
    ''' <summary>
    ''' Filled from the third '*' part of strexams. Like the other growable arrays here, its last
    ''' slot is the empty slot that ReDim Preserve adds.
    ''' </summary>
    Dim strtmpexamnumber() As String
    ''' <summary>
    ''' Filled from the second '*' part of strexams, in the same order as the names added to
    ''' cboexamname.
    ''' </summary>
    Dim str_tmpfoldername() As String
    ''' <summary>
    ''' Exam chosen in cboexamname at export time. Every download uses it in the server folder name
    ''' 'User&lt;id&gt;_&lt;exam&gt;'.
    ''' </summary>
    Dim strexamname As String
    ''' <summary>
    ''' Subtest chosen for a single-subtest export. create_exportdirectory names the local folder
    ''' after it when it is not empty, so it must be set before that call, and left empty for a
    ''' whole-exam export.
    ''' </summary>
    Dim strsubtestname As String
    ''' <summary>
    ''' 'st' marks a subtest export and 'mt' a whole-exam export. proctoadd_explanationtohtmlfile
    ''' strips paragraph tags and quotes from HT explanations only under 'st'.
    ''' </summary>
    Dim strextype As String
    ''' <summary>
    ''' Local folder name under App_path() that receives the CSV, XML, exhibit, image and HTML
    ''' files. create_exportdirectory sets it, and it is passed on to frmcaptureimage and
    ''' frmexportpdf.
    ''' </summary>
    Dim strpdffoldername As String
    ''' <summary>
    ''' Image sources that functoret_imagfile finds in HTML text, kept without duplicates. The last
    ''' slot is always the empty slot added by ReDim Preserve, so readers stop at UBound - 1.
    ''' </summary>
    Dim strtmpimgfiles() As String
    ''' <summary>
    ''' Writer on testexpln.html, opened by procto_createfile. Every proctoadd_* and procto_add_*
    ''' method appends to it, and the export routines close it after writing the closing tags, so
    ''' the add methods only work between those two points.
    ''' </summary>
    Dim objwriter As System.IO.StreamWriter
    ''' <summary>
    ''' Children nine onward of the downloaded Question node: answer text at the even indexes, each
    ''' followed by its 0/1 correct flag at the next odd index.
    ''' </summary>
    Dim strtmpansarr() As String
    ''' <summary>
    ''' First nine child texts of the Question node. procto_update_qus_anstable reads index 0 as the
    ''' question, 2 as the type, 3 as the exhibit, 6 as the explanation and 8 as the subtype.
    ''' </summary>
    Dim strtmpquesarr() As String
    ''' <summary>
    ''' Number of answer options held in strtmpansarr, derived from the Question node's child count.
    ''' The subtest answer writers loop this many times.
    ''' </summary>
    Dim intansopt As Integer
    ''' <summary>
    ''' 'Online' or 'PPE', set from the radio buttons. It is posted as examtype when listing exams
    ''' and picks the export path in butok_Click.
    ''' </summary>
    Dim strexamtype As String
    Dim dtexamconf As DataTable
    Dim dtpapersecconf As DataTable
    Dim dtpapersecbitconf As DataTable
    ''' <summary>
    ''' Table read from the subtest Question.xml by procto_writexmltodatatable. It supplies QType
    ''' and, for DT2, the Question1..6 and Answer1..6 columns.
    ''' </summary>
    Dim dtques As DataTable
    ''' <summary>
    ''' Swallowing Delete here, together with the KeyPress handler, stops keyboard edits to the
    ''' combo text, so the exam name always comes from the list.
    ''' </summary>
    Private Sub cboexamname_KeyDown(sender As Object, e As KeyEventArgs) Handles cboexamname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboexamname_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboexamname.KeyPress
        ' Both branches mark the key handled, so no typed character changes the text, Backspace
        ' included.
        If (e.KeyChar = ChrW(Keys.Back)) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same Delete suppression as for the exam combo, so a subtest can only be chosen from the
    ''' list.
    ''' </summary>
    Private Sub cbosubtest_KeyDown(sender As Object, e As KeyEventArgs) Handles cbosubtest.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cbosubtest_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbosubtest.KeyPress
        ' Both branches swallow the key, so typing never alters the subtest text.
        If (e.KeyChar = ChrW(Keys.Back)) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        ' Clears the global preview flag before closing so that it is not left set once this form
        ' is gone.
        If gblnpreview = True Then
            gblnpreview = False
        End If
        Me.Close()
    End Sub

    Private Sub cboexamname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboexamname.SelectedIndexChanged
        ' The wait cursor covers the subtest lookup, whose network calls run on the UI thread and
        ' block until they finish.
        Me.Cursor = Cursors.WaitCursor
        ' Empty text means no exam was picked, so no request is sent.
        If cboexamname.Text <> "" Then
            fetch_subexams(cboexamname.Text)
        End If
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub fetch_subexams(strtmpexamname As String)
        Dim strop As String = "21" 'fetch subtests
        Try
            ' With no network available, the request is skipped and the subtest controls keep
            ' their previous state.
            If NetworkInterface.GetIsNetworkAvailable() Then
                ' Enables the listed protocol versions on the static ServicePointManager before
                ' the HTTP request. Every network method in this form sets the same value first.
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim strResponse As String
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim responseStream As System.IO.Stream = Nothing
                Dim response As WebResponse
                uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = WebRequest.Create(uri)
                Dim postData As String = ""
                ' The form body starts with '&', which gives an empty first field. The exam name
                ' is URL-encoded so that spaces or '&' in it cannot split the fields.
                postData = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + WebUtility.UrlEncode(strtmpexamname) + "&as=" + gstrmode

                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                'Get the request stream.
                responseStream = request.GetRequestStream()

                'Write the data to the request stream.
                responseStream.Write(byteArray, 0, byteArray.Length)

                'Close the Stream object.
                responseStream.Close()

                'Get the response.
                response = request.GetResponse()
                ' The same variable now holds the response stream rather than the request stream.
                responseStream = response.GetResponseStream()

                Dim reader As New StreamReader(responseStream)
                strResponse = reader.ReadToEnd
                ' The reply body has been read to its end. The subtest names themselves come from
                ' SubTests.xml, which procto_download_subtests fetches next.
                procto_download_subtests(strtmpexamname)

                reader.Close()
                responseStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' Any failure hides the subtest controls. procto_export_Onlineexam treats hidden
            ' controls as a whole-exam export.
            cbosubtest.Items.Clear()
            cbosubtest.Visible = False
            lblsubtest.Visible = False
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Fetches SubTests.xml for the chosen exam and fills cbosubtest with the text of each child of
    ''' its SubTestList root. The controls are shown only when at least one name was read. Otherwise
    ''' they are hidden.
    ''' </summary>
    Private Sub procto_download_subtests(strtmpexamname As String)
        Dim strxmlfilename As String = ""
        Dim strfilename As String = ""
        Dim intcnt As Integer = 0
        Dim strmodname As String = ""
        Dim strtmparr() As String
        ' FTP base used only for the existence check below. The download itself goes through
        ' gserverurl over HTTP.
        Dim strfinalftppath As String = functoretfinalftppath()
        ' Starts with one empty slot. Each name is written into the last slot and the array then
        ' grows by one, so UBound equals the number of names.
        ReDim strtmparr(0)
        ' Mode '1' keys the server folder on the candidate id and mode '2' on the admin id. For
        ' example, mode 1 with id 42 and exam 'Math' gives 'User42_Math'. Any other mode leaves
        ' the folder name empty.
        If (gstrmode = "1") Then
            strmodname = "User" & gstrcandid & "_" & strtmpexamname
        ElseIf (gstrmode = "2") Then
            strmodname = "User" & gstradminid & "_" & strtmpexamname
        End If
        strxmlfilename = gserverurl & "/" & strmodname & "/SubTests.xml"
        strfilename = App_path() & "\SubTests.xml"
        Dim strfpath As String = App_path() & "/"
        ' Removes the copy from an earlier exam, because GetFile opens with OpenOrCreate and would
        ' leave old bytes past the end of a shorter new file.
        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If
        ' A GetFileSize request on the FTP path decides whether the exam has a subtest list at
        ' all. When it has none, the controls are hidden.
        If CheckIfFtpFileExists(strfinalftppath & "/" & strmodname & "/SubTests.xml") = True Then
            If NetworkInterface.GetIsNetworkAvailable() Then
                If GetFile(strxmlfilename, strfilename) = True Then

                    Dim doc As XmlDocument
                    Dim glnodelist As XmlNodeList
                    doc = New XmlDocument()
                    doc.Load(strfilename)
                    ' SelectNodes on the document with a bare name matches only the root element,
                    ' so the file must have SubTestList as its root.
                    glnodelist = doc.SelectNodes("SubTestList")
                    For Each glnode As XmlNode In glnodelist
                        intcnt = glnode.ChildNodes.Count
                        For introw As Integer = 0 To intcnt - 1
                            ' Each child's InnerText becomes one subtest name, in file order.
                            strtmparr(UBound(strtmparr)) = glnode.ChildNodes.Item(introw).InnerText
                            ReDim Preserve strtmparr(UBound(strtmparr) + 1)
                        Next
                    Next

                End If
            End If
            cbosubtest.Items.Clear()
            cbosubtest.Text = ""
            ' UBound > 0 means at least one name was read. A failed download leaves only the
            ' single empty slot, which falls through to hiding the controls.
            If UBound(strtmparr) > 0 Then
                cbosubtest.Visible = True
                lblsubtest.Visible = True
                ' The loop stops before the trailing empty slot.
                For introw As Integer = 0 To UBound(strtmparr) - 1
                    cbosubtest.Items.Add(strtmparr(introw))
                Next
                If cbosubtest.Items.Count > 0 Then
                    cbosubtest.Text = "[SELECT]"
                End If
            Else
                cbosubtest.Items.Clear()
                cbosubtest.Visible = False
                lblsubtest.Visible = False
            End If
        Else
            cbosubtest.Items.Clear()
            cbosubtest.Visible = False
            lblsubtest.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' A missing file falls off the end of the function, which returns False, the default value of
    ''' Boolean.
    ''' </summary>
    Private Function checkfor_fileexists(strfname As String) As Boolean
        If File.Exists(strfname) Then
            Return True
        End If
    End Function
    ''' <summary>
    ''' Deletes only when the file is present, so callers can call it whether or not the file
    ''' exists.
    ''' </summary>
    Private Sub procto_delete_file(strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub

    ''' <summary>
    ''' Downloads a URL over HTTP(S) to newFile and returns True, or False on any exception. That
    ''' includes a non-success status, which HttpWebRequest raises as a WebException. Callers delete
    ''' newFile first because OpenOrCreate does not truncate an existing file.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
        Dim request As Net.HttpWebRequest = Net.HttpWebRequest.Create(filename)
        Try
            Dim response As Net.HttpWebResponse = request.GetResponse
            Dim resStream As IO.Stream = response.GetResponseStream
            ' Dim buffer(20000000) gives 20,000,001 bytes. The body is gathered into this buffer
            ' and written out each time it fills.
            Dim buffer(20000000) As Byte
            Dim length As Integer = buffer.Length
            Dim bytesRead As Integer = 0
            Using writer As New IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            Do While length > 0
                ' Reads into the buffer at offset bytesRead for the room that is left. Read may
                ' return fewer bytes than asked, so the loop keeps filling until the buffer is
                ' full or the stream ends.
                Dim read As Integer = resStream.Read(buffer, bytesRead, length)
                If read = 0 Then Exit Do
                bytesRead += read
                length -= read
                ' A full buffer is flushed and filling starts over. A 30,000,000-byte body is
                ' written as 20,000,001 bytes here and 9,999,999 bytes after the loop.
                If length = 0 Then
                    writer.Write(buffer, 0, bytesRead)
                    bytesRead = 0
                    length = buffer.Length
                End If
            Loop
            ' Writes whatever the last partial fill holds. This is zero bytes when the body ended
            ' exactly on a flush.
            writer.Write(buffer, 0, bytesRead)
            resStream.Close()
            writer.Close()
            End Using
            Return True
        Catch exp As Exception
            Return False
        End Try
    End Function
    ' Custom function to check if file exists and return boolean result
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        ' Asks the FTP server for the file's size, which is enough to learn whether the file
        ' exists without downloading it.
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
        Dim request As System.Net.FtpWebRequest
        request = DirectCast(WebRequest.Create(fileUri), FtpWebRequest)

        ' Credentials come from the global server user name and password.
        request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
        request.Method = System.Net.WebRequestMethods.Ftp.GetFileSize

        Try
            Dim response As FtpWebResponse
            ' Any successful reply means the file exists.
            response = DirectCast(request.GetResponse(), FtpWebResponse)
            response.Close()
        Catch exception As WebException
            Dim ftpResponse As FtpWebResponse
            ftpResponse = DirectCast(exception.Response, FtpWebResponse)

            ' Only a missing reply or status 550 (ActionNotTakenFileUnavailable) counts as a
            ' missing file. Any other FTP error falls through to True, and exceptions other than
            ' WebException propagate to the caller.
            If ftpResponse Is Nothing OrElse FtpStatusCode.ActionNotTakenFileUnavailable = ftpResponse.StatusCode Then
                ' File does not exist, or no reply from the server
                Return False
            End If
        End Try

        Return True
    End Function
    Private Sub frmselecttopic_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user-initiated close clears the preview flag and drops TopMost. Other close
        ' reasons leave both as they are.
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gblnpreview = True Then
                    gblnpreview = False
                End If
                Me.TopMost = False

        End Select
    End Sub

    Private Sub frmselecttopic_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Sets the default view first: subtest controls hidden and Online chosen. The first
        ' exam-list fetch posts strexamtype, so it must already be set.
        lblsubtest.Visible = False
        cbosubtest.Visible = False
        ProgressBar1.Visible = False
        ' Resets the global export-cancel flag for this form's session.
        gblnexportcancel = False
        rdoonline.Checked = True
        strexamtype = "Online"

        Dim strdomain As String
        strdomain = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomain
        ' Mode '1' lists exams for the candidate id. Mode '2' must first fetch and split the admin
        ' details, because the author request posts gstradminid.
        If gstrmode = "1" Then
            procto_fetch_examdetails_fromserver()
        ElseIf gstrmode = "2" Then
            Dim stradmindetails As String = fetch_adminid_forauthor()
            procto_extractadmin_details(stradmindetails)
            procto_fetch_examdetails_fromserver_forauthor()
        End If

    End Sub
    ''' <summary>
    ''' Splits 'id#name' into the admin globals, so '7#Admin' gives id '7' and name 'Admin'. A
    ''' string without '#' leaves both globals unchanged.
    ''' </summary>
    Private Sub procto_extractadmin_details(stradmindetails As String)
        Dim strtmparr() As String
        strtmparr = Split(stradmindetails, "#")
        If UBound(strtmparr) > 0 Then
            gstradminid = strtmparr(0)
            gstradminname = strtmparr(1)
        End If
    End Sub
    ''' <summary>
    ''' Lists the author's exams of the current type through AuthorOperations.php and stores the raw
    ''' reply in strexams. Reply '1' clears the combo and stops. Any other reply, '2' included, is
    ''' parsed by procto_populate_exams_incombo, which finds no '*' in '2' and leaves the combo
    ''' empty.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver_forauthor()
        Dim strop As String = "5" ' fetch examdetails  based on email-id
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim strResponse As String
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim responseStream As System.IO.Stream = Nothing
                Dim response As WebResponse
                uri = New Uri(gserverurl & "/AuthorOperations.php")
                request = WebRequest.Create(uri)
                Dim postData As String = ""
                ' Posts the author's own id as authid together with the admin id filled in during
                ' form load.
                postData = "&op=" + strop + "&authid=" + gstrcandid + "&adminid=" + gstradminid + "&examtype=" + strexamtype

                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                'Get the request stream.
                responseStream = request.GetRequestStream()

                'Write the data to the request stream.
                responseStream.Write(byteArray, 0, byteArray.Length)

                'Close the Stream object.
                responseStream.Close()

                'Get the response.
                response = request.GetResponse()
                responseStream = response.GetResponseStream()

                Dim resstream As New StreamReader(responseStream)
                strResponse = resstream.ReadToEnd
                strexams = strResponse
                If strResponse = "1" Then
                    cboexamname.Items.Clear()
                    resstream.Close()
                    response.Close()
                    Exit Sub
                ElseIf strResponse = "2" Then
                End If
                resstream.Close()
                responseStream.Close()
                response.Close()
            Else
                ' With no network the method returns before repopulating, so the combo keeps its
                ' previous list.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' A failed request empties strexams, so the populate call that follows clears the
            ' combo.
            strexams = ""
            MsgBox(ex.Message)
        End Try
        procto_populate_exams_incombo()
    End Sub
    ''' <summary>
    ''' Lists exams through AuthorCreatedb.php for the candidate id (mode '1') or the admin id (mode
    ''' '2'). Reply '1' shows an error and leaves the combo untouched. Reply '2' clears it. Any
    ''' other reply is parsed by procto_populate_exams_incombo.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver()
        Dim strcandid As String = ""
        If gstrmode = "1" Then
            strcandid = gstrcandid
        ElseIf gstrmode = "2" Then
            strcandid = gstradminid
        End If
        Dim strop As String = "2" 'fetch examdetails based on email-id
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim strResponse As String
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim responseStream As System.IO.Stream = Nothing
                Dim response As WebResponse
                uri = New Uri(gserverurl & "/AuthorCreatedb.php")
                request = WebRequest.Create(uri)
                Dim postData As String = ""
                postData = "&op=" + strop + "&candidateid=" + strcandid + "&examtype=" + strexamtype

                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                'Get the request stream.
                responseStream = request.GetRequestStream()

                'Write the data to the request stream.
                responseStream.Write(byteArray, 0, byteArray.Length)

                'Close the Stream object.
                responseStream.Close()

                'Get the response.
                response = request.GetResponse()
                responseStream = response.GetResponseStream()

                Dim resstream As New StreamReader(responseStream)
                strResponse = resstream.ReadToEnd
                strexams = strResponse
                If strResponse = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "Email-id")
                    resstream.Close()
                    response.Close()
                    Exit Sub
                ElseIf strResponse = "2" Then
                    cboexamname.Items.Clear()
                    resstream.Close()
                    response.Close()
                    Exit Sub
                End If
                resstream.Close()
                responseStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strexams = ""
            MsgBox(ex.Message)
        End Try
        procto_populate_exams_incombo()
    End Sub
    ''' <summary>
    ''' Rebuilds cboexamname and the folder and number arrays from strexams, which is expected as
    ''' 'names*folders*numbers', each part a '#'-separated list. For example,
    ''' 'Math#Physics#*f1#f2#*11#12#' adds Math and Physics to the combo and stores f1, f2 and 11,
    ''' 12. Once a '*' is present, all three parts must exist.
    ''' </summary>
    Private Sub procto_populate_exams_incombo()
        Dim strtmpfoldername As String
        Dim strtmparr() As String
        Dim i As Integer = 0
        Dim strfoldername As String = ""
        Dim strfilenumber As String = ""
        ' Both arrays restart with one empty slot, so a previous list does not carry over.
        ReDim str_tmpfoldername(0)
        ReDim strtmpexamnumber(0)
        ' The combo is cleared even when strexams is empty, which is how a failed or empty reply
        ' shows no exams.
        cboexamname.Items.Clear()
        If strexams <> "" Then
            strtmparr = Split(strexams, "*")
            If UBound(strtmparr) > 0 Then
                strtmpfoldername = strtmparr(0)
                strfoldername = strtmparr(1)
                strfilenumber = strtmparr(2)
                Dim strarrfoldername() As String = Split(strtmpfoldername, "#")
                ' With several pieces, the last piece is skipped. This suits lists that end in
                ' '#', where the piece after the final '#' is empty.
                If UBound(strarrfoldername) > 0 Then
                    For i = 0 To UBound(strarrfoldername) - 1
                        cboexamname.Items.Add(strarrfoldername(i))
                    Next
                Else
                    ' A part with no '#' is taken whole as a single name.
                    If UBound(strarrfoldername) = 0 Then
                        cboexamname.Items.Add(strarrfoldername(0))
                    End If
                End If

                Dim strarrtmpfoldername() As String = Split(strfoldername, "#")
                If UBound(strarrtmpfoldername) > 0 Then
                    For i = 0 To UBound(strarrtmpfoldername) - 1
                        ' Appends into the last slot and grows the array, which keeps one empty
                        ' slot at the end.
                        str_tmpfoldername(UBound(str_tmpfoldername)) = strarrtmpfoldername(i)
                        ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
                    Next
                Else
                    If UBound(strarrtmpfoldername) = 0 Then
                        str_tmpfoldername(UBound(str_tmpfoldername)) = strarrtmpfoldername(0)
                        ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
                    End If
                End If
                Dim strarrtmpexamnumber() As String = Split(strfilenumber, "#")
                If UBound(strarrtmpexamnumber) > 0 Then
                    For i = 0 To UBound(strarrtmpexamnumber) - 1
                        strtmpexamnumber(UBound(strtmpexamnumber)) = strarrtmpexamnumber(i)
                        ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
                    Next
                Else
                    If UBound(strarrtmpexamnumber) = 0 Then
                        strtmpexamnumber(UBound(strtmpexamnumber)) = strarrtmpexamnumber(0)
                        ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
                    End If
                End If

            End If

        End If
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Dim intselectedindex As Integer = CInt(cboexamname.SelectedIndex)
        ' SelectedIndex -1 means no exam was picked from the list.
        If intselectedindex = -1 Then
            MsgBox("Please select the Exam from the drop down", MsgBoxStyle.Information, "Exam Name")
            Exit Sub
        End If
        ' 'Online' exports questions with answer blocks. 'PPE' exports questions and explanations
        ' only.
        If strexamtype = "Online" Then
            procto_export_Onlineexam()
        ElseIf strexamtype = "PPE" Then
            procto_export_PPEexam()
        End If
    End Sub
    ''' <summary>
    ''' Chooses a single-subtest export ('st') only when the subtest list is visible and non-empty,
    ''' a subtest is selected and the user answers Yes. Every other case is a whole-exam export
    ''' ('mt'), except a visible but empty list, which exports nothing.
    ''' </summary>
    Private Sub procto_export_Onlineexam()
        If cbosubtest.Visible = True Then
            If cbosubtest.Items.Count > 0 Then
                Dim intselectedindex As Integer = CInt(cbosubtest.SelectedIndex)
                If intselectedindex > -1 Then
                    If MsgBox("Do you want to export this subtest?", MsgBoxStyle.YesNo, "Sub Test") = MsgBoxResult.Yes Then
                        strsubtestname = cbosubtest.Text
                        strexamname = cboexamname.Text
                        strextype = "st"
                        ' Runs after strsubtestname is set, so the local folder is named after the
                        ' subtest.
                        create_exportdirectory()
                        ' A subtest export reads a question-id list file instead of the exam CSVs.
                        procto_insert_qusanstable()
                    Else
                        strexamname = cboexamname.Text
                        strextype = "mt"
                        create_exportdirectory()
                        ' In a whole-exam export the CSVs must be downloaded before
                        ' Prcto_readfromcsvfile opens them.
                        procto_downoadquesanscsvfile()
                        Prcto_readfromcsvfile()
                    End If
                Else
                    strexamname = cboexamname.Text
                    strextype = "mt"
                    create_exportdirectory()
                    procto_downoadquesanscsvfile()
                    Prcto_readfromcsvfile()
                End If
            End If
        Else
            strexamname = cboexamname.Text
            strextype = "mt"
            create_exportdirectory()
            procto_downoadquesanscsvfile()
            Prcto_readfromcsvfile()
        End If
    End Sub
    ''' <summary>
    ''' Creates App_path()\User&lt;id&gt;_&lt;name&gt; for the export, using the subtest name when
    ''' one was chosen and the exam name otherwise. For example, mode '2', admin id 5 and subtest
    ''' 'Unit1' give 'User5_Unit1'. An existing folder is reused.
    ''' </summary>
    Private Sub create_exportdirectory()
        If strsubtestname <> "" Then
            If gstrmode = "1" Then
                strpdffoldername = "User" & gstrcandid & "_" & strsubtestname
            ElseIf gstrmode = "2" Then
                strpdffoldername = "User" & gstradminid & "_" & strsubtestname
            End If
            If Not Directory.Exists(App_path() & "\" & strpdffoldername) Then
                Directory.CreateDirectory(App_path() & "\" & strpdffoldername)
            End If
        Else
            If gstrmode = "1" Then
                strpdffoldername = "User" & gstrcandid & "_" & strexamname
            ElseIf gstrmode = "2" Then
                strpdffoldername = "User" & gstradminid & "_" & strexamname
            End If
            If Not Directory.Exists(App_path() & "\" & strpdffoldername) Then
                Directory.CreateDirectory(App_path() & "\" & strpdffoldername)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Posts op 1 for the exam, then downloads the four CSV files into the export folder. The reply
    ''' is not inspected, and the downloads still run after a request exception. Only a missing
    ''' network returns early.
    ''' </summary>
    Private Sub procto_downoadquesanscsvfile()
        Dim strtmpcandid As String = ""
        If gstrmode = "1" Then
            strtmpcandid = gstrcandid
        ElseIf gstrmode = "2" Then
            strtmpcandid = gstradminid
        End If
        Dim strop As String = "1" 'fetch  Q and ANs  based on CandidateId and ExamName
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim strResponse As String
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim responseStream As System.IO.Stream = Nothing
                Dim response As WebResponse
                uri = New Uri(gserverurl + "/AuthorImportExport.php")
                request = WebRequest.Create(uri)
                Dim postData As String = ""
                postData = "&op=" + strop + "&candidateid=" + strtmpcandid + "&examname=" + strexamname

                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                'Get the request stream.
                responseStream = request.GetRequestStream()

                'Write the data to the request stream.
                responseStream.Write(byteArray, 0, byteArray.Length)

                'Close the Stream object.
                responseStream.Close()

                'Get the response.
                response = request.GetResponse()
                responseStream = response.GetResponseStream()

                Dim resstream As New StreamReader(responseStream)
                strResponse = resstream.ReadToEnd

                resstream.Close()
                responseStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Prcto_readfromcsvfile opens all four files. A failed download leaves that file absent,
        ' because each helper deletes the old copy first.
        procto_download_quescsvfiles()
        procto_download_anscsvfiles()
        procto_download_fillnblankfile()
        procto_download_dragndroptype1file()

    End Sub
    ''' <summary>
    ''' The server path uses the exam folder, while the local copy goes into strpdffoldername.
    ''' </summary>
    Private Sub procto_download_quescsvfiles()
        Dim strxmlfilename As String = ""
        Dim strfilename As String = ""
        Dim strmodname As String = ""
        If gstrmode = "1" Then
            strmodname = "User" & gstrcandid & "_" & strexamname
        ElseIf gstrmode = "2" Then
            strmodname = "User" & gstradminid & "_" & strexamname
        End If
        strxmlfilename = gserverurl & "/" & strmodname & "/Questions.csv"
        strfilename = App_path() & "\" & strpdffoldername & "\Questions.csv"

        ' Deletes first because GetFile writes with OpenOrCreate and would otherwise leave the
        ' trailing bytes of an older, longer file.
        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If
        If NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(strxmlfilename, strfilename) = True Then

            End If
        End If

    End Sub
    ''' <summary>
    ''' Same steps as procto_download_quescsvfiles, for Answers.csv, which supplies the option texts
    ''' and CorrectAns flags per QId.
    ''' </summary>
    Private Sub procto_download_anscsvfiles()
        Dim strxmlfilename As String = ""
        Dim strfilename As String = ""
        Dim strmodname As String = ""
        If gstrmode = "1" Then
            strmodname = "User" & gstrcandid & "_" & strexamname
        ElseIf gstrmode = "2" Then
            strmodname = "User" & gstradminid & "_" & strexamname
        End If
        strxmlfilename = gserverurl & "/" & strmodname & "/Answers.csv"
        strfilename = App_path() & "\" & strpdffoldername & "\Answers.csv"

        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If
        If NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(strxmlfilename, strfilename) = True Then

            End If
        End If

    End Sub
    ''' <summary>
    ''' Same steps, for FillNBlankType1.csv, which supplies the answers of FB1 questions.
    ''' </summary>
    Private Sub procto_download_fillnblankfile()
        Dim strxmlfilename As String = ""
        Dim strfilename As String = ""
        Dim strmodname As String = ""
        If gstrmode = "1" Then
            strmodname = "User" & gstrcandid & "_" & strexamname
        ElseIf gstrmode = "2" Then
            strmodname = "User" & gstradminid & "_" & strexamname
        End If
        strxmlfilename = gserverurl & "/" & strmodname & "/FillNBlankType1.csv"
        strfilename = App_path() & "\" & strpdffoldername & "\FillNBlankType1.csv"

        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If
        If NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(strxmlfilename, strfilename) = True Then

            End If
        End If

    End Sub
    ''' <summary>
    ''' Same steps, for DragNDropType1.csv, which supplies the Question/Answer pairs of DT2
    ''' questions.
    ''' </summary>
    Private Sub procto_download_dragndroptype1file()
        Dim strxmlfilename As String = ""
        Dim strfilename As String = ""
        Dim strmodname As String = ""
        If gstrmode = "1" Then
            strmodname = "User" & gstrcandid & "_" & strexamname
        ElseIf gstrmode = "2" Then
            strmodname = "User" & gstradminid & "_" & strexamname
        End If
        strxmlfilename = gserverurl & "/" & strmodname & "/DragNDropType1.csv"
        strfilename = App_path() & "\" & strpdffoldername & "\DragNDropType1.csv"

        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If

        If NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(strxmlfilename, strfilename) = True Then

            End If
        End If

    End Sub
    ''' <summary>
    ''' Turns the downloaded CSVs into testexpln.html: one block per question row, in CSV order,
    ''' with its answers, correct answer and explanation. It then closes the file and opens
    ''' frmexportpdf on the folder. Exhibits, images and PDFs that each question refers to are
    ''' downloaded into the same folder, so the relative img paths resolve.
    ''' </summary>
    Private Sub Prcto_readfromcsvfile()
        ' Reset once for the whole export, so image sources gathered from every row accumulate
        ' here.
        ReDim strtmpimgfiles(0)
        Dim strqtype, strsubqtype, strexln As String
        Dim intqid As Integer
        Dim strans() As String
        Dim strExhibitOrAudio, strtmpques As String
        Dim sfilepath As String = App_path() & "\" & strpdffoldername & "\Questions.csv"
        Dim ansfilepath As String = App_path() & "\" & strpdffoldername & "\Answers.csv"
        Dim FBfilepath As String = App_path() & "\" & strpdffoldername & "\FillNBlankType1.csv"
        Dim DT2filepath As String = App_path() & "\" & strpdffoldername & "\DragNDropType1.csv"
        ' Each CSV becomes a DataTable whose column names come from its header row.
        Dim dt As DataTable = get_datafrom_csv(sfilepath)
        Dim dtans As DataTable = get_datafrom_csv(ansfilepath)
        Dim dtFB As DataTable = get_datafrom_csv(FBfilepath)
        Dim dtDT2 As DataTable = get_datafrom_csv(DT2filepath)
        Dim introw As Integer = 0

        ' Must run before the loop, because it opens objwriter, which every add method writes to.
        procto_createfile()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' One progress step per question row.
        ProgressBar1.Maximum = dt.Rows.Count
        ProgressBar1.Value = introw

        For Each drow As DataRow In dt.Rows

            intqid = IIf(IsDBNull(drow("QId")), "NA", drow("QId"))
            ' Null fields get a placeholder, so the string tests further down always have a value
            ' to compare.
            strtmpques = IIf(IsDBNull(drow("QName")), "NA", drow("QName"))
            strqtype = IIf(IsDBNull(drow("QType")), "NA", drow("QType"))
            strsubqtype = IIf(IsDBNull(drow("Subqtype")), "NA", drow("Subqtype"))


            ' validate_questions blanks 'NA' texts for the plain types and, for HT, collects image
            ' sources into strtmpimgfiles.
            strtmpques = validate_questions(strtmpques, strqtype)
            strExhibitOrAudio = IIf(IsDBNull(drow("ExhibitPath")), "NA", drow("ExhibitPath"))
            ' Drops any '#nickname' suffix, leaving only the file name.
            strExhibitOrAudio = functoextractimage(strExhibitOrAudio)
            strexln = IIf(IsDBNull(drow("Expln")), "0", drow("Expln"))
            ' For PDF, an explanation that is not a .pdf becomes empty. For HT, the explanation's
            ' images are collected.
            strexln = validate_explanation(strexln, strqtype)

            If strqtype = "S" Or strqtype = "M" Or strqtype = "HT" Or strqtype = "PDF" Then
                ' Option texts for S, M, HT and PDF come from Answers.csv in row order. FB1
                ' answers come from FillNBlankType1.csv.
                strans = functoret_answeroptions(dtans, intqid, strqtype)
            ElseIf strqtype = "FB1" Then
                ' Eight asterisks in an FB1 question mark the blank and are printed as an
                ' underscore line.
                strtmpques = Replace(strtmpques, "********", "__________")
                strans = functoret_FBansweroptions(dtFB, intqid, strqtype)
            End If
            ' Correct flags come from the same Answers rows in the same order, so flag i belongs
            ' to option i.
            Dim strcorans() As String = functoret_coransweroptions(dtans, intqid)
            ' Downloads run before the HTML is written. procto_download_imagefiles fetches every
            ' image gathered so far, including those of earlier rows.
            proctodownload_qusaudandexhibit(strExhibitOrAudio)
            procto_download_imagefiles()
            Dim strscrsht As String = ""
            ' PDF questions appear as screenshots. The PDF is downloaded, frmcaptureimage is shown
            ' modally with the name 'img<qid>_pdfques.jpg' (qid 7 gives img7_pdfques.jpg), and
            ' only after it closes is the img tag for that same name written.
            If strqtype = "PDF" Then
                proctodownload_pdffile(strtmpques)
                strscrsht = "img" & CStr(intqid) & "_pdfques.jpg"
                Dim frmcaptureimage As New frmcaptureimage(strtmpques, strpdffoldername, strscrsht)
                frmcaptureimage.ShowDialog()
                proctoadd_pdfquestofile(intqid)
                procto_add_answertohtmlfile(intqid, strans, strqtype, strcorans, strsubqtype)
                ' The explanation screenshot follows the same steps under the name
                ' img<qid>_pdfexpln.jpg.
                If strexln <> "NA" Then
                    proctodownload_pdffile(strexln)
                    strscrsht = "img" & CStr(intqid) & "_pdfexpln.jpg"
                    Dim frmcapexplnimage As New frmcaptureimage(strexln, strpdffoldername, strscrsht)
                    frmcapexplnimage.ShowDialog()
                    proctoadd_pdfexplntofile(intqid)
                End If
            ElseIf strqtype = "DT2" Then
                ' DT2 writes the question row, then its drag-and-drop pairs from
                ' DragNDropType1.csv.
                proctoadd_questohtmlfile(intqid, strqtype, strsubqtype, strtmpques, strExhibitOrAudio)
                proctoadd_dt2quesansto_htmlfile(intqid, dtDT2, "mt")
                If strexln <> "" And strexln <> "NA" Then
                    proctoadd_dt2explanationtohtmlfile(intqid, strqtype, strsubqtype, strexln, strExhibitOrAudio)
                End If

            End If
            ' S, M and HT write the question, the answer block and the explanation, in that order,
            ' which is the order they take in the file.
            If strqtype = "S" Or strqtype = "M" Or strqtype = "HT" Then

                proctoadd_questohtmlfile(intqid, strqtype, strsubqtype, strtmpques, strExhibitOrAudio)
                procto_add_answertohtmlfile(intqid, strans, strqtype, strcorans, strsubqtype)
                If strexln <> "" And strexln <> "NA" Then
                    proctoadd_explanationtohtmlfile(intqid, strqtype, strsubqtype, strexln, strExhibitOrAudio)

                End If
            ElseIf strqtype = "FB1" Then
                proctoadd_questohtmlfile(intqid, strqtype, strsubqtype, strtmpques, strExhibitOrAudio)
                procto_add_FBanswertohtmlfile(intqid, strans, strqtype, strcorans, strsubqtype)
                If strexln <> "" And strexln <> "NA" Then
                    proctoadd_explanationtohtmlfile(intqid, strqtype, strsubqtype, strexln, strExhibitOrAudio)
                End If
            End If
            ' The progress bar advances once per row, whatever the row's type.
            introw = introw + 1
            ProgressBar1.Value = introw
        Next
        ' Closes the table, paragraph and document that procto_createfile opened.
        Dim strhead As String = vbCrLf & "</table>" & vbCrLf &
                "</p>" & vbCrLf &
                "</body></html>"
        objwriter.WriteLine(strhead)
        ' Closing flushes the writer, so testexpln.html is complete on disk before frmexportpdf is
        ' opened on the folder.
        objwriter.Close()
        ProgressBar1.Visible = False
        Dim frmexportpdf As New frmexportpdf(strpdffoldername)
        frmexportpdf.Show()
        ' The form is disposed after its one export. The export form stays open on its own.
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' 'chart.png#Sales' returns 'chart.png'. Text without '#' comes back unchanged.
    ''' </summary>
    Private Function functoextractimage(strimgname As String) As String
        Dim strimgpath As String = ""
        Dim strtmparr() As String
        strtmparr = Split(strimgname, "#")
        If UBound(strtmparr) > 0 Then
            strimgpath = strtmparr(0)
            Dim strImageNickName As String = strtmparr(1)
            Return strimgpath
        Else
            Return strimgname
        End If
    End Function
    ''' <summary>
    ''' Writes the HTML header alone to htmltopdf.txt and closes it. It then truncates
    ''' testexpln.html and leaves objwriter open on it after writing the same header. The table
    ''' opened in the header stays open until the export routine writes the closing tags.
    ''' </summary>
    Private Sub procto_createfile()
        Dim strpdffilename As String = App_path() & "\" & strpdffoldername & "\htmltopdf.txt"
        Dim strfilehead = "<HTML>" & vbCrLf &
                    "<head>" & vbCrLf &
                    "</head>" & vbCrLf &
                    "<body>" & vbCrLf &
                    "<p STYLE=""margin-bottom: 0in""><FONT FACE=""Microsoft Sans Serif, sans-serif"">" & vbCrLf &
                    "<table>"

        Dim objpdfwriter As New System.IO.StreamWriter(strpdffilename)
        objpdfwriter.WriteLine(strfilehead)
        objpdfwriter.Close()
        Dim strfname = App_path() & "\" & strpdffoldername & "\testexpln.html"
        ' Empties any earlier export's file before the writer below starts at its beginning.
        File.WriteAllText(strfname, "")
        objwriter = New System.IO.StreamWriter(strfname)
        objwriter.Write("")

        objwriter.WriteLine(strfilehead)

    End Sub
    ''' <summary>
    ''' Writes one question row for the whole-exam export, numbered as 'qid. text'. S, M, FB1 and
    ''' DT2 show an exhibit image under the text when one is set. HT writes only when its subtype is
    ''' S or M. PDF and the other types write nothing here, because they have their own writers.
    ''' </summary>
    Private Sub proctoadd_questohtmlfile(ByVal inttmpqid As Integer, ByVal strqtype As String, ByVal strsubqtype As String, ByVal strtmpques As String, ByVal strexhibitpath As String)

        Select Case strqtype
            Case "S", "M", "FB1", "DT2"
                strtmpques = CStr(inttmpqid) & ". " & strtmpques
                Dim strtmpqus, strfinaltext As String
                If strexhibitpath <> "NA" And strexhibitpath <> "" Then
                    ' The exhibit path is relative, so the image resolves against the export
                    ' folder where download_exhibit_toftpserver saved it.
                    strtmpqus = functoret_imgtag(strexhibitpath, strtmpques)
                    strfinaltext = "<tr>" & vbCrLf & _
                    "<td colspan=""2"">" & strtmpqus & "</td>" & vbCrLf & _
                    "</tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>"
                    objwriter.WriteLine(strfinaltext)
                Else
                    strfinaltext = "<tr>" & vbCrLf & _
                    "<td colspan=""2""><p>" & strtmpques & "</p></td>" & vbCrLf & _
                    "</tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>"
                    objwriter.WriteLine(strfinaltext)
                End If
            Case "HT"
                Select Case strsubqtype
                    Case "S", "M"
                        strtmpques = CStr(inttmpqid) & ". " & strtmpques
                        Dim strfinaltext As String
                        strfinaltext = "<tr>" & vbCrLf & _
                        "<td colspan=""2"">" & strtmpques & "</td>" & vbCrLf & _
                        "</tr>" & vbCrLf & _
                        "<tr><td><br/></td></tr>" & vbCrLf & _
                        "<tr><td><br/></td></tr>"
                        objwriter.WriteLine(strfinaltext)
                End Select
            Case Else
                Return
        End Select

    End Sub
    ''' <summary>
    ''' Subtest version of proctoadd_questohtmlfile. It differs only for HT, where uppercase
    ''' &lt;P&gt; and &lt;/P&gt; tags become spaces and double quotes are removed before the text is
    ''' written.
    ''' </summary>
    Private Sub proctoadd_questohtmlfile1(ByVal inttmpqid As Integer, ByVal strqtype As String, ByVal strsubqtype As String, ByVal strtmpques As String, ByVal strexhibitpath As String)

        Select Case strqtype
            Case "S", "M", "FB1", "DT2"

                strtmpques = CStr(inttmpqid) & ". " & strtmpques
                Dim strtmpqus, strfinaltext As String
                If strexhibitpath <> "NA" And strexhibitpath <> "" Then
                    strtmpqus = functoret_imgtag(strexhibitpath, strtmpques)
                    strfinaltext = "<tr>" & vbCrLf & _
                    "<td colspan=""2"">" & strtmpqus & "</td>" & vbCrLf & _
                    "</tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>"
                    objwriter.WriteLine(strfinaltext)
                Else
                    strfinaltext = "<tr>" & vbCrLf & _
                    "<td colspan=""2""><p>" & strtmpques & "</p></td>" & vbCrLf & _
                    "</tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>"
                    objwriter.WriteLine(strfinaltext)
                End If
            Case "HT"
                Select Case strsubqtype
                    Case "S", "M"
                        ' Replace compares case-sensitively by default, so lowercase <p> tags are
                        ' left as they are.
                        strtmpques = Replace(strtmpques, "<P>", " ")
                        strtmpques = Replace(strtmpques, "</P>", " ")
                        strtmpques = Replace(strtmpques, """", "")
                        strtmpques = CStr(inttmpqid) & ". " & strtmpques
                        Dim strfinaltext As String
                        strfinaltext = "<tr>" & vbCrLf & _
                        "<td colspan=""2"">" & strtmpques & "</td>" & vbCrLf & _
                        "</tr>" & vbCrLf & _
                        "<tr><td><br/></td></tr>" & vbCrLf & _
                        "<tr><td><br/></td></tr>"
                        objwriter.WriteLine(strfinaltext)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Writes an 'Explanation:' row. S, M and FB1 get the text as it is. HT with subtype S or M is
    ''' stripped of &lt;P&gt; tags and quotes only in a subtest export. DT2 uses
    ''' proctoadd_dt2explanationtohtmlfile, and other types write nothing.
    ''' </summary>
    Private Sub proctoadd_explanationtohtmlfile(ByVal inttmpqid As Integer, ByVal strqtype As String, ByVal strsubqtype As String, ByVal strexpln As String, ByVal strexhibitpath As String)
        Select Case strqtype
            Case "S", "M", "FB1"
                Dim strfinaltext As String
                strfinaltext = "<tr>" & vbCrLf & _
                "<td colspan=""2"">Explanation:" & strexpln & "</td>" & vbCrLf & _
                "</tr>" & vbCrLf & _
                "<tr><td><br/></td></tr>" & vbCrLf & _
                "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strfinaltext)
            Case "HT"
                Select Case strsubqtype
                    Case "S", "M"
                        If strextype = "st" Then
                            strexpln = Replace(strexpln, "<P>", " ")
                            strexpln = Replace(strexpln, "</P>", " ")
                            strexpln = Replace(strexpln, """", "")
                        End If

                        strexpln = "Explanation: " & strexpln
                        Dim strfinaltext As String
                        strfinaltext = "<tr>" & vbCrLf & _
                        "<td colspan=""2"">" & strexpln & "</td>" & vbCrLf & _
                        "</tr>" & vbCrLf & _
                        "<tr><td><br/></td></tr>" & vbCrLf & _
                        "<tr><td><br/></td></tr>"
                        objwriter.WriteLine(strfinaltext)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' DT2 explanation row, with the same markup as the S/M/FB1 case. The id, type and exhibit
    ''' arguments do not change the output.
    ''' </summary>
    Private Sub proctoadd_dt2explanationtohtmlfile(ByVal inttmpqid As Integer, ByVal strqtype As String, ByVal strsubqtype As String, ByVal strexpln As String, ByVal strexhibitpath As String)
        Dim strfinaltext As String
        strfinaltext = "<tr>" & vbCrLf & _
            "<td colspan=""2"">Explanation:" & strexpln & "</td>" & vbCrLf & _
            "</tr>" & vbCrLf & _
            "<tr><td><br/></td></tr>" & vbCrLf & _
            "<tr><td><br/></td></tr>"
        objwriter.WriteLine(strfinaltext)
    End Sub
    ''' <summary>
    ''' Writes the answer block: a nested table with one cell per option and a final 'Correct
    ''' Answer:' cell. S and M pick radio or checkbox by their type, HT by its subtype. PDF options
    ''' get no letter prefix.
    ''' </summary>
    Private Sub procto_add_answertohtmlfile(ByVal inthtqid As Integer, ByVal strtmpans() As String, ByVal strqtype As String, ByVal strtmpcorans() As String, ByVal strsubqtype As String)
        Dim strfinaltext = ""
        Dim strtableheadtag = "<tr><td><table class=""table1"">" & vbCrLf
        Dim strtableclosetag = "</table></td></tr>"
        Select Case strqtype
            Case "S", "M"
                Dim strpdfanstag2 As String = fetchanswerforhtmltypeques(inthtqid, strtmpans, strqtype)
                Dim strcorans2 As String = functoret_corans(strtmpcorans)
                strfinaltext = strtableheadtag & strpdfanstag2 & strcorans2 & strtableclosetag & vbCrLf & _
                "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strfinaltext)

            Case "HT"
                ' HT options are rendered with the input kind of their subtype.
                Dim strpdfanstag2 As String = fetchanswerforhtmltypeques(inthtqid, strtmpans, strsubqtype)
                Dim strcorans2 As String = functoret_corans(strtmpcorans)
                strfinaltext = strtableheadtag & strpdfanstag2 & strcorans2 & strtableclosetag & vbCrLf & _
                "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strfinaltext)
            Case "PDF"
                Dim strpdfanstag2 As String = fetchanswerforpdftypeques(inthtqid, strtmpans, strsubqtype)
                Dim strcorans2 As String = functoret_corans(strtmpcorans)
                strfinaltext = strtableheadtag & strpdfanstag2 & strcorans2 & strtableclosetag & vbCrLf & _
                "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strfinaltext)
        End Select
    End Sub
    ''' <summary>
    ''' FB1 answers are listed as numbered text, with no inputs and no correct-answer cell.
    ''' </summary>
    Private Sub procto_add_FBanswertohtmlfile(ByVal inthtqid As Integer, ByVal strtmpans() As String, ByVal strqtype As String, ByVal strtmpcorans() As String, ByVal strsubqtype As String)
        Dim strfinaltext = ""
        Dim strtableheadtag = "<tr><td><table class=""table1"">" & vbCrLf
        Dim strtableclosetag = "</table></td></tr>"
        Dim strpdfanstag2 As String = fetchanswerforFBtypeques(inthtqid, strtmpans, strqtype)
        strfinaltext = strtableheadtag & strpdfanstag2 & strtableclosetag & vbCrLf & _
        "<tr><td><br/></td></tr>"
        objwriter.WriteLine(strfinaltext)
    End Sub
    ''' <summary>
    ''' Builds FB1 rows '1. answer', '2. answer' and stops before the trailing empty slot. An array
    ''' passed ByVal still refers to the caller's array, so stripping &lt;P&gt; tags here changes
    ''' the caller's values too.
    ''' </summary>
    Private Function fetchanswerforFBtypeques(ByVal inthtqid As Integer, ByVal strtmpans() As String, ByVal strqtype As String) As String
        Dim strpdfanstag As String = "", strfinaltext As String = ""
        For introw1 = 0 To UBound(strtmpans) - 1
            strtmpans(introw1) = Replace(strtmpans(introw1), "<P>", " ")
            strtmpans(introw1) = Replace(strtmpans(introw1), "</P>", " ")
            Dim tmpanstext As String = CStr(introw1 + 1) & ". " & strtmpans(introw1)
            strpdfanstag = "<td>" & tmpanstext & "</td>"

            strfinaltext = strfinaltext & "<tr>" & vbCrLf &
                            strpdfanstag & "</tr>" & vbCrLf &
                            "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
        Next
        Return strfinaltext
    End Function
    ''' <summary>
    ''' PDF options get an input and the option text, with no letter. The input kind comes from the
    ''' subtype passed in.
    ''' </summary>
    Private Function fetchanswerforpdftypeques(ByVal inthtqid As Integer, ByVal strtmpans() As String, ByVal strqtype As String) As String
        Dim strpdfanstag As String = "", strfinaltext As String = ""
        For introw1 = 0 To UBound(strtmpans) - 1
            strtmpans(introw1) = Replace(strtmpans(introw1), "<P>", " ")
            strtmpans(introw1) = Replace(strtmpans(introw1), "</P>", " ")
            Dim tempans As String = strtmpans(introw1)
            strpdfanstag = functoretanstag(introw1 + 1, strqtype, tempans)
            strfinaltext = strfinaltext & "<tr>" & vbCrLf &
                            strpdfanstag & "</tr>" & vbCrLf &
                            "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
        Next
        Return strfinaltext
    End Function

    ''' <summary>
    ''' Builds lettered option rows 'A. text', 'B. text', each with an input whose value is the
    ''' 1-based option number. Stripping &lt;P&gt; tags writes back into the caller's array.
    ''' </summary>
    Private Function fetchanswerforhtmltypeques(ByVal inthtqid As Integer, ByVal strtmpans() As String, ByVal strqtype As String) As String
        Dim strpdfanstag As String = "", strfinaltext As String = ""
        For introw1 = 0 To UBound(strtmpans) - 1
            strtmpans(introw1) = Replace(strtmpans(introw1), "<P>", " ")
            strtmpans(introw1) = Replace(strtmpans(introw1), "</P>", " ")
            Dim ltr As String = proctoconvert_numtoletter(introw1 + 1)
            Dim tempans As String = ltr & ". " & strtmpans(introw1)
            strpdfanstag = functoretanstag(introw1 + 1, strqtype, tempans)

            strfinaltext = strfinaltext & "<tr>" & vbCrLf &
                            strpdfanstag & "</tr>" & vbCrLf &
                            "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
        Next
        Return strfinaltext
    End Function
    ''' <summary>
    ''' Turns the CorrectAns flags into letters: flags '0','1','0','1' give 'Correct Answer: B,D'.
    ''' With no '1' at all, the label reads 'Correct Answer: ' with nothing after it.
    ''' </summary>
    Private Function functoret_corans(ByVal strcoransarr() As String) As String
        Dim strcorans As String = "", strpdfcortag As String = ""
        For introw1 = 0 To UBound(strcoransarr) - 1
            ' The flag string is converted implicitly to Integer, so each flag must be numeric.
            Dim strradval As Integer = strcoransarr(introw1)
            If strradval = 1 Then
                Dim tmpcor = proctoconvert_numtoletter(introw1 + 1) & ","
                strcorans = strcorans & tmpcor
            End If
        Next
        If strcorans <> "" Then
            ' Drops the trailing comma that the loop leaves.
            strcorans = Microsoft.VisualBasic.Left(strcorans, Len(strcorans) - 1)
        End If
        strcorans = "Correct Answer: " & strcorans
        strpdfcortag = "<td> <label>" & strcorans & "</label></td>"
        Return strpdfcortag

    End Function
    ''' <summary>
    ''' Returns a radio cell for 'S', a checkbox cell for 'M' and an empty string for anything else.
    ''' Every input shares the name 'ans', so all radios in the file form one group.
    ''' </summary>
    Private Function functoretanstag(ByVal i As Integer, ByVal strsubqtype As String, ByVal strtxtans As String) As String
        Dim strpdfanstag As String = ""
        If strsubqtype = "S" Then
            strpdfanstag = "<td><input type=""radio"" name=""ans"" value=""" & CStr(i) & """ id=""off"" onclick = ""get_radio_value()"" /><label>" & strtxtans & "</label></td>"
        ElseIf strsubqtype = "M" Then
            strpdfanstag = "<td><input type=""checkbox"" name=""ans"" value=""" & CStr(i) & """ id=""off"" onclick = ""get_radio_value()"" /><label>" & strtxtans & "</label></td>"
        End If
        Return strpdfanstag
    End Function
    ''' <summary>
    ''' Spreadsheet-style letters: 1 gives A, 26 gives Z and 27 gives AA. For 28, (27 mod 26) = 1
    ''' gives 'B', then (28 - 2) / 26 = 1 gives 'A', so the result is 'AB'. Zero or negative input
    ''' returns an empty string.
    ''' </summary>
    Private Function proctoconvert_numtoletter(column As Integer) As String
        Dim strConvertedNum As String = ""
        Dim decColumn As Decimal = column
        Dim intNum As Decimal
        While decColumn > 0
            intNum = (decColumn - 1) Mod 26
            strConvertedNum = ChrW(intNum + 65) & strConvertedNum
            decColumn = (decColumn - (intNum + 1)) / 26
        End While
        Return strConvertedNum

    End Function
    ''' <summary>
    ''' Writes the question paragraph, a spacer paragraph, then the image. The src is used as given,
    ''' so it is relative to the HTML file's folder.
    ''' </summary>
    Private Function functoret_imgtag(strigname As String, strques As String) As String
        Dim strques1 As String = "<p>" & strques & "</p>" & vbCrLf &
                "<p> <br/> </p>"
        Dim strimgtag As String = strques1 & "<p><img src=""" & strigname & """></p>"
        Return strimgtag

    End Function
    ''' <summary>
    ''' Downloads every collected image except the trailing empty slot. When UBound is 0 the list is
    ''' empty and nothing happens.
    ''' </summary>
    Private Sub procto_download_imagefiles()
        Dim introw As Integer
        Dim strfilename As String = ""
        If UBound(strtmpimgfiles) > 0 Then
            For introw = 0 To UBound(strtmpimgfiles) - 1
                strfilename = strtmpimgfiles(introw)
                If strfilename <> "" Then
                    download_exhibit_toftpserver(strfilename)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Scans all Answers rows and keeps, in file order, the Answer text of each row whose QId
    ''' matches. The returned array ends in an empty slot. A null QId reads as 0. For HT, each
    ''' answer's image sources are collected for download.
    ''' </summary>
    Private Function functoret_answeroptions(dtans As DataTable, inttmpqid As Integer, strtemqtype As String) As String()
        Dim inttmpqid1 As Integer
        Dim strtmpanswers As String
        Dim strtmpansarr(0) As String
        For Each dans As DataRow In dtans.Rows
            inttmpqid1 = IIf(IsDBNull(dans("QId")), "0", dans("QId"))
            If inttmpqid1 = inttmpqid Then
                strtmpanswers = IIf(IsDBNull(dans("Answer")), "NA", dans("Answer"))
                If strtemqtype = "HT" Then
                    functoret_imagfile(strtmpanswers)
                End If
                strtmpansarr(UBound(strtmpansarr)) = strtmpanswers
                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
            End If
        Next
        Return strtmpansarr
    End Function
    ''' <summary>
    ''' Same scan as functoret_answeroptions over the fill-in-blank table, without image collection.
    ''' </summary>
    Private Function functoret_FBansweroptions(dtans As DataTable, inttmpqid As Integer, strtemqtype As String) As String()
        Dim inttmpqid1 As Integer
        Dim strtmpanswers As String
        Dim strtmpansarr(0) As String
        For Each dans As DataRow In dtans.Rows
            inttmpqid1 = IIf(IsDBNull(dans("QId")), "0", dans("QId"))
            If inttmpqid1 = inttmpqid Then
                strtmpanswers = IIf(IsDBNull(dans("Answer")), "NA", dans("Answer"))

                strtmpansarr(UBound(strtmpansarr)) = strtmpanswers
                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
            End If
        Next
        Return strtmpansarr
    End Function
    ''' <summary>
    ''' Returns the CorrectAns values in the same row order as functoret_answeroptions, so index i
    ''' in both arrays describes the same option. Null values become 'NA'.
    ''' </summary>
    Private Function functoret_coransweroptions(dtans As DataTable, inttmpqid As Integer) As String()
        Dim inttmpqid1 As Integer
        Dim strtmpansarr(0) As String
        For Each dans As DataRow In dtans.Rows
            inttmpqid1 = IIf(IsDBNull(dans("QId")), "0", dans("QId"))
            If inttmpqid1 = inttmpqid Then
                strtmpansarr(UBound(strtmpansarr)) = IIf(IsDBNull(dans("CorrectAns")), "NA", dans("CorrectAns"))
                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
            End If
        Next
        Return strtmpansarr

    End Function
    ''' <summary>
    ''' Reads a CSV through the Jet 4.0 OLE DB text provider, with the folder as the data source and
    ''' the file name as the table. HDR=YES takes column names from the first row, and FMT=Delimited
    ''' reads the file as delimited text. This provider loads only in a 32-bit process.
    ''' </summary>
    Private Function get_datafrom_csv(sfilepath As String) As DataTable
        Dim dtcsv As New DataTable
        Dim filePath As String = System.IO.Path.GetFullPath(sfilepath)
        Dim fileNameOnly As String = System.IO.Path.GetFileName(filePath)
        Dim folder As String = System.IO.Path.GetDirectoryName(filePath)
        Dim constr As String = "Provider=Microsoft.jet.OLEDB.4.0;" & "Data Source=""" & folder & "\"";Extended Properties=""text;HDR=YES;" & "FMT=Delimited"""
        ' The brackets let a file name containing a dot be used as the table name.
        Dim query As String = "Select * FROM [" & fileNameOnly & "]"
        Dim da As New OleDb.OleDbDataAdapter(query, constr)
        da.Fill(dtcsv)
        da.Dispose()
        Return dtcsv
    End Function
    ''' <summary>
    ''' S, M, FB1 and DT2 pass through unchanged. PDF keeps the value only when it is 'NA' or ends
    ''' in .pdf in any case: 'notes.PDF' is kept and 'notes.docx' becomes empty. HT comes back
    ''' unchanged after its images are collected. Any other type returns Nothing.
    ''' </summary>
    Private Function validate_explanation(ByVal strexpln As String, ByVal strqtype As String) As String

        If strqtype = "S" Or strqtype = "M" Or strqtype = "FB1" Or strqtype = "DT2" Then
            Return strexpln
        ElseIf strqtype = "PDF" Then
            If strexpln <> "NA" Then
                Dim strextension As String = ""
                strextension = IO.Path.GetExtension(strexpln)
                If LCase(strextension) <> ".pdf" Then
                    strexpln = ""
                    Return strexpln
                Else
                    Return strexpln
                End If
            Else
                Return strexpln
            End If

        ElseIf strqtype = "HT" Then
            functoret_imagfile(strexpln)
            Return strexpln
        End If
    End Function
    ''' <summary>
    ''' Returns the answer unchanged. For HT, a value other than 'NA' is first scanned for image
    ''' sources. Other types return Nothing.
    ''' </summary>
    Private Function validate_ans(ByVal strans As String, ByVal strqtype As String) As String

        If strqtype = "S" Or strqtype = "M" Then
            Return strans
        ElseIf strqtype = "PDF" Then
            Return strans
        ElseIf strqtype = "HT" Then
            If strans <> "NA" Then
                functoret_imagfile(strans)
                Return strans
            Else
                Return strans
            End If

        End If
    End Function
    ''' <summary>
    ''' For S, M, FB1 and DT2, the placeholder 'NA' becomes an empty question. PDF is unchanged, and
    ''' HT is unchanged after image collection. Other types return Nothing.
    ''' </summary>
    Private Function validate_questions(ByVal strques As String, ByVal strqtype As String) As String
        If strqtype = "S" Or strqtype = "M" Or strqtype = "FB1" Or strqtype = "DT2" Then
            If strques = "NA" Then
                strques = ""
                Return strques
            Else
                Return strques
            End If
        ElseIf strqtype = "PDF" Then
            Return strques
        ElseIf strqtype = "HT" Then
            functoret_imagfile(strques)
            Return strques
        End If
    End Function
    ''' <summary>
    ''' Doubles every quote, so 'say "hi"' becomes 'say ""hi""'.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strquote As String = """"
        Dim strdoublequote As String = """" & """"

        strtmpstring = Replace(strtmpstring, strquote, strdoublequote)

        Return strtmpstring


    End Function

    ''' <summary>
    ''' Collects image sources from HTML text into strtmpimgfiles. The text is written to
    ''' htmleditortxt.txt and read back line by line, so each line of a multi-line fragment is
    ''' searched on its own. Each case-insensitive 'IMG' is followed to its SRC value, which is
    ''' added unless it is already listed.
    ''' </summary>
    Private Sub functoret_imagfile(ByVal strres As String)
        Dim strpath As String = App_path() & "\" & "htmleditortxt.txt"
        ' Replaces any earlier text, since the file is scratch space reused on every call.
        If System.IO.File.Exists(strpath) = True Then
            System.IO.File.Delete(strpath)
        End If
        Dim objw As New System.IO.StreamWriter(strpath)
        objw.WriteLine(strres)
        objw.Close()
        Dim strtmpstring As String = ""
        Dim regexex As String = "IMG"
        regexex = System.Text.RegularExpressions.Regex.Escape(regexex)
        Dim matches As System.Text.RegularExpressions.MatchCollection
        Dim matche As System.Text.RegularExpressions.Match = Nothing
        Dim strsearch As String
        Dim strtextfrstimgtemppath = App_path() & "\" & "htmleditortxt.txt"
        If System.IO.File.Exists(strtextfrstimgtemppath) Then
            Dim fstr As New FileStream(strtextfrstimgtemppath, FileMode.Open, FileAccess.Read)
            Dim sr As New StreamReader(fstr)
            Do While sr.Peek <> -1
                strtmpstring = sr.ReadLine()
                strtmpstring = Trim(strtmpstring)
                ' Collapses doubled quotes to single ones, so the src value is delimited by one
                ' quote character.
                strtmpstring = replace_doublequotes1(strtmpstring)
                If strtmpstring <> "" Then
                    strsearch = strtmpstring
                    matches = System.Text.RegularExpressions.Regex.Matches(strsearch, regexex, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                    For Each matche In matches

                        ' A match at the very start of a line is skipped. Only tags that follow
                        ' some leading text on the line are examined.
                        If matche.Index > 0 Then
                            Dim temps As String = strsearch.Substring(matche.Index)
                            temps = Trim(temps)
                            ' InStr is 1-based and, with CompareMethod.Text, ignores case.
                            Dim fstsrc = InStr(temps, "SRC", CompareMethod.Text)
                            If fstsrc > 0 Then
                                ' For temps 'IMG SRC="a.png">', SRC is at 5, so sstindex is 9. The
                                ' quote found from index 9 is at 14, and Substring(8, 6) gives
                                ' '"a.png', which the next step unquotes. This expects 'SRC=' to
                                ' be followed directly by a quote.
                                Dim sstindex As Integer = fstsrc + 4
                                Dim fstindex As Integer = temps.IndexOf("""", sstindex) 'Get the first occurrence of the char after the index
                                If fstindex > -1 Then

                                    Dim strimgsrc As String = temps.Substring(sstindex - 1, (fstindex + 1) - sstindex)
                                    strimgsrc = strimgsrc.Replace("""", "")
                                    ' Keeps the list free of duplicates across the whole run.
                                    Dim exists As Boolean = checkimage_exists(strimgsrc)
                                    If exists = False Then
                                        strtmpimgfiles(UBound(strtmpimgfiles)) = strimgsrc
                                        ReDim Preserve strtmpimgfiles(UBound(strtmpimgfiles) + 1)
                                    End If

                                End If
                            End If
                        End If
                    Next
                End If

            Loop
            sr.Close()
        End If

    End Sub
    ''' <summary>
    ''' Linear search that includes the trailing slot. VB string equality treats Nothing as empty,
    ''' so an empty src matches that slot and is never added.
    ''' </summary>
    Private Function checkimage_exists(strtmpimgname As String) As Boolean
        Dim introw As Integer
        Dim status As Boolean = False
        For introw = 0 To UBound(strtmpimgfiles)
            If strtmpimgname = strtmpimgfiles(introw) Then
                status = True
                Exit For
            End If
        Next
        Return status
    End Function


    ''' <summary>
    ''' Inverse of replace_doublequotes: every pair of quotes becomes one.
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strdoublequote As String = """" & """"
        Dim strquote As String = """"
        strtmpstring = Replace(strtmpstring, strdoublequote, strquote)
        Return strtmpstring


    End Function
    ''' <summary>
    ''' Overwrites Question1.txt with the text, and only when that file already exists.
    ''' </summary>
    Private Sub proctowritetofile(ByVal head As String)
        Dim strfilename As String = App_path() & "\Question1.txt"
        If System.IO.File.Exists(strfilename) = True Then
            Dim objwriter As New System.IO.StreamWriter(strfilename)
            objwriter.WriteLine(head)
            objwriter.Close()
        End If

    End Sub
    ''' <summary>
    ''' Downloads the exhibit named before any '#', or the whole value when there is no '#'. Empty
    ''' and 'NA' values are skipped.
    ''' </summary>
    Private Sub proctodownload_qusaudandexhibit(ByVal strexhibitpath As String)
        Dim strtmpexarr() As String
        Dim strfilename As String = ""
        strtmpexarr = Split(strexhibitpath, "#")
        If UBound(strtmpexarr) > 0 Then
            strfilename = strtmpexarr(0)
            Dim filename As String = strtmpexarr(1)
            If strfilename <> "" And strfilename <> "NA" Then
                download_exhibit_toftpserver(strfilename)
            End If
        Else
            If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                download_exhibit_toftpserver(strexhibitpath)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Skips empty and 'NA' names. Otherwise the PDF is saved into the export folder like any
    ''' exhibit.
    ''' </summary>
    Private Sub proctodownload_pdffile(ByVal strpdffname As String)
        If strpdffname <> "" And strpdffname <> "NA" Then
            download_exhibit_toftpserver(strpdffname)
        End If
    End Sub
    ''' <summary>
    ''' Fetches one exhibit over HTTP from the exam's server folder into the export folder, under
    ''' the same relative name.
    ''' </summary>
    Private Sub download_exhibit_toftpserver(ByVal strexhibitpath As String)
        Dim strfinalftppath As String = functoretfinalftppath()
        Dim strfilename As String
        Dim strfilefromftp As String
        Dim strmodname As String = ""
        If gstrmode = "1" Then
            strmodname = "User" & gstrcandid & "_" & strexamname
        ElseIf gstrmode = "2" Then
            strmodname = "User" & gstradminid & "_" & strexamname
        End If
        strfilename = gserverurl & "/" & strmodname & "/" & strexhibitpath
        strfilefromftp = App_path() & "\" & strpdffoldername & "\" & strexhibitpath
        ' A name that resolves outside the export folder, such as '..\other\a.png', is not
        ' downloaded.
        If Not functoisinsidefolder(App_path() & "\" & strpdffoldername, strfilefromftp) Then
            Exit Sub
        End If

        ' Deletes first because GetFile opens with OpenOrCreate and does not truncate.
        If checkfor_fileexists(strfilefromftp) = True Then
            procto_delete_file(strfilefromftp)
        End If
        If NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(strfilename, strfilefromftp) = True Then

            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns True when strtarget's full path lies under strbasefolder. The base gets exactly one
    ''' trailing separator, so with base C:\app\User1_X the target C:\app\User1_Xtra\a.png does not
    ''' match. The comparison ignores case, and a path that cannot be resolved returns False.
    ''' </summary>
    Private Function functoisinsidefolder(ByVal strbasefolder As String, ByVal strtarget As String) As Boolean
        Try
            Dim strbase As String = Path.GetFullPath(strbasefolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim strfull As String = Path.GetFullPath(strtarget)
            Return strfull.StartsWith(strbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Downloads one FTP file in passive binary mode with 2,048-byte reads. A missing file or no
    ''' reply returns quietly. A not-logged-in reply shows the error while the attempt count is
    ''' under three and login was not canceled; otherwise it shows a login-failed message.
    ''' </summary>
    Private Sub DownloadFile(ByVal ftpSourceFilePath As String, ByVal localDestinationFilePath As String)
        Dim ftpRequest As System.Net.FtpWebRequest
        Dim reader As System.IO.Stream
        Dim fileStream As System.IO.FileStream
        Dim bytesRead As Integer = 0
        Dim buffer(2047) As Byte
        Dim currentAttemptCnt As Integer = 0
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
        Try

            ftpRequest = System.Net.WebRequest.Create(New Uri(ftpSourceFilePath))
            ftpRequest.Proxy = Nothing
            ftpRequest.UsePassive = True
            ftpRequest.UseBinary = True
            ftpRequest.KeepAlive = False
            ftpRequest.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
            ftpRequest.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
            reader = ftpRequest.GetResponse().GetResponseStream()
            ' FileMode.Create truncates an existing file, so no delete is needed beforehand.
            fileStream = New System.IO.FileStream(localDestinationFilePath, IO.FileMode.Create)

            While True
                bytesRead = reader.Read(buffer, 0, buffer.Length)
                If bytesRead = 0 Then
                    Exit While
                End If
                fileStream.Write(buffer, 0, bytesRead)
            End While

            fileStream.Close()
        Catch ex As WebException
            Dim ftpResponse As FtpWebResponse
            ftpResponse = DirectCast(ex.Response, FtpWebResponse)
            If ftpResponse Is Nothing OrElse FtpStatusCode.ActionNotTakenFileUnavailable = ftpResponse.StatusCode Then
                ' File does not exist, or no reply from the server
                Exit Sub
            ElseIf FtpStatusCode.NotLoggedIn = ftpResponse.StatusCode Then
                ' Ask for valid login
                If currentAttemptCnt < 3 And gblnftplogincancel = False Then
                    MessageBox.Show(ex.Message)
                Else
                    MsgBox("Login failed or canceled", MsgBoxStyle.Information, "Login failed")
                    Exit Sub
                End If

            End If
        End Try
    End Sub
    ''' <summary>
    ''' Subtest export: downloads '&lt;subtest&gt;.txt' from the exam's subtests folder into the
    ''' export folder, then builds the HTML from the question ids it lists. The file is read even
    ''' when the download failed, because procto_read_fromlocalfile checks that it exists.
    ''' </summary>
    Private Sub procto_insert_qusanstable()
        Dim strfilename As String = ""
        Dim strfilefromweb As String = ""
        Dim strtmpurl As String = ""
        Dim strserpath As String = functoretfinalftppath()
        Dim strtmpfoldername As String
        strfilename = strsubtestname & ".txt"
        strfilefromweb = App_path() & "\" & strpdffoldername & "\" & strfilename
        If checkfor_fileexists(strfilefromweb) = True Then
            procto_delete_file(strfilefromweb)
        End If
        If gstrmode = "1" Then
            strtmpfoldername = "User" & gstrcandid & "_" & strexamname
        ElseIf gstrmode = "2" Then
            strtmpfoldername = "User" & gstradminid & "_" & strexamname
        End If
        strtmpurl = gserverurl & "/" & strtmpfoldername & "/subtests/" & strfilename
        If NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(strtmpurl, strfilefromweb) = True Then

            End If
        End If
        procto_read_fromlocalfile(strfilefromweb)
    End Sub
    ''' <summary>
    ''' Downloads one file with My.Computer.Network.DownloadFile and, when asked, deletes it on the
    ''' FTP server with DELE. The result is True only when that delete step ran and succeeded.
    ''' Errors are shown in a message and give False.
    ''' </summary>
    Private Function DownloadSingleFile(ByVal ftpAddress As String, ByVal ftpUser As String, ByVal ftpPassword As String, ByVal fileToDownload As String, ByVal downloadTargetFolder As String, ByVal deleteAfterDownload As Boolean) As Boolean
        Dim isFileDownloaded As Boolean = False

        ' Build the FTP address string for one file that should be downloaded
        Try
            Dim ftpFileAddress As String = ftpAddress & "/" & fileToDownload
            ' Download the File
            My.Computer.Network.DownloadFile(ftpFileAddress, downloadTargetFolder, ftpUser, ftpPassword)
            ' Delete file directly after it has been downloaded
            If (deleteAfterDownload = True) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim fileInfoReq As System.Net.FtpWebRequest = Nothing
                fileInfoReq = CType(System.Net.WebRequest.Create(ftpFileAddress), System.Net.FtpWebRequest)
                ' Define parameters for FTP DELE
                With fileInfoReq
                    .Credentials = New Net.NetworkCredential(ftpUser, ftpPassword)
                    .Method = System.Net.WebRequestMethods.Ftp.DeleteFile
                End With
                ' Execute FTP DELE and close connection
                Dim ftpResponse As System.Net.FtpWebResponse = CType(fileInfoReq.GetResponse, System.Net.FtpWebResponse)
                ftpResponse.Close()
                fileInfoReq = Nothing
                isFileDownloaded = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return isFileDownloaded
    End Function
    ''' <summary>
    ''' Reads the subtest id file and, for each line that starts with 'Qid', fetches and writes that
    ''' question. It then deletes the file, closes the HTML and opens frmexportpdf on the folder.
    ''' </summary>
    Private Sub procto_read_fromlocalfile(ByVal strfilepath As String)
        Dim strline As String
        Dim introw As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        ' Opens objwriter before any question is written.
        procto_createfile()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 100
        ProgressBar1.Value = 1

        If File.Exists(strfilepath) = True Then
            Dim fstr As New FileStream(strfilepath, FileMode.Open, FileAccess.Read)
            Dim sr As New StreamReader(fstr)
            Do While sr.Peek <> -1
                strline = sr.ReadLine()
                strline = Trim(strline)
                ' InStr = 1 means the line starts with 'Qid'. The check is case-sensitive.
                If InStr(strline, "Qid") = 1 Then
                    procto_insertqid(strline, introw)
                    introw = introw + 1
                End If
                ' The bar starts at 0..100. Once 100 ids are seen, the maximum tracks the count so
                ' Value never exceeds it; at 100 ids, both are 101.
                If introw >= 100 Then
                    ProgressBar1.Maximum = introw + 1
                End If
                ProgressBar1.Value = introw + 1
            Loop
            sr.Close()
        End If

        ' The id list is removed once read. The HTML remains.
        If checkfor_fileexists(strfilepath) = True Then
            procto_delete_file(strfilepath)
        End If
        Me.Cursor = Cursors.Default
        ProgressBar1.Visible = False
        Dim strhead As String = vbCrLf & "</table>" & vbCrLf &
                                "</p>" & vbCrLf &
                                "</body></html>"
        objwriter.WriteLine(strhead)
        objwriter.Close()
        Me.Cursor = Cursors.Default
        Dim frmexportpdf As New frmexportpdf(strpdffoldername)
        frmexportpdf.Show()

        Me.Dispose()

    End Sub
    ''' <summary>
    ''' 'Qid: 12' splits on ':' into 'Qid' and ' 12', which is trimmed and converted to 12. The line
    ''' must contain ':' followed by an integer.
    ''' </summary>
    Private Sub procto_insertqid(ByVal strnewline As String, ByVal i As Integer)
        Dim strarr() As String = Split(strnewline, ":")
        strarr(1) = Trim(strarr(1))
        Dim strtmpqid = strarr(1)
        Dim strtmpfinalqid = CInt(strtmpqid)
        fetch_ques_forqid(strtmpfinalqid)
    End Sub
    ''' <summary>
    ''' Asks AuthorExamOperations.php (op 8) about one question id. Replies '1' to '3' show a
    ''' message and skip the question. Reply '4' downloads and writes it. Any other reply does
    ''' nothing.
    ''' </summary>
    Private Sub fetch_ques_forqid(ByVal intqid As Integer)
        Dim strop As String = "8"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim strResponse As String
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim responseStream As System.IO.Stream = Nothing
                Dim response As WebResponse
                uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = WebRequest.Create(uri)
                Dim postData As String = ""
                postData = "&op=" + strop + "&candidateid=" + gstrcandid + "&examname=" + strexamname + "&startqid=" + CStr(intqid) + "&as=" + gstrmode

                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                'Get the request stream.
                responseStream = request.GetRequestStream()

                'Write the data to the request stream.
                responseStream.Write(byteArray, 0, byteArray.Length)

                'Close the Stream object.
                responseStream.Close()

                'Get the response.
                response = request.GetResponse()
                responseStream = response.GetResponseStream()

                Dim reader As New StreamReader(responseStream)
                strResponse = reader.ReadToEnd
                ' The reply is read and the connection closed before the reply is examined.
                reader.Close()
                responseStream.Close()
                response.Close()

                If strResponse = "1" Then
                    MsgBox("QId not found", MsgBoxStyle.Information, "Qid not found")
                    Exit Sub
                ElseIf strResponse = "2" Then
                    MsgBox("could not fetch category name", MsgBoxStyle.Information, "Category not found")
                    Exit Sub
                ElseIf strResponse = "3" Then
                    MsgBox("could not fetch answers", MsgBoxStyle.Information, "Answers not found")
                    Exit Sub
                ElseIf strResponse = "4" Then
                    procto_download_quesdetfile(intqid)
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Downloads Question.xml for the exam into the export folder, reads its QType through a
    ''' DataTable, then copies the Question node's children into strtmpquesarr and strtmpansarr and
    ''' sets intansopt. It always ends in procto_update_qus_anstable, which writes nothing after a
    ''' failed download because strtmpquesarr is then empty.
    ''' </summary>
    Private Sub procto_download_quesdetfile(ByVal intqid As Integer)
        Dim strxmlfilename As String = ""
        Dim strfilename As String = ""
        Dim intcnt As Integer = 0
        Dim introw As Integer = 0
        Dim strmodname As String = ""
        Dim strqtype As String = ""
        ' Resets the per-question state, so a failed download leaves no values from the previous
        ' question.
        ReDim strtmpquesarr(0)
        ReDim strtmpansarr(0)
        intansopt = 0
        If gstrmode = "1" Then
            strmodname = "User" & gstrcandid & "_" & strexamname
        ElseIf gstrmode = "2" Then
            strmodname = "User" & gstradminid & "_" & strexamname
        End If
        strxmlfilename = gserverurl & "/" & strmodname & "/Question.xml"
        strfilename = App_path() & "\" & strpdffoldername & "\Question.xml"
        Dim strfpath As String = App_path() & "/"
        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If
        If NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile_qus(strxmlfilename, strfilename) = True Then
                procto_writexmltodatatable()
                ' QType is taken from the last row of the table. With a single Question node, that
                ' is this question's type.
                For Each qrow As DataRow In dtques.Rows
                    strqtype = qrow("QType")
                Next
                Dim doc As XmlDocument
                Dim glnodelist As XmlNodeList
                doc = New XmlDocument()
                doc.Load(strfilename)
                ' Matches the root element only, so the file's root must be Question.
                glnodelist = doc.SelectNodes("Question")
                For Each glnode As XmlNode In glnodelist
                    intcnt = glnode.ChildNodes.Count
                    introw = 0
                    ' The first nine children, 0 to 8, are the question fields.
                    Do While introw <= 8
                        strtmpquesarr(UBound(strtmpquesarr)) = glnode.ChildNodes.Item(introw).InnerText
                        ReDim Preserve strtmpquesarr(UBound(strtmpquesarr) + 1)
                        introw = introw + 1
                    Loop
                    ' Answer pairs are read only for these types. DT2 pairs come from dtques
                    ' instead.
                    If strqtype = "S" Or strqtype = "M" Or strqtype = "HT" Or strqtype = "FB1" Or strqtype = "PDF" Then
                        ' The child count fixes the option count as (count - 11) / 2, from 13
                        ' children for 1 option to 35 for 12. Children 9 up to 8 + 2 * options are
                        ' read as text/flag pairs, so 19 children give 4 options from children 9
                        ' to 16, and the last two children are not read. An unlisted count leaves
                        ' intansopt at 0.
                        If intcnt = 19 Then
                            intansopt = 4
                            introw = 9
                            Do While introw <= 16
                                strtmpansarr(UBound(strtmpansarr)) = glnode.ChildNodes.Item(introw).InnerText
                                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
                                introw = introw + 1
                            Loop
                        ElseIf intcnt = 21 Then
                            intansopt = 5
                            introw = 9
                            Do While introw <= 18
                                strtmpansarr(UBound(strtmpansarr)) = glnode.ChildNodes.Item(introw).InnerText
                                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
                                introw = introw + 1
                            Loop
                        ElseIf intcnt = 23 Then
                            intansopt = 6
                            introw = 9
                            Do While introw <= 20
                                strtmpansarr(UBound(strtmpansarr)) = glnode.ChildNodes.Item(introw).InnerText
                                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
                                introw = introw + 1
                            Loop
                        ElseIf intcnt = 25 Then
                            intansopt = 7
                            introw = 9
                            Do While introw <= 22
                                strtmpansarr(UBound(strtmpansarr)) = glnode.ChildNodes.Item(introw).InnerText
                                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
                                introw = introw + 1
                            Loop
                        ElseIf intcnt = 27 Then
                            intansopt = 8
                            introw = 9
                            Do While introw <= 24
                                strtmpansarr(UBound(strtmpansarr)) = glnode.ChildNodes.Item(introw).InnerText
                                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
                                introw = introw + 1
                            Loop
                        ElseIf intcnt = 29 Then
                            intansopt = 9
                            introw = 9
                            Do While introw <= 26
                                strtmpansarr(UBound(strtmpansarr)) = glnode.ChildNodes.Item(introw).InnerText
                                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
                                introw = introw + 1
                            Loop
                        ElseIf intcnt = 31 Then
                            intansopt = 10
                            introw = 9
                            Do While introw <= 28
                                strtmpansarr(UBound(strtmpansarr)) = glnode.ChildNodes.Item(introw).InnerText
                                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
                                introw = introw + 1
                            Loop
                        ElseIf intcnt = 33 Then
                            intansopt = 11
                            introw = 9
                            Do While introw <= 30
                                strtmpansarr(UBound(strtmpansarr)) = glnode.ChildNodes.Item(introw).InnerText
                                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
                                introw = introw + 1
                            Loop
                        ElseIf intcnt = 35 Then
                            intansopt = 12
                            introw = 9
                            Do While introw <= 32
                                strtmpansarr(UBound(strtmpansarr)) = glnode.ChildNodes.Item(introw).InnerText
                                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
                                introw = introw + 1
                            Loop
                        ElseIf intcnt = 15 Then
                            intansopt = 2
                            introw = 9
                            Do While introw <= 12
                                strtmpansarr(UBound(strtmpansarr)) = glnode.ChildNodes.Item(introw).InnerText
                                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
                                introw = introw + 1
                            Loop
                        ElseIf intcnt = 17 Then
                            intansopt = 3
                            introw = 9
                            Do While introw <= 14
                                strtmpansarr(UBound(strtmpansarr)) = glnode.ChildNodes.Item(introw).InnerText
                                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
                                introw = introw + 1
                            Loop
                        ElseIf intcnt = 13 Then
                            intansopt = 1
                            introw = 9
                            Do While introw <= 10
                                strtmpansarr(UBound(strtmpansarr)) = glnode.ChildNodes.Item(introw).InnerText
                                ReDim Preserve strtmpansarr(UBound(strtmpansarr) + 1)
                                introw = introw + 1
                            Loop
                        End If
                    End If
                Next

            End If
        End If
        procto_update_qus_anstable(intqid)
    End Sub
    ''' <summary>
    ''' ReadXml infers a schema from Question.xml, and the first table becomes dtques. A missing
    ''' file leaves an empty table.
    ''' </summary>
    Private Sub procto_writexmltodatatable()
        Dim dsques As DataSet = New DataSet
        dtques = New DataTable
        dtques.Clear()
        If System.IO.File.Exists(App_path() & "\" & strpdffoldername & "\Question.xml") Then
            dsques.ReadXml(App_path() & "\" & strpdffoldername & "\Question.xml")
            dtques = dsques.Tables(0)
        End If

    End Sub
    ''' <summary>
    ''' Writes one subtest question from strtmpquesarr. It downloads the exhibit and images, then
    ''' writes the question, answers and explanation rows in the same order as the whole-exam
    ''' export. Index 4 is assigned to an Integer, so it must hold a number.
    ''' </summary>
    Private Sub procto_update_qus_anstable(ByVal intqid As Integer)
        Dim strtmpquestn As String
        Dim strscrsht As String = ""
        ' The image list restarts for each question here, unlike in the whole-exam export.
        ReDim strtmpimgfiles(0)
        If UBound(strtmpquesarr) > 0 Then
            strtmpquestn = strtmpquesarr(0)
            Dim strtmpcapquestn As String = strtmpquesarr(0)
            Dim ftransid = strtmpquesarr(2)
            Dim fexbonlnq = strtmpquesarr(3)
            fexbonlnq = functoextractimage(fexbonlnq)
            Dim ftmlinktxt As Integer = strtmpquesarr(4)
            Dim fexpln = strtmpquesarr(6)
            Dim fsubqtype = strtmpquesarr(8)
            proctodownload_qusaudandexhibit(fexbonlnq)
            ' The HT question and explanation are scanned for image sources before the downloads
            ' below.
            If ftransid = "HT" Then
                functoret_imagfile(strtmpcapquestn)
                functoret_imagfile(strtmpquesarr(6))
            ElseIf ftransid = "FB1" Then
                strtmpquestn = Replace(strtmpquestn, "********", "__________")

            End If
            ' Fetches the images found in the question and explanation.
            procto_download_imagefiles()
            If ftransid = "S" Or ftransid = "M" Or ftransid = "HT" Then
                proctoadd_questohtmlfile1(intqid, ftransid, fsubqtype, strtmpquestn, fexbonlnq)
                proctoadd_subtestanstofile(intqid, ftransid, fsubqtype)
                If fexpln <> "" And fexpln <> "NA" Then
                    proctoadd_explanationtohtmlfile(intqid, ftransid, fsubqtype, fexpln, fexbonlnq)
                End If
            ElseIf ftransid = "FB1" Then
                proctoadd_questohtmlfile1(intqid, ftransid, fsubqtype, strtmpquestn, fexbonlnq)
                proctoadd_subtestanstofile(intqid, ftransid, fsubqtype)
                If fexpln <> "" And fexpln <> "NA" Then
                    proctoadd_explanationtohtmlfile(intqid, ftransid, fsubqtype, fexpln, fexbonlnq)
                End If
            End If
            ' This second pass picks up images that fetchanswerforhtmltypeques1 found in HT answer
            ' options while writing them.
            procto_download_imagefiles()
            ' PDF follows the whole-exam steps: a screenshot through frmcaptureimage, the img tag,
            ' the answers, then the explanation screenshot unless the explanation is 'NA'.
            If ftransid = "PDF" Then
                proctodownload_pdffile(strtmpquestn)
                strscrsht = "img" & CStr(intqid) & "_pdfques.jpg"
                Dim frmcaptureimage As New frmcaptureimage(strtmpquestn, strpdffoldername, strscrsht)
                frmcaptureimage.ShowDialog()
                proctoadd_pdfquestofile(intqid)
                proctoadd_subtestanstofile(intqid, ftransid, fsubqtype)
                If fexpln <> "NA" Then
                    proctodownload_pdffile(fexpln)
                    strscrsht = "img" & CStr(intqid) & "_pdfexpln.jpg"
                    Dim frmcapexplnimage As New frmcaptureimage(fexpln, strpdffoldername, strscrsht)
                    frmcapexplnimage.ShowDialog()
                    proctoadd_pdfexplntofile(intqid)
                End If
            ElseIf ftransid = "DT2" Then
                proctoadd_questohtmlfile1(intqid, ftransid, fsubqtype, strtmpquestn, fexbonlnq)
                ' 'st' makes the DT2 pairs come from the Question1..6 and Answer1..6 columns of
                ' dtques.
                proctoadd_dt2quesansto_htmlfile(intqid, dtques, "st")
                If fexpln <> "" And fexpln <> "NA" Then
                    proctoadd_dt2explanationtohtmlfile(intqid, ftransid, fsubqtype, fexpln, fexbonlnq)
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Same read loop as GetFile, with a 1,000,001-byte buffer. Returns True on success and False
    ''' on any exception.
    ''' </summary>
    Private Function GetFile_qus(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
        Dim request As Net.HttpWebRequest = Net.HttpWebRequest.Create(filename)
        Try
            Dim response As Net.HttpWebResponse = request.GetResponse
            Dim resStream As IO.Stream = response.GetResponseStream
            Dim buffer(1000000) As Byte
            Dim length As Integer = buffer.Length
            Dim bytesRead As Integer = 0
            Using writer As New IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            Do While length > 0
                Dim read As Integer = resStream.Read(buffer, bytesRead, length)
                If read = 0 Then Exit Do
                bytesRead += read
                length -= read
                If length = 0 Then
                    writer.Write(buffer, 0, bytesRead)
                    bytesRead = 0
                    length = buffer.Length
                End If
            Loop
            writer.Write(buffer, 0, bytesRead)
            resStream.Close()
            writer.Close()
            End Using
            Return True
        Catch exp As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes the subtest answer block from strtmpansarr and intansopt, with one more blank row
    ''' than the whole-exam version. S, M and HT get lettered inputs and a correct-answer cell. FB1
    ''' gets numbered text only. PDF gets unlettered inputs whose kind comes from the subtype.
    ''' </summary>
    Private Sub proctoadd_subtestanstofile(ByVal inthtqid As Integer, ByVal strqtype As String, ByVal strsubqtype As String)
        Dim strfinaltext = ""
        Dim strtableheadtag = "<tr><td><table class=""table1"">" & vbCrLf
        Dim strtableclosetag = "</table></td></tr>"
        Select Case strqtype
            Case "S", "M"
                Dim strpdfanstag2 As String = fetchanswerforhtmltypeques1(inthtqid, strqtype, strsubqtype)
                Dim strcorans2 As String = functoret_corans1()
                strfinaltext = strtableheadtag & strpdfanstag2 & strcorans2 & strtableclosetag & vbCrLf & _
                "<tr><td><br/></td></tr>" & vbCrLf & _
                "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strfinaltext)
            Case "FB1"
                Dim strpdfanstag2 As String = fetchanswerforFBtypeques1(inthtqid, strqtype, strsubqtype)
                strfinaltext = strtableheadtag & strpdfanstag2 & strtableclosetag & vbCrLf & _
                "<tr><td><br/></td></tr>" & vbCrLf & _
                "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strfinaltext)
            Case "HT"
                Dim strpdfanstag2 As String = fetchanswerforhtmltypeques1(inthtqid, strqtype, strsubqtype)
                Dim strcorans2 As String = functoret_corans1()
                strfinaltext = strtableheadtag & strpdfanstag2 & strcorans2 & strtableclosetag & vbCrLf & _
                "<tr><td><br/></td></tr>" & vbCrLf & _
                "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strfinaltext)
            Case "PDF"
                Dim strpdfanstag2 As String = fetchanswerforpdftypeques1(inthtqid, strsubqtype)
                Dim strcorans2 As String = functoret_corans1()
                strfinaltext = strtableheadtag & strpdfanstag2 & strcorans2 & strtableclosetag & vbCrLf & _
                "<tr><td><br/></td></tr>" & vbCrLf & _
                "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strfinaltext)
        End Select
    End Sub
    ''' <summary>
    ''' Takes option texts from the even indexes of strtmpansarr: with intansopt 3 it reads indexes
    ''' 0, 2 and 4 and labels them A, B and C. HT options are scanned for images before &lt;P&gt;
    ''' tags and quotes are removed, and they use the subtype for the input kind.
    ''' </summary>
    Private Function fetchanswerforhtmltypeques1(ByVal inthtqid As Integer, ByVal strqtype As String, ByVal strsubqtype As String) As String
        Dim strpdfanstag As String = "", strfinaltext As String = "", strtmpanswer As String = ""
        Dim introw As Integer = 0
        For introw1 = 0 To intansopt - 1
            strtmpanswer = strtmpansarr(introw)
            If strqtype = "HT" Then
                functoret_imagfile(strtmpanswer)
            End If
            strtmpanswer = Replace(strtmpanswer, "<P>", " ")
            strtmpanswer = Replace(strtmpanswer, "</P>", " ")
            strtmpanswer = Replace(strtmpanswer, """", "")
            Dim ltr As String = proctoconvert_numtoletter(introw1 + 1)
            Dim tempans As String = ltr & ". " & strtmpanswer
            If strqtype = "HT" Then
                strpdfanstag = functoretanstag(introw1 + 1, strsubqtype, tempans)
            ElseIf strqtype = "S" Or strqtype = "M" Then
                strpdfanstag = functoretanstag(introw1 + 1, strqtype, tempans)
            End If
            strfinaltext = strfinaltext & "<tr>" & vbCrLf &
                            strpdfanstag & "</tr>" & vbCrLf &
                            "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
            introw = introw + 2
        Next
        Return strfinaltext
    End Function
    ''' <summary>
    ''' FB1 subtest answers: the even-index texts, numbered 1., 2., and so on, with &lt;P&gt; tags
    ''' and quotes removed.
    ''' </summary>
    Private Function fetchanswerforFBtypeques1(ByVal inthtqid As Integer, ByVal strqtype As String, ByVal strsubqtype As String) As String
        Dim strpdfanstag As String = "", strfinaltext As String = "", strtmpanswer As String = ""
        Dim introw As Integer = 0
        For introw1 = 0 To intansopt - 1
            strtmpanswer = strtmpansarr(introw)
            strtmpanswer = Replace(strtmpanswer, "<P>", " ")
            strtmpanswer = Replace(strtmpanswer, "</P>", " ")
            strtmpanswer = Replace(strtmpanswer, """", "")
            Dim tempans As String = CStr(introw1 + 1) & ". " & strtmpanswer
            strpdfanstag = "<td>" & tempans & "</td>"

            strfinaltext = strfinaltext & "<tr>" & vbCrLf &
                            strpdfanstag & "</tr>" & vbCrLf &
                            "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
            introw = introw + 2
        Next
        Return strfinaltext
    End Function
    ''' <summary>
    ''' PDF subtest options: the even-index texts, without letters. The second argument receives the
    ''' subtype and picks radio or checkbox.
    ''' </summary>
    Private Function fetchanswerforpdftypeques1(ByVal inthtqid As Integer, ByVal strqtype As String)
        Dim strpdfanstag As String = "", strfinaltext As String = "", strtmpanswer As String = ""
        Dim introw As Integer = 0
        For introw1 = 0 To intansopt - 1
            strtmpanswer = strtmpansarr(introw)
            strtmpanswer = Replace(strtmpanswer, "<P>", " ")
            strtmpanswer = Replace(strtmpanswer, "</P>", " ")
            Dim tempans As String = strtmpanswer
            strpdfanstag = functoretanstag(introw1 + 1, strqtype, tempans)
            strfinaltext = strfinaltext & "<tr>" & vbCrLf &
                            strpdfanstag & "</tr>" & vbCrLf &
                            "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
            introw = introw + 2
        Next
        Return strfinaltext
    End Function
    ''' <summary>
    ''' Reads the flags at odd indexes 1, 3, 5 and so on. For ['Paris','1','Rome','0'] with
    ''' intansopt 2, it gives 'Correct Answer: A'. Each flag goes through CInt, so it must be
    ''' numeric.
    ''' </summary>
    Private Function functoret_corans1() As String
        Dim strcorans As String = "", strpdfcortag As String = ""
        Dim ii As Integer = 0
        For introw1 = 0 To intansopt - 1
            ii = ii + 1
            Dim strtmpradval As String = strtmpansarr(ii)
            Dim strradval As Integer = CInt(strtmpradval)
            If strradval = 1 Then
                Dim tmpcor = proctoconvert_numtoletter(introw1 + 1) & ","
                strcorans = strcorans & tmpcor

            End If
            ii = ii + 1
        Next
        If strcorans <> "" Then
            strcorans = Microsoft.VisualBasic.Left(strcorans, Len(strcorans) - 1)
        End If
        strcorans = "Correct Answer: " & strcorans
        strpdfcortag = "<td> <label>" & strcorans & "</label></td>"
        Return strpdfcortag

    End Function
    ''' <summary>
    ''' Writes the question number and an img tag for 'img&lt;qid&gt;_pdfques.jpg'. The name must
    ''' match what the caller passed to frmcaptureimage, for example img7_pdfques.jpg for qid 7.
    ''' </summary>
    Private Sub proctoadd_pdfquestofile(ByVal inttmpqid As Integer)
        Dim strpdftag As String
        Dim strpdftag1 As String
        Dim strscrsht As String = "img" & CStr(inttmpqid) & "_pdfques.jpg"
        strpdftag1 = "<p>" & CStr(inttmpqid) & "</p>" & vbCrLf &
             "<p> <br/> </p>"
        strpdftag = strpdftag1 & "<p><img src=""" & strscrsht & """></p>"

        Dim strpdftag2 As String = "<tr>" & vbCrLf &
                                   "<td colspan=""2"">" & strpdftag & "</td>" & vbCrLf &
                                   "</tr>" & vbCrLf &
                                   "<tr><td><br/></td></tr>" & vbCrLf &
                                   "<tr><td><br/></td></tr>"

        objwriter.WriteLine(strpdftag2)

    End Sub
    ''' <summary>
    ''' Like proctoadd_pdfquestofile, but for 'img&lt;qid&gt;_dtques.jpg' in a single-column cell.
    ''' </summary>
    Private Sub proctoadd_dt2questofile(ByVal inttmpqid As Integer)
        Dim strpdftag As String
        Dim strpdftag1 As String
        Dim strscrsht As String = "img" & CStr(inttmpqid) & "_dtques.jpg"
        strpdftag1 = "<p>" & CStr(inttmpqid) & "</p>" & vbCrLf &
             "<p> <br/> </p>"
        strpdftag = strpdftag1 & "<p><img src=""" & strscrsht & """></p>"

        Dim strpdftag2 As String = "<tr>" & vbCrLf &
                                   "<td>" & strpdftag & "</td>" & vbCrLf &
                                   "</tr>" & vbCrLf &
                                   "<tr><td><br/></td></tr>" & vbCrLf &
                                   "<tr><td><br/></td></tr>"

        objwriter.WriteLine(strpdftag2)

    End Sub
    ''' <summary>
    ''' Writes an 'Explanation:' label and the img tag for 'img&lt;qid&gt;_pdfexpln.jpg', matching
    ''' the name of the explanation screenshot.
    ''' </summary>
    Private Sub proctoadd_pdfexplntofile(ByVal inttmpqid As Integer)
        Dim strpdftag As String
        Dim strpdftag1 As String
        Dim strscrsht As String = "img" & CStr(inttmpqid) & "_pdfexpln.jpg"
        strpdftag1 = "<p>Explanation:</p>" & vbCrLf &
             "<p> <br/> </p>"
        strpdftag = strpdftag1 & "<p><img src=""" & strscrsht & """></p>"

        Dim strpdftag2 As String = "<tr>" & vbCrLf &
                                   "<td colspan=""2"">" & strpdftag & "</td>" & vbCrLf &
                                   "</tr>" & vbCrLf &
                                   "<tr><td><br/></td></tr>" & vbCrLf &
                                   "<tr><td><br/></td></tr>"

        objwriter.WriteLine(strpdftag2)

    End Sub
    Private Sub lblhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        ' Process.Start with a URL opens the help page in the default browser.
        System.Diagnostics.Process.Start("https://www.examhelp.example/LAAS/Help/author-export-pdf.html")
    End Sub
    ''' <summary>
    ''' Switching to online reloads the exam list for that type. The fetch posts strexamtype, so it
    ''' is set first.
    ''' </summary>
    Private Sub rdoonline_Click(sender As Object, e As EventArgs) Handles rdoonline.Click
        If rdoonline.Checked Then
            strexamtype = "Online"
            If gstrmode = "1" Then
                procto_fetch_examdetails_fromserver()
            ElseIf gstrmode = "2" Then
                procto_fetch_examdetails_fromserver_forauthor()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Offline selects type 'PPE' and reloads the exam list the same way.
    ''' </summary>
    Private Sub rdooffline_Click(sender As Object, e As EventArgs) Handles rdooffline.Click
        If rdooffline.Checked Then
            strexamtype = "PPE"
            If gstrmode = "1" Then
                procto_fetch_examdetails_fromserver()
            ElseIf gstrmode = "2" Then
                procto_fetch_examdetails_fromserver_forauthor()
            End If
        End If
    End Sub
    ''' <summary>
    ''' An offline export is always a whole-exam export and needs only Questions.csv.
    ''' </summary>
    Private Sub procto_export_PPEexam()
        strexamname = cboexamname.Text
        strextype = "mt"
        create_exportdirectory()
        procto_downoadquescsvfile()
        Prcto_read_from_csvfile()
    End Sub
    ''' <summary>
    ''' Same request as procto_downoadquesanscsvfile, but only Questions.csv is downloaded
    ''' afterwards.
    ''' </summary>
    Private Sub procto_downoadquescsvfile()
        Dim strtmpcandid As String = ""
        If gstrmode = "1" Then
            strtmpcandid = gstrcandid
        ElseIf gstrmode = "2" Then
            strtmpcandid = gstradminid
        End If
        Dim strop As String = "1" 'fetch  Q  based on CandidateId and ExamName
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim strResponse As String
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim responseStream As System.IO.Stream = Nothing
                Dim response As WebResponse
                uri = New Uri(gserverurl + "/AuthorImportExport.php")
                request = WebRequest.Create(uri)
                Dim postData As String = ""
                postData = "&op=" + strop + "&candidateid=" + strtmpcandid + "&examname=" + strexamname

                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postData)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                'Get the request stream.
                responseStream = request.GetRequestStream()

                'Write the data to the request stream.
                responseStream.Write(byteArray, 0, byteArray.Length)

                'Close the Stream object.
                responseStream.Close()

                'Get the response.
                response = request.GetResponse()
                responseStream = response.GetResponseStream()

                Dim resstream As New StreamReader(responseStream)
                strResponse = resstream.ReadToEnd

                resstream.Close()
                responseStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        procto_download_quescsvfiles()
    End Sub
    ''' <summary>
    ''' Builds testexpln.html from Questions.csv only. PDF questions become screenshots, while S, M
    ''' and HT get a question row and an explanation with no answer block; other types are skipped.
    ''' Afterwards it closes the file and opens frmexportpdf like the online export.
    ''' </summary>
    Private Sub Prcto_read_from_csvfile()
        ReDim strtmpimgfiles(0)
        Dim strtmpques As String
        Dim strqtype, strsubqtype, strexln As String
        Dim intqid As Integer
        Dim strExhibitOrAudio As String
        Dim strscrstnshot As String = ""
        Dim sfilepath As String = App_path() & "\" & strpdffoldername & "\Questions.csv"
        Dim dt As DataTable = get_datafrom_csv(sfilepath)
        Dim introw As Integer = 0

        procto_createfile()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = dt.Rows.Count
        ProgressBar1.Value = introw

        For Each drow As DataRow In dt.Rows

            ' Same null placeholders as the online export.
            intqid = IIf(IsDBNull(drow("QId")), "NA", drow("QId"))
            strtmpques = IIf(IsDBNull(drow("QName")), "NA", drow("QName"))
            strqtype = IIf(IsDBNull(drow("QType")), "NA", drow("QType"))
            strsubqtype = IIf(IsDBNull(drow("Subqtype")), "NA", drow("Subqtype"))

            strtmpques = validate_questions(strtmpques, strqtype)
            strExhibitOrAudio = IIf(IsDBNull(drow("ExhibitPath")), "NA", drow("ExhibitPath"))
            strExhibitOrAudio = functoextractimage(strExhibitOrAudio)
            strexln = IIf(IsDBNull(drow("Expln")), "0", drow("Expln"))
            strexln = validate_explanation(strexln, strqtype)

            ' Each row downloads its exhibit and every image gathered so far before anything is
            ' written for it.
            proctodownload_qusaudandexhibit(strExhibitOrAudio)
            procto_download_imagefiles()
            If strqtype = "PDF" Then
                proctodownload_pdffile(strtmpques)
                strscrstnshot = "img" & CStr(intqid) & "_pdfques.jpg"
                Dim frmcaptureimage As New frmcaptureimage(strtmpques, strpdffoldername, strscrstnshot)
                frmcaptureimage.ShowDialog()
                proctoadd_pdfquestofile(intqid)
                If strexln <> "NA" Then
                    proctodownload_pdffile(strexln)
                    strscrstnshot = "img" & CStr(intqid) & "_pdfexpln.jpg"
                    Dim frmcapexplnimage As New frmcaptureimage(strexln, strpdffoldername, strscrstnshot)
                    frmcapexplnimage.ShowDialog()
                    proctoadd_pdfexplntofile(intqid)
                End If
            End If

            If strqtype = "S" Or strqtype = "M" Or strqtype = "HT" Then
                ' PPE question rows use single-column cells.
                proctoaddPPE_questohtmlfile(intqid, strqtype, strsubqtype, strtmpques, strExhibitOrAudio)
                If strexln <> "" And strexln <> "NA" Then
                    proctoadd_explanationtohtmlfile(intqid, strqtype, strsubqtype, strexln, strExhibitOrAudio)

                End If
            End If
            introw = introw + 1
            ProgressBar1.Value = introw
        Next
        Dim strhead As String = vbCrLf & "</table>" & vbCrLf &
                "</p>" & vbCrLf &
                "</body></html>"
        objwriter.WriteLine(strhead)
        objwriter.Close()
        ProgressBar1.Visible = False
        Dim frmexportpdf As New frmexportpdf(strpdffoldername)
        frmexportpdf.Show()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Writes the question in a single cell without colspan. S and M show an exhibit when one is
    ''' set, HT writes its text whatever the subtype, and other types return without writing.
    ''' </summary>
    Private Sub proctoaddPPE_questohtmlfile(ByVal inttmpqid As Integer, ByVal strqtype As String, ByVal strsubqtype As String, ByVal strtmpques As String, ByVal strexhibitpath As String)
        Select Case strqtype
            Case "S", "M"
                strtmpques = CStr(inttmpqid) & ". " & strtmpques
                Dim strtmpqus, strfinaltext As String
                If strexhibitpath <> "NA" And strexhibitpath <> "" Then
                    strtmpqus = functoret_imgtag(strexhibitpath, strtmpques)
                    strfinaltext = "<tr>" & vbCrLf & _
                    "<td>" & strtmpqus & "</td>" & vbCrLf & _
                    "</tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>" & vbCrLf & _
                    "<tr><td><br/></td></tr>"
                    objwriter.WriteLine(strfinaltext)
                Else
                    strfinaltext = "<tr>" & vbCrLf & _
                                    "<td><p>" & strtmpques & "</p></td>" & vbCrLf & _
                                    "</tr>" & vbCrLf & _
                                    "<tr><td><br/></td></tr>" & vbCrLf & _
                                    "<tr><td><br/></td></tr>"
                    objwriter.WriteLine(strfinaltext)
                End If
            Case "HT"

                strtmpques = CStr(inttmpqid) & ". " & strtmpques
                Dim strfinaltext As String
                strfinaltext = "<tr>" & vbCrLf & _
                "<td>" & strtmpques & "</td>" & vbCrLf & _
                "</tr>" & vbCrLf & _
                "<tr><td><br/></td></tr>" & vbCrLf & _
                "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strfinaltext)

            Case Else
                Return
        End Select

    End Sub
    ''' <summary>
    ''' 'mt' takes the first six Question and Answer values for the QId from the DragNDropType1 data
    ''' and writes them as six pairs. The arrays are indexed 0 to 5, so the table needs at least
    ''' five rows for the QId; with exactly five, the sixth pair is the empty trailing slot. 'st'
    ''' hands off to procto_add_subtest_dt2questohtmlfile.
    ''' </summary>
    Private Sub proctoadd_dt2quesansto_htmlfile(ByVal inttmpqid As Integer, ByVal dt2ans As DataTable, ByVal strstat As String)
        If strstat = "mt" Then
            Dim strq1, strq2, strq3, strq4, strq5, strq6 As String
            Dim strqus() As String = functoret_dargdropquscnt("q", inttmpqid, dt2ans)
            strq1 = strqus(0)
            strq2 = strqus(1)
            strq3 = strqus(2)
            strq4 = strqus(3)
            strq5 = strqus(4)
            strq6 = strqus(5)

            Dim strans1, strans2, strans3, strans4, strans5, strans6 As String
            Dim stransr() As String = functoret_dargdropquscnt("a", inttmpqid, dt2ans)
            strans1 = stransr(0)
            strans2 = stransr(1)
            strans3 = stransr(2)
            strans4 = stransr(3)
            strans5 = stransr(4)
            strans6 = stransr(5)

            proctoadd_qusansto_htmlfile(strq1, strans1)
            proctoadd_qusansto_htmlfile(strq2, strans2)
            proctoadd_qusansto_htmlfile(strq3, strans3)
            proctoadd_qusansto_htmlfile(strq4, strans4)
            proctoadd_qusansto_htmlfile(strq5, strans5)
            proctoadd_qusansto_htmlfile(strq6, strans6)
        ElseIf strstat = "st" Then
            procto_add_subtest_dt2questohtmlfile(inttmpqid)
        End If
    End Sub
    ''' <summary>
    ''' Writes one pair as two side-by-side textareas. The pair is skipped when either side is 'NA',
    ''' which is how null cells come through.
    ''' </summary>
    Private Sub proctoadd_qusansto_htmlfile(ByVal strqus As String, ByVal strans As String)
        If strqus <> "NA" And strans <> "NA" Then
            Dim strhead As String = "<tr>" & vbCrLf &
                                "<td><textarea rows=""5"" cols=""40"" style=""background-color:lightgray;overflow:auto;;font-size:18px;font-family:Microsoft Sans Serif, sans-serif"">" & strqus & "</textarea></td><td><textarea rows=""5"" cols=""40"" style=""background-color:lightgray;overflow:auto;font-size:18px;font-family:Microsoft Sans Serif, sans-serif"">" & strans & "</textarea></td>" & vbCrLf &
                                "</tr>" & vbCrLf &
                                "<tr><td><br/></td></tr>" & vbCrLf &
                                "<tr><td><br/></td></tr>"
            objwriter.WriteLine(strhead)
        End If
    End Sub
    ''' <summary>
    ''' 'q' collects Question values and 'a' collects Answer values, for rows with the given QId in
    ''' row order. Nulls become 'NA', and the array ends in an empty slot.
    ''' </summary>
    Private Function functoret_dargdropquscnt(ByVal strstat As String, ByVal intqid As Integer, ByVal dt2ans As DataTable) As String()
        Dim intperqid As Integer
        Dim strtmpperans As String = ""
        Dim strtmpres(0) As String
        For Each drow As DataRow In dt2ans.Rows
            intperqid = IIf(IsDBNull(drow("QId")), "0", drow("QId"))
            If intqid = intperqid Then

                If strstat = "q" Then
                    strtmpperans = IIf(IsDBNull(drow("Question")), "NA", drow("Question"))
                ElseIf strstat = "a" Then
                    strtmpperans = IIf(IsDBNull(drow("Answer")), "NA", drow("Answer"))
                End If

                strtmpres(UBound(strtmpres)) = strtmpperans
                ReDim Preserve strtmpres(UBound(strtmpres) + 1)
            End If
        Next
        Return strtmpres
    End Function
    ''' <summary>
    ''' Writes six Question/Answer pairs from each row of dtques. The QId argument does not filter
    ''' the rows, so every row of the downloaded Question.xml table is written.
    ''' </summary>
    Private Sub procto_add_subtest_dt2questohtmlfile(ByVal inttmpqid As Integer)
        Dim strq1, strq2, strq3, strq4, strq5, strq6 As String
        Dim stra1, stra2, stra3, stra4, stra5, stra6 As String
        For Each drow As DataRow In dtques.Rows
            strq1 = drow("Question1")
            stra1 = drow("Answer1")
            proctoadd_qusansto_htmlfile(strq1, stra1)
            strq2 = drow("Question2")
            stra2 = drow("Answer2")
            proctoadd_qusansto_htmlfile(strq2, stra2)
            strq3 = drow("Question3")
            stra3 = drow("Answer3")
            proctoadd_qusansto_htmlfile(strq3, stra3)
            strq4 = drow("Question4")
            stra4 = drow("Answer4")
            proctoadd_qusansto_htmlfile(strq4, stra4)
            strq5 = drow("Question5")
            stra5 = drow("Answer5")
            proctoadd_qusansto_htmlfile(strq5, stra5)
            strq6 = drow("Question6")
            stra6 = drow("Answer6")
            proctoadd_qusansto_htmlfile(strq6, stra6)

        Next

    End Sub
End Class

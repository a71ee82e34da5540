' Validates a candidate sheet loaded into a DataTable, and handles the author form's buttons and
' menus that lead to other forms. Most handlers run in the same order: return early while
' gblnpreview is True, let check_author_multipleadmin decide whether to open frmadminemailids with
' an action key, and otherwise call fetch_adminid_forauthor and procto_extractadmin_details before
' any server check. That order matters because the checks and the HTTP posts read the shared
' globals gstradminid, gstrcandid and gstrmode. Two routines post form data to
' AuthorCreatedbNotes.php: op 1 chooses which content form to open, and op 6 reports whether notes
' exist. Export paths set gblnpreview to True after opening their form, which blocks every handler
' that checks it, while most navigation paths dispose this form instead.
Imports System.IO
Imports System.Net
Imports System.Text

Partial Public Class frmauthoraddeditques
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a report with one line per failed check, or an empty string when every row passes.
    ''' It takes two passes. The first pass fills strcanduseridarr1 and strcandemailidarr1 with
    ''' every non-blank UserId and EmailId. The second pass validates each row, so check_useridsame
    ''' and check_emailidsame run only after both arrays hold the values of the whole sheet. No
    ''' check stops the loop, so every error in the sheet is reported at once.
    ''' </summary>
    Private Function validateData_csvfile(ByVal dtsheetone As DataTable) As String
        Dim strcandname, strgrpname, sernum, strcanduserid, strcandemailid, strcandpwd, strcandprofilepic As String
        Dim strreport, strheader As String
        Dim valgrp, validatemsg As String
        Dim srow As DataRow

        strreport = ""
        ' Resets both class-level arrays to a single empty slot. The fill loop writes into the
        ' slot at UBound and then grows the array by one, so the last slot is always empty. For
        ' example, UserIds "a" and "b" give ("a", "b", Nothing) with UBound 2.
        ReDim strcandemailidarr1(0)
        ReDim strcanduseridarr1(0)


        ' Must run before the blank-row filter and any srow.Item("...") lookup below, because
        ' both throw for a column the table doesn't have.
        If validatecolumninfo(dtsheetone) = False Then
            strreport = "Unable to import , invalid excel file format or sheet Is empty,please check" & System.Environment.NewLine
            Return strreport & System.Environment.NewLine
        End If

        ' Drops rows whose Name, GroupName, EmailId and Password are all blank, so trailing empty
        ' spreadsheet lines are not reported as errors. If the sheet held only such rows, the
        ' count check below returns "No Data Found."
        proctodelete_blankrowsfromdatatable(dtsheetone)

        If dtsheetone.Rows.Count = 0 Then
            strreport = "No Data Found."
            Return strreport & System.Environment.NewLine
        End If

        For Each srow In dtsheetone.Rows
            ' IIf returns Object here: "" for a DBNull cell and the cell value otherwise, which is
            ' then converted to String.
            strcanduserid = IIf(IsDBNull(srow.Item("UserId")), "", srow.Item("UserId"))
            If strcanduserid <> "" Then
                strcanduseridarr1(UBound(strcanduseridarr1, 1)) = strcanduserid
                ReDim Preserve strcanduseridarr1(UBound(strcanduseridarr1, 1) + 1)
            End If
            strcandemailid = IIf(IsDBNull(srow.Item("EmailId")), "", srow.Item("EmailId"))
            If strcandemailid <> "" Then
                strcandemailidarr1(UBound(strcandemailidarr1, 1)) = strcandemailid
                ReDim Preserve strcandemailidarr1(UBound(strcandemailidarr1, 1) + 1)
            End If
        Next

        ' Each failing check appends a line of the form "Srl No.: <Slno> <message>", so a row with
        ' three problems adds three lines.
        For Each srow In dtsheetone.Rows
            sernum = IIf(IsDBNull(srow.Item("Slno")), "", srow.Item("Slno"))
            strcandname = IIf(IsDBNull(srow.Item("Name")), "", srow.Item("Name"))

            strgrpname = IIf(IsDBNull(srow.Item("GroupName")), "", srow.Item("GroupName"))
            strcandemailid = IIf(IsDBNull(srow.Item("EmailId")), "", srow.Item("EmailId"))

            strheader = IIf(IsDBNull(srow.Item("SectionName")), "", srow.Item("SectionName"))
            ' valgrp reads the same GroupName cell as strgrpname, so that one value is checked
            ' under the "class" kind and again under the "subsec" kind. SectionName, held in
            ' strheader, is the only value checked as "section".
            valgrp = IIf(IsDBNull(srow.Item("GroupName")), "", srow.Item("GroupName"))

            ' A blank Slno is reported here and is also passed to validate_slno on the next check.
            If sernum = "" Then
                strreport = strreport & "Srl No.: " & sernum & " " + "Slno cannot be blank" & System.Environment.NewLine
            End If

            If validate_slno(sernum) = False Then
                strreport = strreport & "Srl No.: " & sernum & " " + "Invalid Slno, only numeric" & System.Environment.NewLine
            End If

            validatemsg = validate_candidatename(strcandname)
            If validatemsg <> "" Then
                strreport = strreport & "Srl No.: " & sernum & " " & validatemsg & System.Environment.NewLine
            End If


            validatemsg = validate_groupname(strgrpname, "class")
            If validatemsg <> "" Then
                strreport = strreport & "Srl No.: " & sernum & " " & validatemsg & System.Environment.NewLine
            End If

            validatemsg = validate_groupname(strheader, "section")
            If validatemsg <> "" Then
                strreport = strreport & "Srl No.: " & sernum & " " & validatemsg & System.Environment.NewLine
            End If

            validatemsg = validate_groupname(valgrp, "subsec")
            If validatemsg <> "" Then
                strreport = strreport & "Srl No.: " & sernum & " " & validatemsg & System.Environment.NewLine
            End If

            ' UserId is optional: its format and duplicate checks run only when the cell is
            ' non-blank. EmailId and Password, by contrast, are validated on every row, even when
            ' blank.
            strcanduserid = IIf(IsDBNull(srow.Item("UserId")), "", srow.Item("UserId"))

            If strcanduserid <> "" Then

                validatemsg = validate_userid(strcanduserid)
                If validatemsg <> "" Then
                    strreport = strreport & "Srl No.: " & sernum & " " & validatemsg & System.Environment.NewLine
                End If
                ' The duplicate messages leave out the row's Slno, unlike the other report lines.
                If check_useridsame(strcanduserid) Then
                    strreport = strreport & "Srl No.: Two user ids cannot be same please check" & System.Environment.NewLine
                End If

            End If


            validatemsg = validate_emailid(strcandemailid)
            If validatemsg <> "" Then
                strreport = strreport & "Srl No.: " & sernum & " " & validatemsg & System.Environment.NewLine
            End If

            If check_emailidsame(strcandemailid) Then
                strreport = strreport & "Srl No.: Two email-ids cannot be same please check" & System.Environment.NewLine
            End If

            strcandpwd = IIf(IsDBNull(srow.Item("Password")), "", srow.Item("Password"))
            validatemsg = validate_password(strcandpwd)
            If validatemsg <> "" Then
                strreport = strreport & "Srl No.: " & sernum & " " & validatemsg & System.Environment.NewLine
            End If

            ' ProfilePic is optional. When it is given, it must name a file that already exists in
            ' the import_candidates folder under Modcon.App_path().
            strcandprofilepic = IIf(IsDBNull(srow.Item("ProfilePic")), "", srow.Item("ProfilePic"))

            If strcandprofilepic <> "" Then

                If File.Exists(Modcon.App_path() & "\import_candidates\" & strcandprofilepic) = False Then
                    strreport = strreport & "Srl No.: " & sernum & " " & "Profile pic file doesn't exist " & System.Environment.NewLine
                End If

            End If
        Next

        ' The trailing newline is added only to a non-empty report, so a sheet that passes every
        ' check still returns an empty string.
        If strreport <> "" Then
            strreport = strreport & System.Environment.NewLine
        End If

        Return strreport

    End Function

    ''' <summary>
    ''' Edits the caller's table in place. The Select filter uses isnull(col,'') so that DBNull and
    ''' empty text both count as blank. Only Name, GroupName, EmailId and Password are tested, so a
    ''' row that holds only an Slno or a UserId is also removed. Select returns a separate array,
    ''' which lets rows be removed from the table while that array is iterated. AcceptChanges then
    ''' commits the removals.
    ''' </summary>
    Private Sub proctodelete_blankrowsfromdatatable(ByVal dtques As DataTable)

        Dim srow As DataRow
        Dim mseldatarow As DataRow()

        mseldatarow = dtques.Select("isnull(Name,'')='' and isnull(GroupName,'')='' and isnull(EmailId,'')='' and isnull(Password,'')=''")

        For Each srow In mseldatarow
            dtques.Rows.Remove(srow)
        Next

        dtques.AcceptChanges()


    End Sub

    ''' <summary>
    ''' Does nothing while gblnpreview is True. Otherwise check_addnotestableexists asks the server
    ''' which content form to open.
    ''' </summary>
    Private Sub butaddnotes_Click(sender As System.Object, e As System.EventArgs) Handles butaddnotes.Click
        If gblnpreview = False Then
            check_addnotestableexists()
        End If
    End Sub

    ''' <summary>
    ''' With several admins, frmadminemailids receives the key "exportnotes" to carry the export on.
    ''' With one admin, the admin is resolved first, and the notes form opens only when
    ''' fetch_subjectdetails returns True.
    ''' </summary>
    Private Sub butexportcontent_Click(sender As System.Object, e As System.EventArgs) Handles butexportcontent.Click
        If gblnpreview = False Then
            Me.Cursor = Cursors.WaitCursor
            If check_author_multipleadmin() Then
                gblnpreview = True
                Dim objfrm As New frmadminemailids("exportnotes")
                objfrm.Show()
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                Dim strcurradminid As String
                Me.Cursor = Cursors.WaitCursor
                strcurradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(strcurradminid)

                ' When the device is offline or the request throws, fetch_subjectdetails shows its
                ' own message and returns Nothing, so the export stops here without this message.
                Dim objsubjects As Object = fetch_subjectdetails()
                If objsubjects Is Nothing Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' By this point Nothing has been handled above, so objsubjects holds a Boolean and
                ' the late-bound comparison with False is well defined.
                If objsubjects = False Then
                    MsgBox("No notes associated with this account", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Export content")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Me.Cursor = Cursors.WaitCursor
                gblnpreview = True
                Dim objfrm As New frmexportnotes

                objfrm.Show()
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeats butexportcontent step for step; only the message box title differs, so a change to
    ''' one handler should be made to both.
    ''' </summary>
    Private Sub mnuexportcontent_Click(sender As Object, e As EventArgs) Handles mnuexportcontent.Click
        If gblnpreview = False Then
            Me.Cursor = Cursors.WaitCursor
            If check_author_multipleadmin() Then
                gblnpreview = True
                Dim objfrm As New frmadminemailids("exportnotes")
                objfrm.Show()
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                Dim strcurradminid As String
                Me.Cursor = Cursors.WaitCursor
                strcurradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(strcurradminid)
                Dim objsubjects As Object = fetch_subjectdetails()
                If objsubjects Is Nothing Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                If objsubjects = False Then
                    MsgBox("No notes associated with this account", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "export content")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Me.Cursor = Cursors.WaitCursor
                gblnpreview = True
                Dim objfrm As New frmexportnotes

                objfrm.Show()
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Posts op=1 with the admin id, author id and mode. A reply of "0" opens frmcreatenotescontent
    ''' and "1" opens frmaddlessons, and either one disposes this form. Any other reply opens
    ''' nothing and leaves this form as it is. Network errors are shown as a message box with the
    ''' exception text.
    ''' </summary>
    Private Sub check_addnotestableexists()
        Dim currentadminid As String
        currentadminid = fetch_adminid_forauthor()
        procto_extractadmin_details(currentadminid)
        Dim op As String = "1"
        Dim bsturl As String
        Dim httpreq As System.Net.HttpWebRequest
        Dim httpresp As System.Net.HttpWebResponse
        Dim httpurl As System.Uri
        Dim postData As String
        Dim ms As System.IO.Stream = Nothing
        Dim byteData() As Byte
        Dim reader As StreamReader
        Dim lstr, strmode As String

        strmode = gstrmode

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ' SystemDefault lets the operating system choose the TLS version for the request.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                bsturl = gserverurl & "/AuthorCreatedbNotes.php"
                httpurl = New System.Uri(bsturl)
                httpreq = CType(System.Net.HttpWebRequest.Create(httpurl), System.Net.HttpWebRequest)

                postData = ""

                ' The body begins with "&" and carries op, adminid from gstradminid, authorid from
                ' gstrcandid and as from gstrmode. The last three are set by
                ' procto_extractadmin_details above.
                postData = "&op=" + op + "&adminid=" + gstradminid + "&authorid=" + gstrcandid + "&as=" + strmode
                byteData = UTF8Encoding.UTF8.GetBytes(postData)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"

                ' The request body has to be written and its stream closed before GetResponse
                ' sends the request.
                ms = httpreq.GetRequestStream()
                ms.Write(byteData, 0, byteData.Length)
                ms.Close()
                Dim objfrmaddlessons As frmaddlessons
                httpresp = httpreq.GetResponse()
                ms = httpresp.GetResponseStream()
                reader = New StreamReader(ms)
                lstr = reader.ReadToEnd()

                If lstr = "0" Then
                    Dim objfrm As New frmcreatenotescontent
                    objfrm.Show()
                    ' The streams opened above are still closed after this Dispose, because they
                    ' are local variables and not part of the form.
                    Me.Dispose()
                ElseIf lstr = "1" Then
                    objfrmaddlessons = New frmaddlessons
                    objfrmaddlessons.Show()
                    Me.Dispose()
                Else

                End If

                reader.Close()
                ms.Close()
                httpresp.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object. The result is True for any reply other
    ''' than "0", and False for "0". It is Nothing when offline or when an exception occurs, and a
    ''' message is shown in both cases.
    ''' </summary>
    Private Function fetch_subjectdetails()
        Dim currentadminid As String
        currentadminid = fetch_adminid_forauthor()
        procto_extractadmin_details(currentadminid)
        ' Uses op 6 with Type "L1" on the same endpoint that check_addnotestableexists calls with
        ' op 1.
        Dim op As String = "6"
        Dim bsturl As String
        Dim httpreq As System.Net.HttpWebRequest
        Dim httpresp As System.Net.HttpWebResponse
        Dim httpurl As System.Uri
        Dim postData As String
        Dim ms As System.IO.Stream = Nothing
        Dim byteData() As Byte
        Dim reader As StreamReader
        Dim lstr, strmode As String
        Dim strType As String = "L1"

        strmode = gstrmode

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                bsturl = gserverurl & "/AuthorCreatedbNotes.php"
                httpurl = New System.Uri(bsturl)
                httpreq = CType(System.Net.HttpWebRequest.Create(httpurl), System.Net.HttpWebRequest)

                postData = ""

                ' gstrmode decides which id is sent as adminid: mode "1" sends gstrcandid and mode
                ' "2" sends gstradminid. For any other mode the body stays empty.
                If gstrmode = "1" Then
                    postData = "&op=" + op + "&adminid=" + gstrcandid + "&Type=" + strType
                ElseIf gstrmode = "2" Then
                    postData = "&op=" + op + "&adminid=" + gstradminid + "&Type=" + strType
                End If
                byteData = UTF8Encoding.UTF8.GetBytes(postData)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"

                ms = httpreq.GetRequestStream()
                ms.Write(byteData, 0, byteData.Length)
                ms.Close()

                httpresp = httpreq.GetResponse()
                ms = httpresp.GetResponseStream()
                reader = New StreamReader(ms)
                lstr = reader.ReadToEnd()

                ' Only a reply that is exactly "0" gives False. An empty reply, or "0" followed by
                ' a newline, gives True.
                If lstr = "0" Then
                    fetch_subjectdetails = False
                Else
                    fetch_subjectdetails = True
                End If

                reader.Close()
                ms.Close()
                httpresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    Private Sub mnucreatecontent_Click(sender As Object, e As EventArgs) Handles mnucreatecontent.Click
        If gblnpreview = False Then
            check_addnotestableexists()
        End If
    End Sub

    ''' <summary>
    ''' Hides the progress bar until a backup or restore shows it, loads the banner, renders
    ''' TextBox1 into the browser pane and shows the server's domain name.
    ''' </summary>
    Private Sub frmauthoraddeditques_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Visible = False
        procto_addlogo()
        procto_display_decription()
        Dim strdomainname As String
        strdomainname = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomainname
    End Sub

    ''' <summary>
    ''' Puts TextBox1.Text in place of the &lt;expln&gt;&lt;/expln&gt; marker in a minimal HTML
    ''' page. The page is written to testexpln.html in the application folder only when that file
    ''' already exists; this routine never creates it. StreamWriter with a path replaces the file's
    ''' earlier content.
    ''' </summary>
    Private Sub procto_display_decription()

        Dim imageln, strxpln As String
        Dim str As String = ""
        Dim FILE_NAME As String

        imageln = "<html>" & vbCrLf & _
             "<body> <expln></expln> </body>" & vbCrLf & _
             "</html>"

        strxpln = TextBox1.Text

        str = imageln.Replace("<expln></expln>", strxpln)

        FILE_NAME = My.Application.Info.DirectoryPath & "\testexpln.html"

        If System.IO.File.Exists(FILE_NAME) = True Then
            Dim objWriter As New System.IO.StreamWriter(FILE_NAME)
            objWriter.Write(str)
            objWriter.Close()
        End If

        WebBrowser1.Refresh()

        WebBrowser1.Navigate(My.Application.Info.DirectoryPath & "\testexpln.html")

    End Sub

    ''' <summary>
    ''' Follows the same path as the content export, but the gate is checkfor_exams. Several admins
    ''' lead to frmadminemailids with "exportpdf", and one admin leads to frmselecttopic.
    ''' </summary>
    Private Sub butexportpdf_Click(sender As Object, e As EventArgs) Handles butexportpdf.Click
        If gblnpreview = False Then
            Me.Cursor = Cursors.WaitCursor
            If check_author_multipleadmin() Then
                gblnpreview = True
                Dim objfrm As New frmadminemailids("exportpdf")
                objfrm.Show()
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                Dim strcurradminid As String
                Me.Cursor = Cursors.WaitCursor
                strcurradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(strcurradminid)

                If checkfor_exams() = False Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Export pdf")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Me.Cursor = Cursors.WaitCursor
                gblnpreview = True
                Dim objfrm As New frmselecttopic

                objfrm.Show()
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same gate as the PDF export. Several admins lead to frmadminemailids with "exportfile", and
    ''' one admin leads to frmexportfiles.
    ''' </summary>
    Private Sub mnuexprtexam_Click(sender As Object, e As EventArgs) Handles mnuexprtexam.Click
        If gblnpreview = False Then
            Me.Cursor = Cursors.WaitCursor
            If check_author_multipleadmin() Then
                gblnpreview = True
                Dim objfrm As New frmadminemailids("exportfile")
                objfrm.Show()
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                Dim strcurradminid As String
                Me.Cursor = Cursors.WaitCursor
                strcurradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(strcurradminid)

                If checkfor_exams() = False Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "export exam")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Me.Cursor = Cursors.WaitCursor
                gblnpreview = True
                Dim objfrm As New frmexportfiles
                objfrm.Show()
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike most handlers, this one does not check gblnpreview. The bar starts at progcnt = 20
    ''' before the exam check, and it is hidden again if no exams are found.
    ''' </summary>
    Private Sub mnubackup_Click(sender As Object, e As EventArgs) Handles mnubackup.Click


        Me.Cursor = Cursors.WaitCursor

        progcnt = 20
        ProgressBar1.Visible = True
        ProgressBar1.Value = progcnt

        procto_extractadmin_details(fetch_adminid_forauthor())
        If checkfor_exams() = False Then
            MsgBox("Unable to take backup , No exams associated with this account", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "backup data")
            ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Me.Cursor = Cursors.Default
        proctobackup_server_data()
    End Sub

    ''' <summary>
    ''' A new clsrestrorebackup is created on each click. An empty path from functoretbackupfilepath
    ''' is reported as a cancel or missing file. A non-empty strmsg from proctorestore_examdata is
    ''' shown as it is. An empty strmsg counts as success only when the restore object's gblnrestore
    ''' is True; otherwise the backup is reported as empty.
    ''' </summary>
    Private Sub mnurestore_Click(sender As Object, e As EventArgs) Handles mnurestore.Click
        Dim struploadfilepath As String
        Dim strmsg As String

        objclsrestore = New clsrestrorebackup

        struploadfilepath = functoretbackupfilepath()

        Me.Cursor = Cursors.WaitCursor
        If struploadfilepath <> "" Then
            Me.Cursor = Cursors.Default
            ProgressBar1.Visible = True
            strmsg = objclsrestore.proctorestore_examdata(struploadfilepath)
        Else
            MsgBox("Operation cancelled or backup file doesn't exist", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "backup data")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If strmsg <> "" Then
            MsgBox(strmsg)
        Else
            If objclsrestore.gblnrestore Then
                ProgressBar1.Maximum = 100
                ProgressBar1.Value = 100

                MsgBox("Restored successfuly")
                ProgressBar1.Visible = False
            Else
                MsgBox("Unable to restore,Backup file is empty,please check", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "restore backup")
                ProgressBar1.Visible = False
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The admin is resolved and checkfor_PPEexam runs before the gblnpreview test, so the server
    ''' is queried even when preview then blocks the handler. The admin is resolved a second time
    ''' before frmppecorrection opens and this form is disposed.
    ''' </summary>
    Private Sub butcorrectPPEExam_Click(sender As Object, e As EventArgs) Handles butcorrectPPEExam.Click
        Dim bvalidexam As Boolean
        procto_extractadmin_details(fetch_adminid_forauthor())
        bvalidexam = checkfor_PPEexam()
        If gblnpreview = False Then
            If bvalidexam = False Then
                MsgBox("No Paper Pen exam associated with this account", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Correct PPE exam paper")
                Exit Sub
            End If
            Dim strcurradminid As String
            strcurradminid = fetch_adminid_forauthor()
            procto_extractadmin_details(strcurradminid)
            Dim objfrm As New frmppecorrection

            objfrm.Show()
            Me.Dispose(False)
        End If
    End Sub

    ''' <summary>
    ''' custombanner.png takes priority and is stretched to fit the box; otherwise banner.png is
    ''' shown at its own size. The existence check builds the path with "\" and FromFile with "/",
    ''' and Windows accepts both separators.
    ''' </summary>
    Private Sub procto_addlogo()
        If File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") = True Then
            PictureBox1.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/custombanner.png")
            PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Else
            PictureBox1.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/banner.png")
            PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        End If
    End Sub

    ''' <summary>
    ''' Several admins lead to frmadminemailids with "secadd", and this form is disposed. One admin
    ''' needs both an exam and at least one class, tested by check_group_exists, before
    ''' frmaddsection opens in "cr" mode.
    ''' </summary>
    Private Sub butaddsection_Click(sender As Object, e As EventArgs) Handles butaddsection.Click
        Dim strcurradminid As String

        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objfrm As New frmadminemailids("secadd")
                objfrm.Show()
                Me.Dispose(False)
            Else
                strcurradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(strcurradminid)
                If checkfor_exams() = False Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "exam not found")
                    Exit Sub
                End If
                If check_group_exists() = True Then
                    Dim objfrm As New frmaddsection("cr", "cr")

                    objfrm.Show()
                    Me.Dispose(False)
                Else
                    MsgBox("Please add atleast one class before adding the section", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Add class")
                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Unlike adding a section, editing skips the exam check and needs only check_group_exists to
    ''' return True.
    ''' </summary>
    Private Sub buteditsec_Click(sender As Object, e As EventArgs) Handles buteditsec.Click
        Dim strcurradminid As String

        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objfrm As New frmadminemailids("secedit")
                objfrm.Show()
                Me.Dispose(False)
            Else
                strcurradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(strcurradminid)

                If check_group_exists() = True Then
                    Dim objfrm As New frmeditdeletesections
                    objfrm.Show()
                    Me.Dispose(False)
                Else
                    MsgBox("No sections for editing", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Edit section info")
                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Same gates as adding a section: an exam must exist and check_group_exists must return True.
    ''' The key "subgrpadd" is used for several admins, and frmaddsubgroup opens in "cr" mode for
    ''' one admin.
    ''' </summary>
    Private Sub butaddsubgroup_Click(sender As Object, e As EventArgs) Handles butaddsubgroup.Click
        Dim strcurradminid As String
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objfrm As New frmadminemailids("subgrpadd")
                objfrm.Show()
                Me.Dispose(False)
            Else
                strcurradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(strcurradminid)
                If checkfor_exams() = False Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "exam not found")
                    Exit Sub
                End If

                If check_group_exists() = True Then
                    Dim objfrm As New frmaddsubgroup("cr", "cr")

                    objfrm.Show()
                    Me.Dispose(False)
                Else
                    MsgBox("Please add atleast one class and section before adding the group", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Add group")
                End If
            End If
        Else

        End If
    End Sub


    ''' <summary>
    ''' Like editing a section, this skips the exam check; several admins use the key "subgrpedit".
    ''' </summary>
    Private Sub buteditsubgroup_Click(sender As Object, e As EventArgs) Handles buteditsubgroup.Click
        Dim strcurradminid As String
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objfrm As New frmadminemailids("subgrpedit")
                objfrm.Show()
                Me.Dispose(False)
            Else
                strcurradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(strcurradminid)

                If check_group_exists() = True Then
                    Dim objfrm As New frmeditdeletesubgroup
                    objfrm.Show()
                    Me.Dispose(False)
                Else
                    MsgBox("No groups for editing", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Edit group info")

                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Does not check gblnpreview, and it gates on checkfor_onlineexam rather than checkfor_exams.
    ''' The Sleep blocks the UI thread for one second between showing frmcreatesubtest and disposing
    ''' this form.
    ''' </summary>
    Private Sub mnucreatetestmod_Click(sender As Object, e As EventArgs) Handles mnucreatetestmod.Click
        Dim bvalidexam As Boolean
        Dim strcurradminid As String

        procto_extractadmin_details(fetch_adminid_forauthor())
        bvalidexam = checkfor_onlineexam()
        If bvalidexam = False Then
            MsgBox("No exams associated with this account", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "exam not found")
            Exit Sub
        End If

        strcurradminid = fetch_adminid_forauthor()
        procto_extractadmin_details(strcurradminid)

        Dim objfrm As New frmcreatesubtest("cr", "cr")
        objfrm.Show()
        Threading.Thread.Sleep(1000)
        Me.Dispose(False)
    End Sub

    ''' <summary>
    ''' checkfor_onlineexam runs before the gblnpreview test, so the server is queried even while
    ''' preview blocks the handler.
    ''' </summary>
    Private Sub mnuedittestmod_Click(sender As Object, e As EventArgs) Handles mnuedittestmod.Click
        Dim bvalidexam As Boolean
        Dim strcurradminid As String
        procto_extractadmin_details(fetch_adminid_forauthor())
        bvalidexam = checkfor_onlineexam()
        If gblnpreview = False Then
            If bvalidexam = False Then
                MsgBox("No Exams associated with this account", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "exam not found")
                Exit Sub
            End If
            strcurradminid = fetch_adminid_forauthor()
            procto_extractadmin_details(strcurradminid)
            Dim objfrm As New frmeditdeletesubtest

            objfrm.Show()
            Me.Dispose(False)
        Else

        End If
    End Sub

    ''' <summary>
    ''' Repeats butaddsection step for step, including the "secadd" key and both gates, so a change
    ''' to either handler should be made to both.
    ''' </summary>
    Private Sub mnuaddsec_Click(sender As Object, e As EventArgs) Handles mnuaddsec.Click
        Dim currentadminid As String
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objfrm As New frmadminemailids("secadd")
                objfrm.Show()
                Me.Dispose(False)
            Else
                currentadminid = fetch_adminid_forauthor()
                procto_extractadmin_details(currentadminid)
                If checkfor_exams() = False Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "exam not found")
                    Exit Sub
                End If
                If check_group_exists() = True Then
                    Dim objfrm As New frmaddsection("cr", "cr")

                    objfrm.Show()
                    Me.Dispose(False)
                Else
                    MsgBox("Please add atleast one class before adding the section", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Add class")
                End If
            End If
        Else

        End If
    End Sub


End Class

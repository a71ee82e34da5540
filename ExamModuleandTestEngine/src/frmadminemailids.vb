' Lets the user pick an admin account from a server-supplied list and then starts the operation
' named by the constructor argument. Loading fills the combo box with the '#'-separated list of
' admin email-ids fetched for gstremailid. On OK, the chosen id is resolved through
' modexportexam.fetch_adminid, and gstradminid and gstradminname are set from the result. Those
' globals are then posted to the server in exam, group and candidate checks, which decide whether
' the next form opens or a message is shown. Every branch that opens a follow-up form disposes
' this one, and the FormClosing handler decides what opens when the form is closed instead.
Imports System.IO
Imports System.Net
Imports System.Windows.Forms

Public Class frmadminemailids
    ''' <summary>
    ''' Operation key, fixed by the constructor, that butok_Click dispatches on and that FormClosing
    ''' tests. Known keys are candadd, candedit, grpedit, secedit, secadd, subgrpadd, subgrpedit,
    ''' grpadd, grplink, addeditques, exportfile, exportpdf, exportnotes and candlog.
    ''' </summary>
    Dim strtmptext As String = ""
    Sub New(ByVal strtmptext1 As String)

        ' This call is required by the designer.
        InitializeComponent()
        strtmptext = strtmptext1
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Every operation branch re-reads cboadminid.Text itself, so this handler only guards that a
    ''' selection exists and then routes by strtmptext.
    ''' </summary>
    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Dim ndx As Integer = cboadminid.SelectedIndex
        ' SelectedIndex is -1 when no list item is chosen. Typing is blocked in the combo box, so
        ' a non-negative index means the text is one of the fetched ids.
        If ndx = -1 Then
            MsgBox("Please select the admin email-id from the drop down", MsgBoxStyle.Information, "admin email-id")
            Exit Sub
        End If
        ' A key that matches none of these branches does nothing, and the form stays open.
        If strtmptext = "candadd" Then
            proctocall_candaddoperation()
        ElseIf strtmptext = "candedit" Then
            proctocall_candeditoperation()
        ElseIf strtmptext = "grpedit" Then
            proctocall_groupeditoperation()
        ElseIf strtmptext = "secedit" Then
            proctocall_sectioneditoperation()
        ElseIf strtmptext = "secadd" Then
            proctocall_sectionaddoperation()
        ElseIf strtmptext = "subgrpadd" Then
            proctocall_subgroupaddoperation()
        ElseIf strtmptext = "subgrpedit" Then
            proctocall_subgroupeditoperation()
        ElseIf strtmptext = "grpadd" Then
            proctocall_groupaddoperation()
        ElseIf strtmptext = "grplink" Then
            proctocall_examgrouplinkoperation()
        ElseIf strtmptext = "addeditques" Then
            proctocall_editexamoperation()
        ElseIf strtmptext = "exportfile" Then
            proctocall_exportfilesoperation()
        ElseIf strtmptext = "exportpdf" Then
            proctocall_exportpdfoperation()
        ElseIf strtmptext = "exportnotes" Then
            proctocall_exportnotesoperation()
        ElseIf strtmptext = "candlog" Then
            proctocall_candidatelogfile()
        End If
    End Sub
    ''' <summary>
    ''' The exam check must follow procto_extractadmin_details, because checkfor_exams posts
    ''' gstradminid. With no exams, gblnpreview is cleared and the form is disposed rather than
    ''' closed.
    ''' </summary>
    Private Sub proctocall_exportfilesoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        Dim blnexistsexam As Boolean = checkfor_exams()
        If blnexistsexam = False Then
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "admin email-id")
            gblnpreview = False
            Me.Dispose()
            Exit Sub
        End If
        Dim objfrmexportexam As frmexportfiles
        objfrmexportexam = New frmexportfiles
        objfrmexportexam.Show()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Same admin resolution and exam guard as the export-files path, but this one opens
    ''' frmselecttopic.
    ''' </summary>
    Private Sub proctocall_exportpdfoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        Dim blnexistsexam As Boolean = checkfor_exams()
        If blnexistsexam = False Then
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "admin email-id")
            gblnpreview = False
            Me.Dispose()
            Exit Sub
        End If
        ' The wait cursor covers only the construction and Show of the next form, and it is reset
        ' before this form is disposed.
        Me.Cursor = Cursors.WaitCursor
        Dim objfrmshowpgnos As frmselecttopic
        objfrmshowpgnos = New frmselecttopic
        objfrmshowpgnos.Show()
        Me.Cursor = Cursors.Default
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Unlike the exam-based paths, this one depends on fetch_subjectdetails, which resolves the
    ''' admin details a second time before querying notes.
    ''' </summary>
    Private Sub proctocall_exportnotesoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        ' fetch_subjectdetails returns Object with three outcomes. Nothing means no network or an
        ' error, False means the server sent "0", and True means any other reply.
        Dim objsubject As Object
        objsubject = fetch_subjectdetails()
        ' On Nothing or False the form is not disposed, so the user can pick another account and
        ' press OK again.
        If objsubject Is Nothing Then
            gblnpreview = False
        ElseIf objsubject = False Then
            MsgBox("No notes associated with this account", MsgBoxStyle.Information, "admin email-id")
            gblnpreview = False
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.WaitCursor
            Dim objfrmshowpgnos As frmexportnotes
            objfrmshowpgnos = New frmexportnotes
            objfrmshowpgnos.Show()
            Me.Cursor = Cursors.Default
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Opens the candidate log viewer after resolving the admin details, with no server check
    ''' first.
    ''' </summary>
    Private Sub proctocall_candidatelogfile()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        Dim objfrmviewlogfile As frmviewlogfile
        objfrmviewlogfile = New frmviewlogfile("candlog")
        objfrmviewlogfile.Show()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Requires at least one exam for the account before frmeditexam is opened.
    ''' </summary>
    Private Sub proctocall_editexamoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        Dim blnexistsexam As Boolean = checkfor_exams()
        If blnexistsexam = False Then
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "admin email-id")
            ' Close raises FormClosing with CloseReason.UserClosing. Because "addeditques" is not
            ' one of the excluded keys, that handler then opens frmauthoraddeditques.
            Me.Close()
        Else
            Dim objfrmeditexam As frmeditexam
            objfrmeditexam = New frmeditexam
            objfrmeditexam.Show()
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Splits the fetch_adminid reply on '#' and takes field 0 as the admin id and field 1 as the
    ''' admin name. For example, "17#Ravi" sets gstradminid to "17" and gstradminname to "Ravi".
    ''' </summary>
    Private Sub procto_extractadmin_details(ByVal stradmindetails As String)
        Dim strsplitadmindetails() As String
        strsplitadmindetails = Split(stradmindetails, "#")
        Dim intlen As Integer = UBound(strsplitadmindetails)
        ' UBound > 0 means at least two fields. A reply with no '#', including an empty string
        ' (Split returns one empty element), leaves both globals at whatever they held before.
        If intlen > 0 Then
            gstradminid = strsplitadmindetails(0)
            gstradminname = strsplitadmindetails(1)
        End If
    End Sub
    ''' <summary>
    ''' Exam-to-group linking needs three things in order: exams, then candidates, then groups. The
    ''' first missing one shows its own message, clears gblnpreview and disposes the form without
    ''' opening frmexamgrouplink.
    ''' </summary>
    Private Sub proctocall_examgrouplinkoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        Dim blnexistsexam As Boolean = checkfor_exams()
        ' check_candidate_exists is only called once exams are known to exist, and
        ' check_group_exists only once candidates are.
        If blnexistsexam = True Then
            Dim blncandimpotexistsexam As Boolean = check_candidate_exists()
            If blncandimpotexistsexam = True Then
                Dim blnexists As Boolean = check_group_exists()
                If blnexists = True Then
                    Dim objfrmexmgrouplink As frmexamgrouplink
                    objfrmexmgrouplink = New frmexamgrouplink
                    objfrmexmgrouplink.Show()
                    ' Dispose() passes disposing True to the override, so
                    ' components.Dispose() also runs.
                    Me.Dispose()
                Else
                    MsgBox("No groups found", MsgBoxStyle.Information, "admin email-id")
                    gblnpreview = False
                    Me.Dispose()
                    Exit Sub
                End If
            Else
                MsgBox("No Candidates for assigning exam", MsgBoxStyle.Information, "admin email-id")
                gblnpreview = False
                Me.Dispose()
                Exit Sub
            End If
        Else
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "admin email-id")
            gblnpreview = False
            Me.Dispose()
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' With no exams the form is closed, so FormClosing brings back frmauthoraddeditques. Otherwise
    ''' frmgroupdetails opens.
    ''' </summary>
    Private Sub proctocall_groupaddoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        Dim blnexistsexam As Boolean = checkfor_exams()
        If blnexistsexam = False Then
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "admin email-id")
            Me.Close()
        Else
            Dim objfrmgrpdet As frmgroupdetails
            objfrmgrpdet = New frmgroupdetails("cr", "cr")
            objfrmgrpdet.Show()
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Only the group check guards this path. check_group_exists also returns True when there is no
    ''' network or an exception is swallowed, so the edit form opens in those cases too.
    ''' </summary>
    Private Sub proctocall_groupeditoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        Dim blnexists As Boolean = check_group_exists()
        If blnexists = True Then
            Dim objfrmeditdeletegrpdet As frmeditdeletegroupdetails
            objfrmeditdeletegrpdet = New frmeditdeletegroupdetails
            objfrmeditdeletegrpdet.Show()
            Me.Dispose()
        Else
            MsgBox("No groups for editing", MsgBoxStyle.Information, "admin email-id")
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Adding a section needs an exam and a class of the selected account.
    ''' </summary>
    Private Sub proctocall_sectionaddoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        ' ElseIf keeps the group request from being sent when the exam check already failed. The
        ' messages are checked in that order.
        If checkfor_exams() = False Then
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "admin email-id")
            Me.Close()
        ElseIf check_group_exists() = False Then
            MsgBox("Please add atleast one class before adding the section", MsgBoxStyle.Information, "admin email-id")
            Me.Close()
        Else
            Dim objfrmaddsec As frmaddsection
            objfrmaddsec = New frmaddsection("cr", "cr")
            objfrmaddsec.Show()
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Adding a group of a section needs an exam and a class of the selected account.
    ''' </summary>
    Private Sub proctocall_subgroupaddoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        ' Same two-step guard as adding a section, with a message that mentions both class and
        ' section.
        If checkfor_exams() = False Then
            MsgBox("No exams associated with this account", MsgBoxStyle.Information, "admin email-id")
            Me.Close()
        ElseIf check_group_exists() = False Then
            MsgBox("Please add atleast one class and section before adding the group", MsgBoxStyle.Information, "admin email-id")
            Me.Close()
        Else
            Dim objfrmaddsubgrp As frmaddsubgroup
            objfrmaddsubgrp = New frmaddsubgroup("cr", "cr")
            objfrmaddsubgrp.Show()
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Editing the groups of sections is offered only when the server reports classes.
    ''' </summary>
    Private Sub proctocall_subgroupeditoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        ' The gate is check_group_exists, whose reply "1" or "2" means False and anything else
        ' means True.
        If check_group_exists() = True Then
            Dim objfrmeditdeletesubgrp As frmeditdeletesubgroup
            objfrmeditdeletesubgrp = New frmeditdeletesubgroup
            objfrmeditdeletesubgrp.Show()
            Me.Dispose()
        Else
            MsgBox("No groups for editing", MsgBoxStyle.Information, "admin email-id")
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Editing sections, like groups, is offered only when the server reports groups.
    ''' </summary>
    Private Sub proctocall_sectioneditoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        ' The same group check decides whether section editing opens. A False result closes the
        ' form, which leads FormClosing to reopen frmauthoraddeditques.
        Dim blnexists As Boolean = check_group_exists()
        If blnexists = True Then
            Dim objfrmeditdeletesec As frmeditdeletesections
            objfrmeditdeletesec = New frmeditdeletesections
            objfrmeditdeletesec.Show()
            Me.Dispose()
        Else
            MsgBox("No sections for editing", MsgBoxStyle.Information, "admin email-id")
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Opens candidate editing only when check_candidate_exists returns True, which happens only
    ''' for the reply "2".
    ''' </summary>
    Private Sub proctocall_candeditoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        ' No network, an exception, or any reply other than "2" all give False here, so the "no
        ' candidate details" message is shown in each of those cases.
        Dim blnexists As Boolean = check_candidate_exists()
        If blnexists = True Then
            Dim objfrmeditdeletecanddet As frmeditdeletecandetails
            objfrmeditdeletecanddet = New frmeditdeletecandetails
            objfrmeditdeletecanddet.Show()
            Me.Dispose()
        Else
            MsgBox("There is no candidate details", MsgBoxStyle.Information, "admin email-id")
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Adding candidates is guarded by the group check rather than a candidate or exam check.
    ''' </summary>
    Private Sub proctocall_candaddoperation()
        Dim stradminids As String = ""
        stradminids = cboadminid.Text
        Dim stradmindetails As String = modexportexam.fetch_adminid(stradminids, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        Dim blnexists As Boolean = check_group_exists()
        If blnexists = True Then
            Dim objfrmcanddet As frmcandidatedetails
            objfrmcanddet = New frmcandidatedetails("cr", "cr")
            objfrmcanddet.Show()
            Me.Dispose()
        Else
            MsgBox("Please add atleast one group before adding the candidates", MsgBoxStyle.Information, "admin email-id")
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Both branches set Handled, so every key character, backspace (Chr(8)) included, is
    ''' swallowed. Together with the KeyDown handler, this limits the combo box to choosing from its
    ''' list.
    ''' </summary>
    Private Sub cboadminid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboadminid.KeyPress
        If e.KeyChar = Chr(08) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Me.Close calls from the operation paths and butcancel_Click arrive here as UserClosing, the
    ''' same as the window's close button.
    ''' </summary>
    Private Sub frmadminemailids_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' The keys grplink, exportfile and candlog only clear gblnpreview and dispose.
                ' Every other key, including an unknown one, opens frmauthoraddeditques before
                ' disposing.
                If strtmptext <> "grplink" And strtmptext <> "exportfile" And strtmptext <> "candlog" Then
                    Dim objfrmauthoraddquest As frmauthoraddeditques
                    objfrmauthoraddquest = New frmauthoraddeditques
                    objfrmauthoraddquest.Show()
                    Me.Dispose()
                Else
                    gblnpreview = False
                    Me.Dispose()
                End If
            ' Other close reasons, such as an application exit, fall through here with no extra
            ' action.
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' The list fetch runs before the label is set, so any network message box appears while the
    ''' form is still loading.
    ''' </summary>
    Private Sub frmadminemailids_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim stradminemailids As String = fetch_adminemailids()
        fill_adminids(stradminemailids)
        Dim strdomainname As String = modexportexam.functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " + strdomainname
    End Sub
    ''' <summary>
    ''' Adds the '#'-separated ids to the combo box.
    ''' </summary>
    Private Sub fill_adminids(ByVal stradminemailids As String)
        Dim i As Integer = 0
        ' fetch_adminemailids returns Nothing on failure, and in VB Nothing = "" is True for
        ' strings, so failures also stop here.
        If stradminemailids = "" Then
            Exit Sub
        End If
        Dim strsplitfile() As String
        strsplitfile = Split(stradminemailids, "#")
        Dim intlen As Integer = UBound(strsplitfile)
        ' With separators, only elements 0 to UBound-1 are added. "a@x#b@y#" splits into three
        ' elements, the last one empty, and adds two items. "a@x#b@y" adds only "a@x".
        If intlen > 0 Then
            For i = 0 To intlen - 1
                cboadminid.Items.Add(strsplitfile(i))
            Next
        ElseIf intlen = 0 Then
            cboadminid.Items.Add(strsplitfile(0))
        End If
    End Sub
    ''' <summary>
    ''' Posts op 6 with the author's email id to AuthorOperations.php and returns the raw reply
    ''' body. It returns Nothing after showing a message when the reply is "1", when no network is
    ''' available, or when any exception occurs.
    ''' </summary>
    Private Function fetch_adminemailids() As String
        Dim strmessages As String = Nothing
        Dim url As System.Uri
        Dim myHttpWebRequest As HttpWebRequest
        Dim datastream As Stream = Nothing
        Dim strmode As String = "6"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                ' This sets the process-wide ServicePointManager protocol, so every later request
                ' in the program also lets the OS choose the TLS version.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                url = New System.Uri(gserverurl + "/AuthorOperations.php")
                myHttpWebRequest = WebRequest.Create(url)
                Dim str As String = ""
                ' The form body is built by plain concatenation, with no URL encoding of
                ' gstremailid.
                str = "&op=" & strmode & "&authemailid=" & gstremailid

                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(str)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                datastream = myHttpWebRequest.GetRequestStream()
                datastream.Write(postBytes, 0, postBytes.Length)
                datastream.Close()
                Dim webresp As WebResponse = myHttpWebRequest.GetResponse()
                datastream = webresp.GetResponseStream()
                Dim myStreamReader As StreamReader = New StreamReader(datastream)
                Dim stringReader As String
                stringReader = myStreamReader.ReadToEnd()
                ' "1" is the server's not-found reply. The streams are closed before the early
                ' exit, so strmessages is still Nothing.
                If stringReader = "1" Then
                    MsgBox("Email-id not present", MsgBoxStyle.Information, "admin email-id")
                    myStreamReader.Close()
                    datastream.Close()
                    webresp.Close()
                    Exit Function
                End If
                strmessages = stringReader
                myStreamReader.Close()
                datastream.Close()
                webresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                ' Exit Try jumps past the Catch to the Return, giving Nothing.
                Exit Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "admin email-id")
        End Try
        Return strmessages
    End Function
    ''' <summary>
    ''' Posts op 10 with gstrcandid, gstrmode and gstradminid to AuthorCandOperations.php. It
    ''' answers whether the account has groups.
    ''' </summary>
    Private Function check_group_exists() As Boolean
        ' True is the default, so no network and any exception (silently caught below) both report
        ' that groups exist.
        Dim blnexists As Boolean = True
        Dim url As System.Uri
        Dim myHttpWebRequest As HttpWebRequest
        Dim datastream As Stream = Nothing
        Dim strmode1 As String = "10"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                url = New System.Uri(gserverurl + "/AuthorCandOperations.php")
                myHttpWebRequest = WebRequest.Create(url)
                Dim str As String = ""
                str = "&op=" & strmode1 & "&candidateid=" & gstrcandid & "&as=" & gstrmode + "&adminid=" + gstradminid
                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(str)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                datastream = myHttpWebRequest.GetRequestStream()
                datastream.Write(postBytes, 0, postBytes.Length)
                datastream.Close()
                Dim webresp As WebResponse = myHttpWebRequest.GetResponse()
                datastream = webresp.GetResponseStream()
                Dim myStreamReader As StreamReader = New StreamReader(datastream)
                Dim stringReader As String
                stringReader = myStreamReader.ReadToEnd()

                ' Only the replies "1" and "2" mean no groups. For example, "3" or a list body
                ' leaves blnexists True.
                If stringReader = "1" Then
                    blnexists = False
                ElseIf stringReader = "2" Then
                    blnexists = False
                End If
                myStreamReader.Close()
                datastream.Close()
                webresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
        End Try
        ' The no-network message does not change the result, so callers still proceed as if groups
        ' exist.
        Return blnexists

    End Function

    ''' <summary>
    ''' Same endpoint and fields as check_group_exists, but with op 6, and with the opposite
    ''' default: only the exact reply "2" yields True.
    ''' </summary>
    Private Function check_candidate_exists() As Boolean
        ' False by default, so an empty or unexpected reply, no network, or an exception all mean
        ' no candidates.
        Dim blncandexists As Boolean = False
        Dim url As System.Uri
        Dim myHttpWebRequest As HttpWebRequest
        Dim datastream As Stream = Nothing
        Dim strmode1 As String = "6"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                url = New System.Uri(gserverurl + "/AuthorCandOperations.php")
                myHttpWebRequest = WebRequest.Create(url)
                Dim str As String = ""
                str = "&op=" & strmode1 & "&candidateid=" & gstrcandid + "&as=" & gstrmode + "&adminid=" + gstradminid
                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(str)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                datastream = myHttpWebRequest.GetRequestStream()
                datastream.Write(postBytes, 0, postBytes.Length)
                datastream.Close()
                Dim webresp As WebResponse = myHttpWebRequest.GetResponse()
                datastream = webresp.GetResponseStream()
                Dim myStreamReader As StreamReader = New StreamReader(datastream)
                Dim stringReader As String
                stringReader = myStreamReader.ReadToEnd()
                ' The "1" branch only restates the default. Any reply other than "2" leaves False.
                If stringReader = "1" Then
                    blncandexists = False
                ElseIf stringReader = "2" Then
                    blncandexists = True
                End If
                myStreamReader.Close()
                datastream.Close()
                webresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "admin email-id")
        End Try
        Return blncandexists
    End Function
    ''' <summary>
    ''' Posts op 5 with gstrcandid as authid and gstradminid to AuthorOperations.php. Every caller
    ''' runs procto_extractadmin_details first so that gstradminid belongs to the selected account.
    ''' </summary>
    Private Function checkfor_exams() As Boolean
        Dim blnexists As Boolean = False
        Dim strmodeexams As String = "5"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim url As System.Uri
                Dim myHttpWebRequest As HttpWebRequest
                Dim datastream As Stream = Nothing


                url = New System.Uri(gserverurl + "/AuthorOperations.php")
                myHttpWebRequest = WebRequest.Create(url)
                Dim str As String = ""
                str = "&op=" & strmodeexams & "&authid=" & gstrcandid + "&adminid=" + gstradminid
                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(str)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                datastream = myHttpWebRequest.GetRequestStream()
                datastream.Write(postBytes, 0, postBytes.Length)
                datastream.Close()
                Dim webresp As WebResponse = myHttpWebRequest.GetResponse()
                datastream = webresp.GetResponseStream()
                Dim myStreamReader As StreamReader = New StreamReader(datastream)
                Dim stringReader As String
                stringReader = myStreamReader.ReadToEnd()
                ' Any reply other than "1", even an empty body, counts as exams existing. No
                ' network and exceptions keep the default False.
                If stringReader = "1" Then
                    blnexists = False
                Else
                    blnexists = True
                End If
                myStreamReader.Close()
                datastream.Close()
                webresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "admin email-id")
        End Try
        Return blnexists
    End Function
    ''' <summary>
    ''' Closing here goes through FormClosing with UserClosing, so the follow-up form depends on
    ''' strtmptext.
    ''' </summary>
    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Suppresses the Delete key so the selected id cannot be erased from the non-editable combo
    ''' box.
    ''' </summary>
    Private Sub cboadminid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboadminid.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                e.Handled = True
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' No return type is declared, so this returns Object. On the no-network and exception paths
    ''' the result is never assigned and comes back as Nothing, which
    ''' proctocall_exportnotesoperation treats separately from False.
    ''' </summary>
    Private Function fetch_subjectdetails()
        ' This sets gstradminid and gstradminname again from the account selected in cboadminid,
        ' whenever the lookup gives at least two '#' fields.
        Dim stradmindetails As String = modexportexam.fetch_adminid(cboadminid.Text, gstrorderid)
        procto_extractadmin_details(stradmindetails)
        Dim url As System.Uri
        Dim myHttpWebRequest As HttpWebRequest
        Dim datastream As Stream = Nothing
        ' Posts op 6 with Type L1 to AuthorCreatedbNotes.php to find out whether the account has
        ' notes.
        Dim strmodeexams As String = "6"
        Dim strnotes As String = "L1"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                url = New System.Uri(gserverurl + "/AuthorCreatedbNotes.php")
                myHttpWebRequest = WebRequest.Create(url)
                Dim str As String = ""
                ' gstrmode "1" sends gstrcandid as adminid, and "2" sends the resolved
                ' gstradminid. Any other mode posts an empty body.
                If gstrmode = "1" Then
                    str = "&op=" & strmodeexams & "&adminid=" & gstrcandid & "&Type=" & strnotes
                ElseIf gstrmode = "2" Then
                    str = "&op=" & strmodeexams & "&adminid=" & gstradminid & "&Type=" & strnotes
                End If
                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(str)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                datastream = myHttpWebRequest.GetRequestStream()
                datastream.Write(postBytes, 0, postBytes.Length)
                datastream.Close()
                Dim webresp As WebResponse = myHttpWebRequest.GetResponse()
                datastream = webresp.GetResponseStream()
                Dim myStreamReader As StreamReader = New StreamReader(datastream)
                Dim stringReader As String
                stringReader = myStreamReader.ReadToEnd()
                ' "0" means no notes. The streams are closed before the early Return False.
                If stringReader = "0" Then
                    myStreamReader.Close()
                    datastream.Close()
                    webresp.Close()
                    Return False
                Else
                    ' Assigning to the function name sets the result without leaving the function,
                    ' so the shared stream cleanup below still runs.
                    fetch_subjectdetails = True
                End If
                myStreamReader.Close()
                datastream.Close()
                webresp.Close()
            Else
                ' The message is shown, but the return value stays unassigned (Nothing), so the
                ' caller only clears gblnpreview.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "admin email-id")
        End Try
    End Function
End Class

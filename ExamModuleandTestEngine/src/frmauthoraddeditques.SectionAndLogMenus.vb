' Routes the author's section, group, log, PDF-export and paper-pen correction menu items to the
' next form. Every handler except the paper-pen one first requires gblnpreview to be False. It
' then asks check_author_multipleadmin; when that is True it opens frmadminemailids with a mode
' string ("secedit", "candlog", "subgrpadd", "subgrpedit", "exportpdf") instead of the target
' form. Otherwise it passes fetch_adminid_forauthor's result to procto_extractadmin_details and
' only then runs its section, group or exam checks and opens the target form. The section and
' group handlers dispose this form after showing the next one, while the multiple-admin log path
' and both PDF paths set gblnpreview to True, so this form's handlers do nothing while it stays
' set.
Imports System.Net.NetworkInformation
Imports System.Windows.Documents
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Parsing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class frmauthoraddeditques
    Inherits System.Windows.Forms.Form

    Private Sub mnueditsec_Click(sender As Object, e As EventArgs) Handles mnueditsec.Click
        If gblnpreview = False Then
            Dim objfrm As frmadminemailids
            If check_author_multipleadmin() = True Then
                objfrm = New frmadminemailids("secedit")
                objfrm.Show()
                Me.Dispose(False)
            Else
                Dim strtogetids As String
                strtogetids = fetch_adminid_forauthor()
                ' Admin details are loaded before check_group_exists runs, the same order kept in
                ' every single-admin branch here, so the group check follows the extraction.
                procto_extractadmin_details(strtogetids)
                If check_group_exists() = True Then
                    Dim f As New frmeditdeletesections
                    f.Show()
                    Me.Dispose(False)
                Else
                    MsgBox("No sections for editing", MsgBoxStyle.Information, "Edit section info")
                End If
            End If
        Else

        End If

    End Sub
    Private Sub mnuviewcandlog_Click(sender As Object, e As EventArgs) Handles mnuviewcandlog.Click
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                ' Unlike the single-admin branch, this one keeps this form open and sets
                ' gblnpreview, so its menus stay inert while frmadminemailids is shown
                ' non-modally.
                gblnpreview = True
                Dim objfrm As New frmadminemailids("candlog")
                objfrm.Show()
            Else
                Dim strtogetadmid As String
                strtogetadmid = fetch_adminid_forauthor()
                procto_extractadmin_details(strtogetadmid)
                Dim logfileobj As New frmviewlogfile("candlog")
                ' Shown modally, so this handler waits and the log form is disposed as soon as it
                ' closes; gblnpreview is left False on this path.
                logfileobj.ShowDialog()
                logfileobj.Dispose()
            End If
        End If
    End Sub

    Private Sub mnuaddsubgroup_Click(sender As Object, e As EventArgs) Handles mnuaddsubgroup.Click
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objfrm As New frmadminemailids("subgrpadd")
                objfrm.Show()
                Me.Dispose(False)
            Else
                Dim strtogetadmid As String
                strtogetadmid = fetch_adminid_forauthor()
                procto_extractadmin_details(strtogetadmid)
                Dim blnexams As Boolean
                ' Adding a group needs both an exam and an existing class and section; a missing
                ' exam is reported first and ends the handler before the group check runs.
                blnexams = checkfor_exams()
                If blnexams = False Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information, "exam not found")
                    Exit Sub
                End If
                If check_group_exists() = True Then
                    Dim objfrm As New frmaddsubgroup("cr", "cr")
                    objfrm.Show()
                    Me.Dispose(False)
                Else
                    MsgBox("Please add atleast one class and section before adding the group", MsgBoxStyle.Information, "Add group")
                End If
            End If
        Else

        End If

    End Sub
    Private Sub mnueditsubgroup_Click(sender As Object, e As EventArgs) Handles mnueditsubgroup.Click
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objfrm As New frmadminemailids("subgrpedit")
                objfrm.Show()
                Me.Dispose(False)
            Else
                Dim strtogetadmid As String
                strtogetadmid = fetch_adminid_forauthor()
                procto_extractadmin_details(strtogetadmid)
                If check_group_exists() = True Then
                    Dim f As New frmeditdeletesubgroup
                    f.Show()
                    Me.Dispose(False)
                Else
                    MsgBox("No groups for editing", MsgBoxStyle.Information, "Edit group info")
                End If
            End If
        Else

        End If
    End Sub

    Private Sub mnuexportpdf_Click(sender As Object, e As EventArgs) Handles mnuexportpdf.Click
        If gblnpreview = False Then
            Me.Cursor = Cursors.WaitCursor  'can set hour galss here but it midht not impact as there is no processing backgournd
            If check_author_multipleadmin() = True Then
                ' The flag is set before the next form is shown, so clicks on this form's menus
                ' are ignored while it stays True.
                gblnpreview = True
                Dim objfrm As New frmadminemailids("exportpdf")
                objfrm.Show()
                Me.Cursor = Cursors.Default
            Else
                Me.Cursor = Cursors.WaitCursor
                Dim strtogetadmid As String
                strtogetadmid = fetch_adminid_forauthor()
                procto_extractadmin_details(strtogetadmid)
                Dim blnexams As Boolean
                blnexams = checkfor_exams()
                ' Without exams the handler returns before gblnpreview is set, so the menus remain
                ' usable.
                If blnexams = False Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information, "export pdf")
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

    Private Sub mnucorrectppeexam_Click(sender As Object, e As EventArgs) Handles mnucorrectppeexam.Click
        ' Admin details are extracted and the paper-pen check is made before gblnpreview is
        ' tested, so both run even in preview mode; extraction is repeated below before the
        ' correction form opens.
        procto_extractadmin_details(fetch_adminid_forauthor())
        Dim blnppeexams As Boolean = checkfor_PPEexam()
        If gblnpreview = False Then
            If blnppeexams = False Then
                MsgBox("No Paper Pen exam associated with this account")
                Exit Sub
            End If
            Dim strtocheckadminid As String
            strtocheckadminid = fetch_adminid_forauthor()
            procto_extractadmin_details(strtocheckadminid)
            Dim objppec As New frmppecorrection
            objppec.Show()
            Me.Dispose(False)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as mnuviewcandlog_Click, triggered from the view-log link label instead of the
    ''' menu.
    ''' </summary>
    Private Sub lblviewlog_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblviewlog.LinkClicked
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                gblnpreview = True
                Dim objfrm As New frmadminemailids("candlog")
                objfrm.Show()
            Else
                Dim strtogetadmid As String
                strtogetadmid = fetch_adminid_forauthor()
                procto_extractadmin_details(strtogetadmid)
                Dim logfileobj As New frmviewlogfile("candlog")
                logfileobj.ShowDialog()
                logfileobj.Dispose()
            End If
        End If
    End Sub
End Class

Imports System.IO

Public Class frmcandidatedetails
    Dim strtype As String
    Dim strtemptext As String
    Dim strcandid As String
    ''' <summary>
    ''' The stored picture name ("NA" for none), and a picture file newly chosen with Browse.
    ''' </summary>
    Dim strprofpic As String = "NA"
    Dim strpicpath As String = ""

    ''' <summary>
    ''' strty "cr" adds candidates; "e" edits the record strtext, "candid#name#email#password#userid#profpic"
    ''' (frmeditdeletecandetails).
    ''' </summary>
    Public Sub New(ByVal strty As String, ByVal strtext As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        strtype = strty
        ' strtype selects the add ("cr") or edit ("e") path in the Load, Cancel and OK handlers,
        ' and strtemptext is parsed only on the edit path.
        strtemptext = strtext
    End Sub

    Private Sub frmcandidatedetails_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblcurserver.Text = ""
        ' Mode 2 keeps the section and group combo boxes visible, and the two SelectedIndexChanged
        ' handlers fill them in a cascade.
        If gstrmode = "2" Then
            lblcurserver.Text = "Currently using: " + functo_display_domainname()
        Else
            ' Mode 1 puts a candidate in a group, with no sections or groups within it.
            lblselclass.Text = "Select Group"
            lblselsec.Visible = False
            cbosectioname.Visible = False
            lblselgrp.Visible = False
            cbogroupname.Visible = False
        End If
        Try
            ' The group list is filled before display_canddetails runs, so the stored group can be
            ' found in it. If loading fails, the message is shown and the list stays empty.
            cboclassname.Items.AddRange(functoret_groupnames().ToArray())
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        If strtype = "e" Then
            lbltemptext.Text = "Edit Candidate"
            Me.Text = lbltemptext.Text
            display_canddetails()
            ' The server finds the candidate by the email id, so it stays as it is.
            txtemailid.ReadOnly = True
            txtemailid.BackColor = Color.White
        End If
    End Sub

    Private Sub display_canddetails()
        Dim strarr() As String
        ' Fields are taken by position, so the record must have at least six '#'-separated parts
        ' in the order given in the constructor's summary.
        strarr = Split(strtemptext, "#")
        strcandid = strarr(0)
        txtcandname.Text = strarr(1)
        txtemailid.Text = strarr(2)
        ' The server keeps the passwords encrypted.
        txtpassword.Text = If(gstrmode = "2", functo_decrypt_candpasswd(strarr(3)), strarr(3))
        ' "NA" stands for no user id. functoret_userid turns an empty box back into "NA" on save,
        ' so a stored "NA" round-trips unchanged.
        txtuserid.Text = If(strarr(4) = "NA", "", strarr(4))
        ' An empty stored picture name is changed to "NA", so functoret_profpic treats "" and "NA"
        ' the same way, as no picture.
        strprofpic = If(strarr(5) = "", "NA", strarr(5))
        txtprofpic.Text = If(strprofpic = "NA", "", strprofpic)
        If gstrmode = "1" Then
            ' strcandid must be numeric here. IndexOf returns -1 when the stored group is no
            ' longer in the list, which leaves the combo box with no selection.
            Dim dtgroup As DataTable = functoret_authordbrows("select groupname from Tbl_Examgrouplink where typeid='cg' and candid=?", CInt(strcandid))
            If dtgroup.Rows.Count > 0 Then
                cboclassname.SelectedIndex = cboclassname.Items.IndexOf(dtgroup.Rows(0)(0))
            End If
        End If
    End Sub

    Private Sub frmcandidatedetails_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close opens the next form: frmaddexam in mode 1 and frmauthoraddeditques in
        ' mode 2. Other close reasons, or other mode values, just let the form close.
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gstrmode = "1" Then
                    Dim frmadminadd As New frmaddexam
                    frmadminadd.Show()
                    Me.Dispose()
                ElseIf gstrmode = "2" Then
                    Dim frmauthadd As New frmauthoraddeditques
                    frmauthadd.Show()
                    Me.Dispose()
                End If
        End Select
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        ' Editing returns to the candidate list.
        If strtype = "e" Then
            Dim frmobj As New frmeditdeletecandetails
            frmobj.Show()
            Me.Dispose()
        Else
            ' Close raises FormClosing, so leaving the add form goes through
            ' frmcandidatedetails_FormClosing.
            Me.Close()
        End If
    End Sub

    Private Sub cboclassname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboclassname.SelectedIndexChanged
        ' Both dependent lists are cleared on every class change, including a reset to -1 from
        ' clear_canddetails. This keeps a stale section or group from being saved.
        cbosectioname.Items.Clear()
        cbogroupname.Items.Clear()
        If gstrmode = "2" And cboclassname.SelectedIndex <> -1 Then
            Try
                ' The selected class text is added to the query string, and the section names
                ' returned by op=3 fill the section list.
                cbosectioname.Items.AddRange(functoret_listitems("AuthorOpScript.php", "&op=3&groupname=" & cboclassname.Text, "1", "2").ToArray())
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub cbosectioname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosectioname.SelectedIndexChanged
        cbogroupname.Items.Clear()
        ' The group list is filled from op=4 for the selected class and section pair. Sections
        ' only exist in mode 2, so this never runs in mode 1.
        If cbosectioname.SelectedIndex <> -1 Then
            Try
                cbogroupname.Items.AddRange(functoret_listitems("AuthorOpScript.php", "&op=4&groupname=" & cboclassname.Text & "&sectionname=" & cbosectioname.Text, "1", "2").ToArray())
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub butbrowse_Click(sender As Object, e As EventArgs) Handles butbrowse.Click
        Dim openDialog1 As New OpenFileDialog
        openDialog1.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;*.png"
        openDialog1.InitialDirectory = App_path()
        If openDialog1.ShowDialog = DialogResult.OK Then
            ' The file name is checked before the size. Nothing is recorded until both checks
            ' pass, so a rejected file keeps the earlier choice.
            If validate_imagefile(Path.GetFileName(openDialog1.FileName)) = False Then
                MsgBox("Select valid image file, only alphanumeric character,space,hyphen and underscore allowed in image file name")
                Exit Sub
            End If
            If checkfor_filesize(openDialog1.FileName) = False Then
                MsgBox("File size cannot be more than 20MB", vbInformation, "File size")
                Exit Sub
            End If
            ' Only the path is kept here. The copy and rename happen at save time in
            ' functoret_profpic.
            strpicpath = openDialog1.FileName
            txtprofpic.Text = strpicpath
        End If
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        ' frmauthoraddeditques holds the candidate checks and the server's candidate operations.
        Using objhub As New frmauthoraddeditques
            ' objhub is never shown; it only supplies checks and operations, and Using disposes it
            ' when the handler ends.
            If validate_canddetails(objhub) = False Then
                Exit Sub
            End If
            If strtype = "cr" Then
                If save_canddetails(objhub) = False Then
                    Exit Sub
                End If
                ' Answering Yes clears the fields for another entry. Answering No closes the form.
                If MsgBox("Candidate added. Do you want to add another candidate?", MsgBoxStyle.YesNo, "Add candidate") = MsgBoxResult.No Then
                    Me.Close()
                Else
                    clear_canddetails()
                End If
            ElseIf strtype = "e" Then
                If update_canddetails(objhub) = False Then
                    Exit Sub
                End If
                MsgBox("Candidate details updated successfully", MsgBoxStyle.Information, "Edit candidate")
                Dim frmobj As New frmeditdeletecandetails
                frmobj.Show()
                Me.Dispose()
            End If
        End Using
    End Sub

    Private Function validate_canddetails(ByVal objhub As frmauthoraddeditques) As Boolean
        Dim strmessage As String
        ' Checks run in order, and each later one runs only while no message has been set.
        ' Example: an empty name reports only the name message.
        strmessage = objhub.validate_candidatename(txtcandname.Text)
        If strmessage = "" Then strmessage = objhub.validate_userid(txtuserid.Text)
        If strmessage = "" Then strmessage = objhub.validate_emailid(txtemailid.Text)
        If strmessage = "" Then strmessage = objhub.validate_password(txtpassword.Text)
        ' Mode 2 asks for a class before it opens this form.
        If strmessage = "" And gstrmode = "2" And strtype = "cr" And cboclassname.SelectedIndex = -1 Then
            strmessage = "Please select class name"
        End If
        If strmessage <> "" Then
            MsgBox(strmessage, MsgBoxStyle.Information, lbltemptext.Text)
            Return False
        End If
        Return True
    End Function

    Private Function save_canddetails(ByVal objhub As frmauthoraddeditques) As Boolean
        Dim strpic As String
        If gstrmode = "1" Then
            ' In mode 1 the email id must be unique in the local Cand_Details table.
            If functoret_authordbrows("select candid from Cand_Details where candemailid=?", txtemailid.Text).Rows.Count > 0 Then
                MsgBox("Candidate with this email id already exists", MsgBoxStyle.Information, "Add candidate")
                Return False
            End If
            strpic = functoret_profpic(objhub)
            Dim dtmax As DataTable = functoret_authordbrows("select max(candid) from Cand_Details")
            ' The new id is the largest id plus one, or 1 for an empty table because DBNull counts
            ' as 0. Example: max candid 7 gives 8, which save_candgroup then uses.
            strcandid = If(IsDBNull(dtmax.Rows(0)(0)), 0, dtmax.Rows(0)(0)) + 1
            functoret_authordbrows("insert into Cand_Details(candid,candname,candemailid,candpassword,user_id,candprofpic) values(?,?,?,?,?,?)",
                                   CInt(strcandid), txtcandname.Text, txtemailid.Text, txtpassword.Text, functoret_userid(), strpic)
            save_candgroup()
        ElseIf gstrmode = "2" Then
            If gblndefserv = True Then
                ' With gblndefserv set, a count of 10 or more refuses the add. So with 10
                ' candidates, the eleventh is rejected.
                If functoretcandidate_count() >= 10 Then
                    MsgBox("Standard edition allows to add upto 10 candidates only", MsgBoxStyle.Information, "Add candidate")
                    Return False
                End If
            End If
            ' A server id above 0 means a candidate already has this email id.
            If objhub.fetch_candidateid_fromserver(txtemailid.Text) > 0 Then
                MsgBox("Candidate with this email id already exists", MsgBoxStyle.Information, "Add candidate")
                Return False
            End If
            strpic = functoret_profpic(objhub)
            objhub.save_candidatedetailsto_server(txtcandname.Text, txtemailid.Text, txtpassword.Text, functoret_userid(), strpic)
            ' The id is fetched again after the save to confirm the insert. A result of 0 means no
            ' candidate was created.
            If objhub.fetch_candidateid_fromserver(txtemailid.Text) = 0 Then
                MsgBox("Could not insert", MsgBoxStyle.Information, "Add candidate")
                Return False
            End If
            ' The link is keyed by email id. Section and group text are empty strings when nothing
            ' is selected.
            objhub.save_Tbl_Examgrouplink(cboclassname.Text, txtemailid.Text, cbosectioname.Text, cbogroupname.Text)
        End If
        Return True
    End Function

    Private Function update_canddetails(ByVal objhub As frmauthoraddeditques) As Boolean
        ' The picture is resolved for both modes before any update, so a newly chosen file is
        ' copied or a stored one fetched first.
        Dim strpic As String = functoret_profpic(objhub)
        If gstrmode = "1" Then
            ' The email id is not changed; the row is found by the strcandid parsed from the
            ' record.
            functoret_authordbrows("update Cand_Details set candname=?,candpassword=?,user_id=?,candprofpic=? where candid=?",
                                   txtcandname.Text, txtpassword.Text, functoret_userid(), strpic, CInt(strcandid))
            save_candgroup()
        ElseIf gstrmode = "2" Then
            If objhub.update_canddetails_toserver(txtcandname.Text, txtemailid.Text, txtpassword.Text, functoret_userid(), strpic) = False Then
                MsgBox("Could not update", MsgBoxStyle.Information, "Edit candidate")
                Return False
            End If
            If cboclassname.SelectedIndex <> -1 Then
                objhub.save_Tbl_Examgrouplink(cboclassname.Text, txtemailid.Text, cbosectioname.Text, cbogroupname.Text)
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Mode 1: a candidate is in one group, linked by a 'cg' row that frmexamgrouplink reads.
    ''' </summary>
    Private Sub save_candgroup()
        ' Deleting before inserting keeps at most one 'cg' row per candidate. With no group
        ' selected, the candidate ends with no link.
        functoret_authordbrows("delete from Tbl_Examgrouplink where typeid='cg' and candid=?", CInt(strcandid))
        If cboclassname.SelectedIndex <> -1 Then
            functoret_authordbrows("insert into Tbl_Examgrouplink(typeid,candid,groupname) values('cg',?,?)", CInt(strcandid), cboclassname.Text)
        End If
    End Sub

    Private Function functoret_userid() As String
        ' This is the inverse of display_canddetails: an empty box is saved as "NA".
        Return If(txtuserid.Text = "", "NA", txtuserid.Text)
    End Function

    ''' <summary>
    ''' The picture name to store. A newly chosen picture is copied into import_candidates under a name made from the
    ''' email id, as the candidate import does; in mode 2 the server operations upload it from there, so a stored
    ''' picture that is not there is fetched first.
    ''' </summary>
    Private Function functoret_profpic(ByVal objhub As frmauthoraddeditques) As String
        ' CreateDirectory does nothing if the folder already exists, so the copy and download
        ' below always have a target.
        Directory.CreateDirectory(App_path() & "\import_candidates")
        If strpicpath <> "" Then
            objhub.copy_thefiles_toapppath(strpicpath, Path.GetFileName(strpicpath))
            ' The copied file is renamed from the email id. The returned name replaces the stored
            ' one in the save or update.
            Return objhub.proctorenameimage(Path.GetFileName(strpicpath), txtemailid.Text)
        End If
        ' This runs only in mode 2 for an existing picture that is missing locally. The file is
        ' downloaded from the admin's folder on the server.
        If gstrmode = "2" And strprofpic <> "NA" And Not File.Exists(App_path() & "\import_candidates\" & strprofpic) Then
            Try
                ' A failed download is ignored, and the stored name is still returned.
                My.Computer.Network.DownloadFile(gserverurl & "/User" & gstradminid & "/" & strprofpic, App_path() & "\import_candidates\" & strprofpic)
            Catch ex As Exception
            End Try
        End If
        Return strprofpic
    End Function

    Private Sub clear_canddetails()
        txtcandname.Text = ""
        txtuserid.Text = ""
        txtemailid.Text = ""
        txtpassword.Text = ""
        txtprofpic.Text = ""
        strpicpath = ""
        strprofpic = "NA"
        ' Setting the index to -1 raises cboclassname_SelectedIndexChanged, which empties the
        ' section and group lists.
        cboclassname.SelectedIndex = -1
        txtcandname.Focus()
    End Sub

End Class

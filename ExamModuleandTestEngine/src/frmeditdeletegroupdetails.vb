''' <summary>
''' Lists the groups (mode "1") or classes (mode "2") and lets the user edit or delete one. On load
''' the form labels itself by mode, shows the server in mode "2" and fills the grid from
''' functoret_groupnames. Edit passes the selected name to frmgroupdetails in "e" mode and disposes
''' this form. Delete refuses a name that still has candidates, checked in the local database or
''' through frmeditdeletesubgroup on the server. It then asks for confirmation and removes the grid
''' row, in mode "2" only when blngrpdeleted is set. A user close returns to frmaddexam or
''' frmauthoraddeditques by mode.
''' </summary>
Public Class frmeditdeletegroupdetails
    ''' <summary>
    ''' Mode 1 calls them groups, mode 2 classes.
    ''' </summary>
    Dim strclass As String

    Private Sub frmeditdeletegroupdetails_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gstrmode = "1" Then
                    Dim frmobj As New frmaddexam
                    frmobj.Show()
                    Me.Dispose()
                ElseIf gstrmode = "2" Then
                    Dim frmobj As New frmauthoraddeditques
                    frmobj.Show()
                    Me.Dispose()
                End If
        End Select
    End Sub

    Private Sub frmeditdeletegroupdetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any mode other than "1" gets "Class". strclass then drives the title, the column header
        ' and every message.
        strclass = IIf(gstrmode = "1", "Group", "Class")
        lbltemptext.Text = "Edit/Delete " & strclass
        Me.Text = lbltemptext.Text
        Column2.HeaderText = strclass & " Name"
        lblcurserver.Text = ""
        If gstrmode = "2" Then
            lblcurserver.Text = "Currently using: " + functo_display_domainname()
        End If
        populate_groupdetails()
    End Sub

    Private Sub populate_groupdetails()
        Dim strgroups As New List(Of String)
        Try
            ' On failure the list stays empty, so the grid is cleared and shows no rows after the
            ' message.
            strgroups = functoret_groupnames()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        dgeditreuseract.Rows.Clear()
        For icntr As Integer = 0 To strgroups.Count - 1
            ' Column 0 is a 1-based serial and column 1 holds the name that edit and delete read.
            dgeditreuseract.Rows.Add(icntr + 1, strgroups(icntr))
        Next
    End Sub

    ''' <summary>
    ''' Returns the first selected row from the top, or -1 when none is selected.
    ''' </summary>
    Private Function functoret_selectedrow() As Integer
        For icntr As Integer = 0 To dgeditreuseract.Rows.Count - 1
            If dgeditreuseract.Rows(icntr).Selected = True Then
                Return icntr
            End If
        Next
        Return -1
    End Function

    Private Sub butedit_Click(sender As Object, e As EventArgs) Handles butedit.Click
        Dim row As Integer
        If dgeditreuseract.Rows.Count = 0 Then
            MsgBox(strclass & "s are not found", MsgBoxStyle.Information, lbltemptext.Text)
            Exit Sub
        End If
        row = functoret_selectedrow()
        If row = -1 Then
            MsgBox("Please select a row for edit a " & LCase(strclass), MsgBoxStyle.Information, lbltemptext.Text)
            Exit Sub
        End If
        ' Cell 1's name is passed with "e", and this form is disposed once the edit form is shown.
        Dim frmobj As New frmgroupdetails("e", dgeditreuseract.Rows(row).Cells(1).Value)
        frmobj.Show()
        Me.Dispose()
    End Sub

    Private Sub butdelete_Click(sender As Object, e As EventArgs) Handles butdelete.Click
        Dim row As Integer
        Dim strgroupname As String
        Dim blncandidates As Boolean
        If dgeditreuseract.Rows.Count = 0 Then
            MsgBox(strclass & " details not exitst", MsgBoxStyle.Information, "Delete " & LCase(strclass))
            Exit Sub
        End If
        row = functoret_selectedrow()
        If row = -1 Then
            MsgBox("Please select a row to delete", MsgBoxStyle.Information, "Delete " & LCase(strclass))
            Exit Sub
        End If
        strgroupname = dgeditreuseract.Rows(row).Cells(1).Value

        ' frmeditdeletesubgroup holds the server's check and delete of a class.
        Using objsubgroup As New frmeditdeletesubgroup
            ' Using disposes the helper form whenever the handler leaves, including the early Exit
            ' Sub paths.
            If gstrmode = "1" Then
                ' In mode "1", any 'cg' link row that names this group blocks the delete.
                blncandidates = functoret_authordbrows("select candid from Tbl_Examgrouplink where typeid='cg' and groupname=?", strgroupname).Rows.Count > 0
            Else
                ' Every mode other than "1" goes to the server check.
                blncandidates = objsubgroup.check_candassignto_group_inserver(strgroupname)
            End If
            If blncandidates = True Then
                MsgBox("Candidates are there in this " & LCase(strclass) & ", it cannot be deleted", MsgBoxStyle.Information, "Delete " & LCase(strclass))
                Exit Sub
            End If
            If MsgBox("Do you want to delete this " & LCase(strclass) & " ?", MsgBoxStyle.YesNo, "Delete " & LCase(strclass)) = MsgBoxResult.No Then
                Exit Sub
            End If

            If gstrmode = "1" Then
                ' Only the group_details row is removed; the check above has already ensured that
                ' no 'cg' links name this group.
                functoret_authordbrows("delete from group_details where groupname=?", strgroupname)
                MsgBox("Group name deleted sucessfully", MsgBoxStyle.Information, "Delete group")
            Else
                objsubgroup.delete_tblgroup(strgroupname)
                ' The helper sets blngrpdeleted, and when it is False the grid row stays.
                If Not objsubgroup.blngrpdeleted Then Exit Sub
            End If
            ' The serials of the rows below are not renumbered.
            dgeditreuseract.Rows.RemoveAt(row)
        End Using
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        ' Me.Close arrives as UserClosing, so this also returns to the mode's screen.
        Me.Close()
    End Sub

End Class

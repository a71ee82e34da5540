Imports System.IO
Imports System.Net
''' <summary>
''' Lets an author pick content by up to three levels, then edit or delete it on the server.
''' Choosing level 1 fetches all its content into dtnotes; choosing level 2 or 3 only refilters that
''' table through populate_notes, which also clears the selection. A grid click sets drnotes, the
''' row that both update and delete act on, and loads its fields into the editors. Updates post op
''' 10 and deletes op 11 through functo_postnotes, then upload or delete files over FTP under a
''' Type/Notes path.
''' </summary>
Public Class frmreviewnotes
    ''' <summary>
    ''' Ids of the selected levels. A value of "0" means no level is chosen there, and
    ''' populate_notes matches each row's L2 and L3 against these as text.
    ''' </summary>
    Dim strl1id As String = "0"
    Dim strl2id As String = "0"
    Dim strl3id As String = "0"
    Dim dtnotes As New DataTable
    Dim drnotes As DataRow 'the content being edited

    Private Sub frmreviewnotes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        fill_levelcombo(cbolevel1, "L1")
    End Sub

    Private Sub frmreviewnotes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The flag is read first and written back unchanged, so this handler never cancels the
        ' close itself. Only a close by the user reopens the content-creation form.
        Dim blncancel As Boolean = e.Cancel
        If e.CloseReason = CloseReason.UserClosing Then
            Dim frm As New frmcreatenotescontent
            frm.Show()
            Me.Dispose()
            e.Cancel = blncancel
        End If
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub cbolevel1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbolevel1.SelectedIndexChanged
        strl1id = functoret_levelid(cbolevel1, "L1")
        ' A new level 1 makes the lower choices stale, so they go back to "0" and the level 3 list
        ' is refilled with no parent filter. This is the only place dtnotes is fetched from the
        ' server by level.
        strl2id = "0"
        strl3id = "0"
        dtnotes = functo_fetch_notes(strl1id)
        fill_levelcombo(cbolevel2, "L2", strl1id)
        fill_levelcombo(cbolevel3, "L3")
        populate_notes()
    End Sub

    Private Sub cbolevel2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbolevel2.SelectedIndexChanged
        strl2id = functoret_levelid(cbolevel2, "L2")
        ' Level 2 and level 3 changes only refilter dtnotes, with no server call.
        strl3id = "0"
        fill_levelcombo(cbolevel3, "L3", strl1id, strl2id)
        populate_notes()
    End Sub

    Private Sub cbolevel3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbolevel3.SelectedIndexChanged
        strl3id = functoret_levelid(cbolevel3, "L3")
        populate_notes()
    End Sub

    Private Sub cbo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbolevel1.KeyPress, cbolevel2.KeyPress, cbolevel3.KeyPress, cbotype.KeyPress
        ' Blocks typed text, so the combos only take values from their lists.
        e.Handled = True
    End Sub

    Private Sub cbo_KeyDown(sender As Object, e As KeyEventArgs) Handles cbolevel1.KeyDown, cbolevel2.KeyDown, cbolevel3.KeyDown, cbotype.KeyDown
        ' The Delete key is blocked as well, so a selection cannot be erased from the box.
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Lists the content filed directly under the selected levels (Level2 and Level3 "0" when none is selected).
    ''' </summary>
    Private Sub populate_notes()
        ' The selection is dropped every time, so an update or delete after a level change needs a
        ' fresh grid click.
        dgnotes.Rows.Clear()
        drnotes = Nothing
        txttitle.Text = ""
        txtnotes.Text = ""
        For Each row As DataRow In dtnotes.Rows
            ' For example, with L2 "4" and L3 "0", this shows the content of level 2 id 4 but none
            ' of its level 3 items.
            If Convert.ToString(row("L2")) = strl2id And Convert.ToString(row("L3")) = strl3id Then
                dgnotes.Rows.Add(dgnotes.Rows.Count + 1, row("Title"), row("Type"), row("Notes"))
                ' The Tag holds the DataRow, so CellClick gets it back without a lookup.
                dgnotes.Rows(dgnotes.Rows.Count - 1).Tag = row
            End If
        Next
    End Sub

    Private Sub dgnotes_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgnotes.CellClick
        ' Header clicks have row index -1.
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        drnotes = dgnotes.Rows(e.RowIndex).Tag
        txttitle.Text = drnotes("Title")
        ' Setting the type fires cbotype_SelectedIndexChanged, which empties txtnotes, so the
        ' notes are filled only after this line.
        cbotype.SelectedIndex = cbotype.Items.IndexOf(drnotes("Type"))
        txtnotes.Text = drnotes("Notes")
        ' TEXT content is edited as its text
        Dim strtextfile As String = Path.GetTempPath() & drnotes("Notes")
        ' For TEXT content, the stored Notes is a file name. The file is downloaded to the temp
        ' folder, read into the box and then deleted. If the download fails, the box keeps the
        ' file name.
        If cbotype.Text = "TEXT" AndAlso functo_getnotesfile("TEXT/" & drnotes("Notes"), strtextfile) Then
            txtnotes.Text = File.ReadAllText(strtextfile)
            File.Delete(strtextfile)
        End If
    End Sub

    Private Sub cbotype_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbotype.SelectedIndexChanged
        ' TEXT content and a URL are typed; the content of every other type is a file to browse
        butbrowse.Enabled = (cbotype.Text <> "TEXT" And cbotype.Text <> "URL")
        ' Browsed file types make the box read-only, so its text can only be a path picked with
        ' butbrowse.
        txtnotes.ReadOnly = butbrowse.Enabled
        txtnotes.Text = ""
    End Sub

    Private Sub butbrowse_Click(sender As Object, e As EventArgs) Handles butbrowse.Click
        Dim dlg As New OpenFileDialog
        dlg.Title = "Select the " & cbotype.Text & " file"
        If dlg.ShowDialog() = DialogResult.OK Then
            txtnotes.Text = dlg.FileName
        End If
    End Sub

    Private Sub butupdate_Click(sender As Object, e As EventArgs) Handles butupdate.Click
        If drnotes Is Nothing Then
            MsgBox("Please select a content to edit", MsgBoxStyle.Information, "Edit content")
            Exit Sub
        End If
        ' a file keeps its place on the server unless another one is browsed
        Dim blnnewfile As Boolean = (txtnotes.Text <> drnotes("Notes") Or cbotype.Text <> drnotes("Type"))
        If validate_notes(txttitle, cbotype.Text, txtnotes, blnnewfile) = False Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim strreply As String = functo_update_notes(blnnewfile)
        Me.Cursor = Cursors.Default
        ' Only a full success refetches. The "upload" reply leaves the grid and drnotes as they
        ' were.
        If strreply = "1" Then
            MsgBox("Content updated successfully", MsgBoxStyle.Information, "Edit content")
            dtnotes = functo_fetch_notes(strl1id)
            populate_notes()
        ElseIf strreply = "upload" Then
            MsgBox("Content updated, could not upload its file, please check", MsgBoxStyle.Information, "Edit content")
        Else
            MsgBox("Could not update content", MsgBoxStyle.Information, "Edit content")
        End If
    End Sub

    ''' <summary>
    ''' Saves the edited content (op 10, "1" = saved). TEXT content and a newly browsed file go to the server; the file
    ''' they replace is removed from it.
    ''' </summary>
    Private Function functo_update_notes(ByVal blnnewfile As Boolean) As String
        Dim strfile As String = ""
        Dim strnotes As String = txtnotes.Text
        ' TEXT content is always rewritten as a file, even when unchanged. Other file types are
        ' rewritten only when a new path was browsed, and a URL is sent as typed. Example: a PDF
        ' stored as a.pdf and browsed to C:\x\b.pdf is saved with Notes b.pdf.
        If cbotype.Text = "TEXT" Or (cbotype.Text <> "URL" And blnnewfile) Then
            strfile = functoret_notesfile(txttitle.Text, cbotype.Text, txtnotes.Text)
            strnotes = Path.GetFileName(strfile)
        End If
        Dim strreply As String = functo_postnotes("10", "NotesId", Convert.ToString(drnotes("SrNo")), "Title", txttitle.Text, "Notes", strnotes, "Type", cbotype.Text)
        ' The file is uploaded only after the server has saved the row, and a failed upload turns
        ' the reply into "upload". The TEXT file is a local temporary one and is removed either
        ' way.
        If strreply = "1" And strfile <> "" Then
            If functo_uploadnotes(strfile, cbotype.Text) = False Then
                strreply = "upload"
            End If
            If cbotype.Text = "TEXT" Then
                File.Delete(strfile)
            End If
        End If
        ' Continuing the example, b.pdf differs from a.pdf, so PDF/a.pdf is deleted. A URL had no
        ' file to delete, and an unchanged name and type keep the old file.
        If strreply = "1" And drnotes("Type") <> "URL" And (strnotes <> drnotes("Notes") Or cbotype.Text <> drnotes("Type")) Then
            functo_ftpnotesfile(drnotes("Type") & "/" & drnotes("Notes"), WebRequestMethods.Ftp.DeleteFile)
        End If
        Return strreply
    End Function

    Private Sub butdelete_Click(sender As Object, e As EventArgs) Handles butdelete.Click
        If drnotes Is Nothing Then
            MsgBox("Please select a content to delete", MsgBoxStyle.Information, "Delete content")
            Exit Sub
        End If
        If MsgBox("Do you want to delete this content ?", MsgBoxStyle.YesNo, "Delete content") = MsgBoxResult.No Then
            Exit Sub
        End If
        If functo_delete_notes() = "1" Then
            MsgBox("The content " & drnotes("Title") & " is deleted", MsgBoxStyle.Information, "Delete content")
            ' On success the row is removed from dtnotes locally instead of refetching, and
            ' populate_notes then clears drnotes.
            dtnotes.Rows.Remove(drnotes)
            populate_notes()
        Else
            MsgBox("Could not delete content", MsgBoxStyle.Information, "Delete content")
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected content (op 11, "1" = deleted) and its file on the server.
    ''' </summary>
    Private Function functo_delete_notes() As String
        Dim strreply As String = functo_postnotes("11", "NotesId", Convert.ToString(drnotes("SrNo")))
        ' URL content has no file on the server, so only other types delete Type/Notes. The FTP
        ' result is not checked and does not change the reply.
        If strreply = "1" And drnotes("Type") <> "URL" Then
            functo_ftpnotesfile(drnotes("Type") & "/" & drnotes("Notes"), WebRequestMethods.Ftp.DeleteFile)
        End If
        Return strreply
    End Function
End Class

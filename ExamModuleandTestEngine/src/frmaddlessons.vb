Imports System.IO
Public Class frmaddlessons
    ''' <summary>
    ''' Ids of the chosen level 1, 2 and 3 entries; "0" stands for no choice and is the value sent
    ''' to the server as L1Id, L2Id and L3Id until a combo is picked.
    ''' </summary>
    Dim strl1id As String = "0"
    Dim strl2id As String = "0"
    Dim strl3id As String = "0"

    Private Sub frmaddlessons_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        ' Moving the type combo off no selection raises cbotype_SelectedIndexChanged, so the
        ' browse button and notes box are set up before the user does anything.
        cbotype.SelectedIndex = 0
        fill_levelcombo(cbolevel1, "L1")
    End Sub

    Private Sub frmaddlessons_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Close() and the close box both give UserClosing, so butclose and a finished butsave
        ' reopen frmcreatenotescontent too; closes for other reasons do not.
        If e.CloseReason = CloseReason.UserClosing Then
            Dim frm As New frmcreatenotescontent
            frm.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub cbolevel1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbolevel1.SelectedIndexChanged
        ' A new level 1 makes the lower choices stale, so their ids go back to "0", level 2 is
        ' refilled for this parent and level 3 is refilled with no parent ids.
        strl1id = functoret_levelid(cbolevel1, "L1")
        strl2id = "0"
        strl3id = "0"
        fill_levelcombo(cbolevel2, "L2", strl1id)
        fill_levelcombo(cbolevel3, "L3")
    End Sub

    Private Sub cbolevel2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbolevel2.SelectedIndexChanged
        ' Only level 3 depends on level 2, so it alone is reset and refilled for the pair of
        ' parent ids.
        strl2id = functoret_levelid(cbolevel2, "L2")
        strl3id = "0"
        fill_levelcombo(cbolevel3, "L3", strl1id, strl2id)
    End Sub

    Private Sub cbolevel3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbolevel3.SelectedIndexChanged
        strl3id = functoret_levelid(cbolevel3, "L3")
    End Sub

    Private Sub cbotype_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbotype.SelectedIndexChanged
        ' TEXT content and a URL are typed; the content of every other type is a file to browse
        butbrowse.Enabled = (cbotype.Text <> "TEXT" And cbotype.Text <> "URL")
        txtnotes.ReadOnly = butbrowse.Enabled
        txtnotes.Text = ""
    End Sub

    Private Sub cbo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbolevel1.KeyPress, cbolevel2.KeyPress, cbolevel3.KeyPress, cbotype.KeyPress
        ' Swallowing every key press and the Delete key leaves picking from the list as the only
        ' way to change these combos.
        e.Handled = True
    End Sub

    Private Sub cbo_KeyDown(sender As Object, e As KeyEventArgs) Handles cbolevel1.KeyDown, cbolevel2.KeyDown, cbolevel3.KeyDown, cbotype.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub butbrowse_Click(sender As Object, e As EventArgs) Handles butbrowse.Click
        Dim dlg As New OpenFileDialog
        dlg.Title = "Select the " & cbotype.Text & " file"
        ' Cancelling the dialog leaves the notes box as it was.
        If dlg.ShowDialog() = DialogResult.OK Then
            txtnotes.Text = dlg.FileName
        End If
    End Sub

    Private Sub butsave_Click(sender As Object, e As EventArgs) Handles butsave.Click
        ' Checks run in this order and each failure stops the save: level 1 chosen, then
        ' validate_notes, then the content limit.
        If cbolevel1.SelectedIndex = -1 Then
            MsgBox("Please select Level1", MsgBoxStyle.Information, "Add content")
            Exit Sub
        End If
        If validate_notes(txttitle, cbotype.Text, txtnotes, True) = False Then
            Exit Sub
        End If
        ' Only when gblndefserv is set, op 26 counts the contents under this level 1; a reply of
        ' "10" refuses the save, "9" allows it, and a non-numeric reply gives Val 0 and allows it.
        If gblndefserv AndAlso Val(functo_postnotes("26", "L1Id", strl1id)) >= 10 Then
            MsgBox("Standard edition allows to add maximum 10 contents to a Level1", MsgBoxStyle.Information, "Add content")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim strreply As String = functo_save_notes()
        Me.Cursor = Cursors.Default
        ' "1" is success, "upload" means the record was saved but its file was not, and any other
        ' reply is a failed save.
        If strreply = "1" Then
            If MsgBox("Content added successfully. Do you want to add another content?", MsgBoxStyle.YesNo, "Add content") = MsgBoxResult.No Then
                Me.Close()
            Else
                txttitle.Text = ""
                txtnotes.Text = ""
                txttitle.Focus()
            End If
        ElseIf strreply = "upload" Then
            MsgBox("Content added, could not upload its file, please check", MsgBoxStyle.Information, "Add content")
        Else
            MsgBox("Could not add content", MsgBoxStyle.Information, "Add content")
        End If
    End Sub

    ''' <summary>
    ''' Saves the content under the selected levels (op 9, "1" = saved), then puts its file on the server; a URL has no
    ''' file. Returns the reply, or "upload" when the file could not be put.
    ''' </summary>
    Private Function functo_save_notes() As String
        ' For a TEXT entry the returned file exists only for this call and is deleted before
        ' returning.
        Dim strfile As String = functoret_notesfile(txttitle.Text, cbotype.Text, txtnotes.Text)
        ' A URL is sent as typed; every other type sends only the file name, without its folder.
        Dim strnotes As String = If(cbotype.Text = "URL", txtnotes.Text, Path.GetFileName(strfile))
        Dim strreply As String = functo_postnotes("9", "Notes", strnotes, "Type", cbotype.Text, "L1Id", strl1id, "L2Id", strl2id, "L3Id", strl3id, "Title", txttitle.Text)
        ' The file is put only after the server has accepted the record, so a failed upload leaves
        ' the record in place and turns the reply into "upload".
        If strreply = "1" And cbotype.Text <> "URL" Then
            If functo_uploadnotes(strfile, cbotype.Text) = False Then
                strreply = "upload"
            End If
        End If
        ' The TEXT file is deleted whatever the reply was.
        If cbotype.Text = "TEXT" Then
            File.Delete(strfile)
        End If
        Return strreply
    End Function
End Class

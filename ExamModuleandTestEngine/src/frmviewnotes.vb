Imports System.IO
Public Class frmviewnotes
    ''' <summary>
    ''' "0" stands for no selection at that level; populate_notes matches each note's L2 and L3
    ''' columns against strl2id and strl3id, so a lower level left at "0" lists only content filed
    ''' directly under the level above it.
    ''' </summary>
    Dim strl1id As String = "0"
    Dim strl2id As String = "0"
    Dim strl3id As String = "0"
    ''' <summary>
    ''' Holds every note fetched for the current level-1 choice; level-2 and level-3 changes only
    ''' filter this table again instead of fetching anew.
    ''' </summary>
    Dim dtnotes As New DataTable

    Private Sub frmviewnotes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        fill_levelcombo(cbolevel1, "L1")
    End Sub

    ''' <summary>
    ''' When the user closes the window, the notes-content form is shown in its place and this one
    ''' is disposed; closes for any other reason skip that handoff.
    ''' </summary>
    Private Sub frmviewnotes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim tmpcancel As Boolean = e.Cancel
        If e.CloseReason = CloseReason.UserClosing Then
            Dim frm As New frmcreatenotescontent
            frm.Show()
            Me.Dispose()
            e.Cancel = tmpcancel
        End If
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub cbolevel1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbolevel1.SelectedIndexChanged
        ' A new level 1 resets both lower ids to "0" first, so the grid shows the content filed
        ' straight under level 1 until a lower level is picked.
        strl1id = functoret_levelid(cbolevel1, "L1")
        strl2id = "0"
        strl3id = "0"
        dtnotes = functo_fetch_notes(strl1id)
        fill_levelcombo(cbolevel2, "L2", strl1id)
        fill_levelcombo(cbolevel3, "L3")
        populate_notes()
    End Sub

    Private Sub cbolevel2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbolevel2.SelectedIndexChanged
        ' Level 3 goes back to "0" because its combo is refilled for the new level-2 parent and no
        ' level-3 entry is chosen yet.
        strl2id = functoret_levelid(cbolevel2, "L2")
        strl3id = "0"
        fill_levelcombo(cbolevel3, "L3", strl1id, strl2id)
        populate_notes()
    End Sub

    Private Sub cbolevel3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbolevel3.SelectedIndexChanged
        strl3id = functoret_levelid(cbolevel3, "L3")
        populate_notes()
    End Sub

    Private Sub cbo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbolevel1.KeyPress, cbolevel2.KeyPress, cbolevel3.KeyPress
        ' Swallowing key presses here, and Delete below, means the ids can only change through a
        ' list selection, never through typed text.
        e.Handled = True
    End Sub

    Private Sub cbo_KeyDown(sender As Object, e As KeyEventArgs) Handles cbolevel1.KeyDown, cbolevel2.KeyDown, cbolevel3.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Lists the content filed directly under the selected levels (Level2 and Level3 "0" when none is selected).
    ''' </summary>
    Private Sub populate_notes()
        dgnotes.Rows.Clear()
        For Each row As DataRow In dtnotes.Rows
            If Convert.ToString(row("L2")) = strl2id And Convert.ToString(row("L3")) = strl3id Then
                ' The first column is a running number: Rows.Count + 1, taken before the add,
                ' gives 1, 2, 3 in order. The DataRow goes into the row's Tag so a click can
                ' preview it.
                dgnotes.Rows.Add(dgnotes.Rows.Count + 1, row("Title"), row("Type"))
                dgnotes.Rows(dgnotes.Rows.Count - 1).Tag = row
            End If
        Next
    End Sub

    Private Sub dgnotes_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgnotes.CellClick
        ' RowIndex is -1 for a header click, which has no note row behind it.
        If e.RowIndex >= 0 Then
            procto_preview_notes(dgnotes.Rows(e.RowIndex).Tag)
        End If
    End Sub

    ''' <summary>
    ''' Shows a content item: TEXT as its text, IMAGE as a picture; a URL and the files of the other types (HTML, PDF,
    ''' documents, media) open in the browser.
    ''' </summary>
    Private Sub procto_preview_notes(ByVal drnotes As DataRow)
        Dim strtype As String = drnotes("Type")
        ' The local copy lands in the user's temp folder under the stored Notes name; for a URL
        ' the Notes value is the address itself and nothing is fetched.
        Dim strlocalfile As String = Path.GetTempPath() & drnotes("Notes")
        rtbnotes.Visible = (strtype = "TEXT")
        picnotes.Visible = (strtype = "IMAGE")
        ' Exactly one viewer is visible: the browser takes every type other than TEXT and IMAGE,
        ' URL included.
        wbnotes.Visible = Not (rtbnotes.Visible Or picnotes.Visible)
        If strtype = "URL" Then
            wbnotes.Navigate(drnotes("Notes"))
        ElseIf functo_getnotesfile(strtype & "/" & drnotes("Notes"), strlocalfile) = False Then
            MsgBox("The content file is not found on the server", MsgBoxStyle.Information, "Preview content")
        ElseIf strtype = "TEXT" Then
            rtbnotes.Text = File.ReadAllText(strlocalfile)
        ElseIf strtype = "IMAGE" Then
            ' Building the image from an in-memory copy of the bytes keeps the temp file from
            ' staying locked by the picture box.
            picnotes.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(strlocalfile)))
        Else
            wbnotes.Navigate(strlocalfile)
        End If
    End Sub
End Class

Imports System.IO
Imports System.Net
Public Class frmcreatecontentmodule
    ''' <summary>
    ''' "cr" when creating a module and "e" when editing one; the constructor sets it, and Load and
    ''' butsave_Click branch on it.
    ''' </summary>
    Dim strtype As String
    ''' <summary>
    ''' The constructor's data, which is read only in edit mode.
    ''' </summary>
    Dim strtmptext As String
    ''' <summary>
    ''' Level1 name; it is used in the server file name and written into every row of the module
    ''' file.
    ''' </summary>
    Dim strl1name As String = ""
    ''' <summary>
    ''' Module name as loaded for editing; it stays empty when creating, so butsave_Click treats any
    ''' name as new and checks the server for it.
    ''' </summary>
    Dim strtmpmodname As String = ""

    ''' <summary>
    ''' strty selects the mode ("cr" or "e"); strdata is read only when editing.
    ''' </summary>
    Public Sub New(ByVal strty As String, ByVal strdata As String)
        InitializeComponent()
        strtype = strty
        strtmptext = strdata
    End Sub

    Private Sub frmcreatecontentmodule_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        ' In create mode the Level1 comes from cbosubject; choosing one sets strl1name and loads
        ' its content through cbosubject_SelectedIndexChanged.
        If strtype = "cr" Then
            lblsubjectname.Visible = False
            fill_levelcombo(cbosubject, "L1")
        ElseIf strtype = "e" Then
            ' strtmptext is "module#level1"
            Dim words() As String = Split(strtmptext, "#")
            ' strtmptext must contain a "#"; without one, words(1) is out of range.
            strtmpmodname = words(0)
            strl1name = words(1)
            Me.Text = "Edit Content Module"
            Label2.Text = "Edit Content Module"
            lblsubject.Text = "Level1:"
            cbosubject.Visible = False
            lblsubjectname.Text = strl1name
            txtmodname.Text = strtmpmodname
            ' The grid is filled before procto_check_modulenotes runs, because that method can
            ' only tick rows that already exist.
            populate_notes(functo_postnotes("5", "Name", strl1name, "Type", "L1"))
            procto_check_modulenotes()
        End If
    End Sub

    Private Sub frmcreatecontentmodule_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close by the user opens frmcreatenotescontent again; closes for any other reason
        ' open nothing.
        If e.CloseReason = CloseReason.UserClosing Then
            Dim frm As New frmcreatenotescontent
            frm.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub cbosubject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosubject.SelectedIndexChanged
        strl1name = cbosubject.Text
        populate_notes(functoret_levelid(cbosubject, "L1"))
    End Sub

    ''' <summary>
    ''' Every key is swallowed, so the Level1 can only be chosen from the list and strl1name always
    ''' names a listed Level1.
    ''' </summary>
    Private Sub cbosubject_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbosubject.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Delete does not raise KeyPress, so it is blocked here as well.
    ''' </summary>
    Private Sub cbosubject_KeyDown(sender As Object, e As KeyEventArgs) Handles cbosubject.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Lists every content of the Level1 with its Level2 and Level3, to be included in the module or not.
    ''' </summary>
    Private Sub populate_notes(ByVal strl1id As String)
        ' Row numbers come from the grid's current count, so they run 1, 2, 3 in load order, and
        ' the include cell (index 5) starts unticked.
        dgcontent.Rows.Clear()
        For Each row As DataRow In functo_fetch_notes(strl1id).Rows
            ' Cells 1 to 3 hold Level2, Level3 and title, and cell 5 holds the include flag;
            ' procto_check_modulenotes and write_modulefile read these same indexes.
            dgcontent.Rows.Add(dgcontent.Rows.Count + 1, row("Level2Name"), row("Level3Name"), row("Title"), row("Type"), False)
        Next
    End Sub

    ''' <summary>
    ''' Edit: ticks the content the module file on the server names.
    ''' </summary>
    Private Sub procto_check_modulenotes()
        ' The temporary copy has the same name as the server file, for example "Physics_Unit
        ' 1.xml" for Level1 "Physics" and module "Unit 1".
        Dim strfile As String = Path.GetTempPath() & strl1name & "_" & strtmpmodname & ".xml"
        ' When the download fails, the Sub returns and nothing is ticked, so the whole grid starts
        ' unticked.
        If functo_getnotesfile("SubNotes/" & strl1name & "_" & strtmpmodname & ".xml", strfile) = False Then
            Exit Sub
        End If
        Dim ds As New DataSet
        ds.ReadXml(strfile)
        ' The temporary file is deleted as soon as it has been read, because only the DataSet is
        ' used after this.
        File.Delete(strfile)
        For Each r As DataRow In ds.Tables(0).Rows
            For Each gr As DataGridViewRow In dgcontent.Rows
                ' A row is ticked only when its Level2, Level3 and title all equal those of a file
                ' row; each file row is compared with every grid row.
                If gr.Cells(1).Value = r("Level2Name") And gr.Cells(2).Value = r("Level3Name") And gr.Cells(3).Value = r("NoteTitle") Then
                    gr.Cells(5).Value = True
                End If
            Next
        Next
    End Sub

    Private Sub butselectall_Click(sender As Object, e As EventArgs) Handles butselectall.Click
        For Each gr As DataGridViewRow In dgcontent.Rows
            gr.Cells(5).Value = True
        Next
    End Sub

    Private Sub butclearall_Click(sender As Object, e As EventArgs) Handles butclearall.Click
        For Each gr As DataGridViewRow In dgcontent.Rows
            gr.Cells(5).Value = False
        Next
    End Sub

    Private Sub butsave_Click(sender As Object, e As EventArgs) Handles butsave.Click
        Dim strmodname As String = Trim(txtmodname.Text)
        ' EndEdit commits a checkbox that is still being edited, so both the Any test and
        ' write_modulefile see its latest value.
        dgcontent.EndEdit()
        If strtype = "cr" And cbosubject.SelectedIndex = -1 Then
            MsgBox("Please select Level1", MsgBoxStyle.Information, "Create content module")
            Exit Sub
        End If
        ' The name is checked with ".xml" appended, so validate_imagefile judges it as the file
        ' name it will become; more than 20 characters is rejected.
        If strmodname = "" Or Len(strmodname) > 20 Or validate_imagefile(strmodname & ".xml") = False Then
            MsgBox("Enter valid content module name, up to 20 alphanumeric characters, space, hyphen and underscore", MsgBoxStyle.Information, "Create content module")
            txtmodname.Focus()
            Exit Sub
        End If
        ' Convert.ToBoolean turns a cell that was never set (Nothing) into False, so the save goes
        ' on only if at least one row is ticked.
        If dgcontent.Rows.Cast(Of DataGridViewRow).Any(Function(gr) Convert.ToBoolean(gr.Cells(5).Value)) = False Then
            MsgBox("Please select the content for the module by checking include checkbox", MsgBoxStyle.Information, "Create content module")
            Exit Sub
        End If
        ' For example Level1 "Physics" and module "Unit 1" give "Physics_Unit 1.xml".
        Dim strfilename As String = strl1name & "_" & strmodname & ".xml"
        ' AndAlso skips the server check when the name is unchanged, so an edit saved under its
        ' own name overwrites its file without asking; in create mode strtmpmodname is empty, so
        ' the check always runs.
        If strmodname <> strtmpmodname AndAlso functo_ftpnotesfile("SubNotes/" & strfilename, WebRequestMethods.Ftp.GetFileSize) Then
            ' When the name is already taken, create mode refuses, while edit mode asks whether to
            ' replace the other module.
            If strtype = "cr" Then
                MsgBox("Content module name already exist give different name", MsgBoxStyle.Information, "Create content module")
                txtmodname.Focus()
                Exit Sub
            ElseIf MsgBox("Content module name already exist, Do you want to replace?", MsgBoxStyle.YesNo, "Content module name exist") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Me.Cursor = Cursors.WaitCursor
        If functo_save_module(strfilename) Then
            ' an edited module that is renamed leaves no file under its old name
            If strtype = "e" And strmodname <> strtmpmodname Then
                ' The old file is deleted only after the new upload has succeeded, so a failed
                ' save leaves the module under its old name.
                functo_ftpnotesfile("SubNotes/" & strl1name & "_" & strtmpmodname & ".xml", WebRequestMethods.Ftp.DeleteFile)
                ' Later saves from the same form then treat the new name as the module's own name.
                strtmpmodname = strmodname
            End If
            Me.Cursor = Cursors.Default
            MsgBox("Content module saved successfully", MsgBoxStyle.Information, "Create content module")
        Else
            Me.Cursor = Cursors.Default
            MsgBox("Could not upload the content module, please check", MsgBoxStyle.Information, "Create content module")
        End If
    End Sub

    ''' <summary>
    ''' Writes the module file and puts it on the server as SubNotes/&lt;Level1&gt;_&lt;module&gt;.xml.
    ''' </summary>
    Private Function functo_save_module(ByVal strfilename As String) As Boolean
        ' The file is built in the system temp folder under the name it will have on the server.
        Dim strfile As String = Path.GetTempPath() & strfilename
        write_modulefile(strfile)
        ' The result is whether the upload succeeded; the temporary file is deleted in either
        ' case.
        functo_save_module = functo_ftpnotesfile("SubNotes/" & strfilename, WebRequestMethods.Ftp.UploadFile, strfile)
        File.Delete(strfile)
    End Function

    ''' <summary>
    ''' One row per included content: Level1Name, Level2Name, Level3Name ("NA" for none) and NoteTitle, as
    ''' frmexportnotes.procto_readfrom_xmlfile reads them to mark the module's content in the export.
    ''' </summary>
    Private Sub write_modulefile(ByVal strfile As String)
        Dim dtmodule As New DataTable("SubNotes")
        ' The columns are added in this order, and the Rows.Add call below fills them by position.
        For Each strcolumn As String In {"Level1Name", "Level2Name", "Level3Name", "NoteTitle"}
            dtmodule.Columns.Add(strcolumn)
        Next
        For Each gr As DataGridViewRow In dgcontent.Rows
            If Convert.ToBoolean(gr.Cells(5).Value) Then
                ' Level1Name is the same on every row; the other three values are copied from grid
                ' cells 1 to 3.
                dtmodule.Rows.Add(strl1name, gr.Cells(1).Value, gr.Cells(2).Value, gr.Cells(3).Value)
            End If
        Next
        ' WriteXml writes each row as an element named after the table, "SubNotes".
        dtmodule.WriteXml(strfile)
    End Sub
End Class

Imports System.Xml

' Exports an exam as an .auth file: in mode 1 a local exam, in mode 2 an exam of the server's bank or one of its test
' modules. modexportexam.procto_export_exam does the work. The mode 2 callers set gblnpreview, cleared on close.
Public Class frmexportfiles
    Dim strexamtype As String = "Online"
    ''' <summary>
    ''' Exam numbers listed alongside the names; in mode 2 butok_Click reads the entry at the
    ''' selected list position.
    ''' </summary>
    Dim strexamnumbers() As String

    Private Sub frmexportfiles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If gstrmode = "2" Then
            lblcurserver.Text = "Currently using: " & functo_display_domainname()
            rdoonline.Checked = True
        Else
            lblcurserver.Visible = False
            lblexammode.Visible = False
            rdoonline.Visible = False
            rdooffline.Visible = False
            lblversnum.Visible = False
            txtversnum.Visible = False
        End If
        populate_examnames()
    End Sub

    Private Sub populate_examnames()
        cboexamname.Items.Clear()
        cboexamname.Items.AddRange(functoret_examnames(strexamtype, strexamnumbers))
        ' The module picker stays hidden until cboexamname_SelectedIndexChanged decides. Selecting
        ' index 0 after the clear raises that event for the first exam.
        lblsubtest.Visible = False
        cbosubtest.Visible = False
        If cboexamname.Items.Count <> 0 Then
            cboexamname.SelectedIndex = 0
        End If
    End Sub

    Private Sub rdoonline_Click(sender As Object, e As EventArgs) Handles rdoonline.Click
        strexamtype = "Online"
        populate_examnames()
    End Sub

    Private Sub rdooffline_Click(sender As Object, e As EventArgs) Handles rdooffline.Click
        strexamtype = "PPE"
        populate_examnames()
    End Sub

    ' Mode 2, online exams: the exam's test modules, from the SubTests.xml that functoret_subtestcount fetches.
    ' "Default" exports the whole exam.
    Private Sub cboexamname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboexamname.SelectedIndexChanged
        cbosubtest.Items.Clear()
        ' AndAlso keeps functoret_subtestcount from being called outside mode 2 online exams, and
        ' only a positive count leads to loading SubTests.xml.
        If gstrmode = "2" AndAlso strexamtype = "Online" AndAlso functoret_subtestcount(cboexamname.Text) > 0 Then
            Dim xmldoc As New XmlDocument
            xmldoc.Load(App_path() & "\SubTests.xml")
            cbosubtest.Items.Add("Default")
            ' Each child of the SubTestList root becomes one entry after "Default", which stays at
            ' index 0.
            For Each node As XmlNode In xmldoc.SelectSingleNode("SubTestList").ChildNodes
                cbosubtest.Items.Add(node.InnerText)
            Next
            cbosubtest.SelectedIndex = 0
        End If
        lblsubtest.Visible = cbosubtest.Items.Count > 0
        cbosubtest.Visible = cbosubtest.Items.Count > 0
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Dim intindex As Integer = cboexamname.SelectedIndex
        If intindex = -1 Then
            MsgBox("Please select the exam", MsgBoxStyle.Information, "Export Exam")
            Exit Sub
        End If
        If txtversnum.Text = "" Then
            txtversnum.Text = "1.0"
        End If
        ' A version must start with a digit, hold only digits and periods, and have at most one
        ' period. "2.1" passes, ".5" and "v1" fail the first test, and "1.2.3" fails the third.
        If Not txtversnum.Text Like "#*" OrElse txtversnum.Text Like "*[!0-9.]*" OrElse txtversnum.Text Like "*.*.*" Then
            MsgBox("Enter valid version number numeric and period is allowed", MsgBoxStyle.Information, "Export Exam")
            txtversnum.Text = ""
            txtversnum.Focus()
            Exit Sub
        End If
        ' The password is optional. When given, it must be 6 to 10 characters from letters, digits
        ' and _ @ # $ -, so "abc12" fails on length and "pass word" fails on the space.
        If txtexppassword.Text <> "" AndAlso (Len(txtexppassword.Text) < 6 OrElse Len(txtexppassword.Text) > 10 OrElse txtexppassword.Text Like "*[!A-Za-z0-9_@#$-]*") Then
            MsgBox("Enter valid export password, 6 to 10 characters, alphanumeric characters allowed", MsgBoxStyle.Information, "Export Exam")
            txtexppassword.Text = ""
            txtexppassword.Focus()
            Exit Sub
        End If
        Dim fbd As New FolderBrowserDialog
        fbd.SelectedPath = App_path()
        fbd.Description = "Select the folder to export the exam to"
        If fbd.ShowDialog() <> DialogResult.OK Then
            MsgBox("Operation cancelled", MsgBoxStyle.Information, "Export Exam")
            Exit Sub
        ElseIf fbd.SelectedPath = App_path() Then
            MsgBox("select a any folder or drive to export", MsgBoxStyle.Information, "Export Exam")
            Exit Sub
        End If
        ' These globals are read by procto_export_exam: version, password, folder, exam number and
        ' export mode.
        expversnum = txtversnum.Text
        exportpass = txtexppassword.Text
        gfoldername = gstrfoldernames(intindex)
        gstrexamnumber = ""
        ' The bound check leaves gstrexamnumber empty when the numbers array is shorter than the
        ' name list.
        If gstrmode = "2" AndAlso intindex <= UBound(strexamnumbers) Then
            gstrexamnumber = strexamnumbers(intindex)
        End If
        gstrexportmode = "mt"
        ' Only a real module (index above 0) switches to "st"; "Default" and a hidden, empty
        ' picker keep "mt".
        If cbosubtest.SelectedIndex > 0 Then
            gstrexportmode = "st"
            gstrsubtest = cbosubtest.Text
        End If
        Me.Cursor = Cursors.WaitCursor
        procto_export_exam(strexamtype, fbd.SelectedPath)
        Me.Cursor = Cursors.Default
        ' The reported path is built here from the chosen folder and gfoldername, not read back
        ' from the export.
        MsgBox("Exam is exported to " & IO.Path.Combine(fbd.SelectedPath, gfoldername & ".auth"), MsgBoxStyle.Information, "Export Exam")
        Me.Close()
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Also runs after the Me.Close that ends a successful export, since that reports UserClosing
    ''' too, so the password and version are cleared then as well.
    ''' </summary>
    Private Sub frmexportfiles_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                gblnpreview = False
                exportpass = ""
                expversnum = ""
        End Select
    End Sub
End Class

' Picks the exam whose question bank is edited: in mode 1 a local exam, opened in Frmauthor; in mode 2 one of the
' author's exams on the server, opened in frmauthorpenpaper. Both return to the hub when they close.
Public Class frmeditexam
    ''' <summary>
    ''' Bank whose exam names are listed: "Online" or "PPE". It changes only through the two radio
    ''' buttons, which are visible in mode 2 alone, so every other mode lists the "Online" bank.
    ''' </summary>
    Dim strexamtype As String = "Online"

    Private Sub frmeditexam_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If gstrmode = "2" Then
            lblcurserver.Text = "Currently using: " & functo_display_domainname()
            rdoonline.Checked = True
        Else
            lblcurserver.Visible = False
            lblexammode.Visible = False
            rdoonline.Visible = False
            rdooffline.Visible = False
        End If
        populate_examnames()
    End Sub

    Private Sub populate_examnames()
        cboexamname.Items.Clear()
        ' Selecting index 0 lets OK go ahead without a click. An empty bank leaves SelectedIndex
        ' at -1, which butok_Click turns into a prompt.
        cboexamname.Items.AddRange(functoret_examnames(strexamtype))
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

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        If cboexamname.SelectedIndex = -1 Then
            MsgBox("Please select the exam", MsgBoxStyle.Information, "Add/Edit Questions")
            Exit Sub
        End If
        ' The folder is taken by list position, so gstrfoldernames must hold one entry per listed
        ' exam, in the same order.
        gfoldername = gstrfoldernames(cboexamname.SelectedIndex)
        If gstrmode = "1" Then
            ' Mode 1 opens the local database connection before Frmauthor is shown.
            procto_accdatabase()
            Dim frmobj As New Frmauthor
            frmobj.Show()
        Else
            Dim frmobj As New frmauthorpenpaper
            frmobj.Show()
        End If
        Me.Dispose()
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel goes through Me.Close, which also reports UserClosing, so both the window's close box
    ''' and Cancel reopen the hub. Other close reasons just close the form.
    ''' </summary>
    Private Sub frmeditexam_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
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
End Class

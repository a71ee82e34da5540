''' <summary>
''' Collects FTP credentials, stores them in shared globals and saves them to a file in the program
''' data folder. Load clears the global cancel flag. OK checks both fields, trims and stores them,
''' writes the file and disposes the form. Cancel or a user close sets the cancel flag, so the
''' caller can tell the dialog was abandoned.
''' </summary>
Public Class frmftplogin
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        gblnftplogincancel = True
        Me.Close()
    End Sub

    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        ' Empty fields stop here with focus on the missing box, so nothing is stored or saved.
        If txtusername.Text = "" Then
            MsgBox("Please enter user name", MsgBoxStyle.Information, "FTP login")
            txtusername.Focus()
            Exit Sub
        End If
        If txtpassword.Text = "" Then
            MsgBox("Please enter password", MsgBoxStyle.Information, "FTP login")
            txtpassword.Focus()
            Exit Sub
        End If
        gstrserusername = txtusername.Text
        gstrserusername = Trim(gstrserusername)
        gstrserpasswd = txtpassword.Text
        gstrserpasswd = Trim(gstrserpasswd)
        ' The save runs only after the globals are set, because the file is built from them and
        ' not from the text boxes.
        procto_saveftplogintofile()
        Me.Dispose()
    End Sub
    Private Sub procto_saveftplogintofile()
        Dim strfilename As String = "ftplogin.enc"
        Dim strfilenamepath As String = App_programdatapath() & "\" & strfilename
        Dim strun As String = ""
        Dim strps As String = ""
        strun = gstrserusername
        strps = gstrserpasswd
        ' The old file is deleted first, so the file holds just the latest pair: the base64 user
        ' name on line one and the base64 password on line two.
        If System.IO.File.Exists(strfilenamepath) = True Then
            System.IO.File.Delete(strfilenamepath)
        End If
        Dim sw As New System.IO.StreamWriter(strfilenamepath)
        strun = base64Encode(strun)
        sw.WriteLine(strun)
        strps = base64Encode(strps)
        sw.WriteLine(strps)
        sw.Close()
    End Sub
    Private Sub frmftplogin_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                gblnftplogincancel = True
                Me.Dispose()
        End Select
    End Sub

    Private Sub frmftplogin_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        gblnftplogincancel = False
        Dim strdomain As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomain
    End Sub
End Class

Imports System.ComponentModel
Imports System.IO
Imports System.Net

Public Class frmDownload
    Public url As String
    Public DwCancel As Boolean
    Private WithEvents wclient As WebClient
    Private strdownloadfile As String

    ' The callers set url and call ShowDialog on the default instance, which is shown again on each
    ' check: every showing starts the download of url into the temp folder.
    Private Sub frmDownload_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        DwCancel = False
        ProgressBar1.Value = 0
        strdownloadfile = Path.Combine(Path.GetTempPath(), Path.GetFileName(New Uri(url).LocalPath))
        lblstatus.Text = "Downloading " & url
        wclient = New WebClient
        wclient.DownloadFileAsync(New Uri(url), strdownloadfile)
    End Sub

    Private Sub wclient_DownloadProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs) Handles wclient.DownloadProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
        lblstatus.Text = "Downloaded " & e.BytesReceived & " of " & e.TotalBytesToReceive & " bytes"
    End Sub

    ' The file goes to the DownloadedFileLink of the hub that opened this form, which runs it.
    Private Sub wclient_DownloadFileCompleted(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs) Handles wclient.DownloadFileCompleted
        If e.Cancelled Then
            DwCancel = True
        ElseIf e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Exclamation, "Download Updates")
            DwCancel = True
        Else
            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is frmaddexam Then CType(frm, frmaddexam).DownloadedFileLink = strdownloadfile
                If TypeOf frm Is frmauthoraddeditques Then CType(frm, frmauthoraddeditques).DownloadedFileLink = strdownloadfile
            Next
        End If
        wclient.Dispose()
        Me.Close()
    End Sub

    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        DwCancel = True
        wclient.CancelAsync()
    End Sub
End Class

''' <summary>
''' Shows the text handed to the constructor in txtlog when the form loads, and clears the shared
''' gblnpreview flag when the form closes for the UserClosing reason.
''' </summary>
Public Class frmexcelfileerrorlog
    Dim strtmptext As String
    Sub New(strtmptext1 As String)
        InitializeComponent()
        ' Kept in a field so that the Load handler can copy it into txtlog.
        strtmptext = strtmptext1
    End Sub
    Private Sub butclose_Click(sender As System.Object, e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmexcelfileerrorlog_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            ' Other close reasons, such as Windows shutdown, leave gblnpreview unchanged.
            Case CloseReason.UserClosing
                If gblnpreview = True Then
                    gblnpreview = False
                End If
        End Select
    End Sub

    Private Sub frmexcelfileerrorlog_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        txtlog.SelectionStart = 0
        txtlog.Text = strtmptext
    End Sub


End Class

' Shows the text given to the constructor and, when the user picks skip, skip all, overwrite or
' overwrite all, stores the matching lowercase word in the shared gstrdialogtext and closes.
Imports System.Windows.Forms
Public Class frmdialog
    Private strtmptext As String
    Public Sub New(ByVal strtmptext1 As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' The text is kept in a field because the label is filled only when the form loads, after
        ' construction.
        strtmptext = strtmptext1
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    '((CloseReason.UserClosing)) if X is clicked
    Private Sub frmdialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                e.Cancel = e.Cancel
        End Select
    End Sub
    Private Sub butskip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butskip.Click
        ' Only the four buttons write gstrdialogtext, so closing the form another way leaves its
        ' earlier value unchanged.
        gstrdialogtext = "skip"
        Me.Close()
    End Sub

    Private Sub butskipall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butskipall.Click
        gstrdialogtext = "skipall"
        Me.Close()
    End Sub

    Private Sub frmdialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbldialogtext.Text = strtmptext
    End Sub

    Private Sub butoverwrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butoverwrite.Click
        ' The stored words differ by the "all" suffix, so any code comparing them must match the
        ' exact strings.
        gstrdialogtext = "overwrite"
        Me.Close()
    End Sub

    Private Sub butoverwriteall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butoverwriteall.Click
        gstrdialogtext = "overwriteall"
        Me.Close()
    End Sub

End Class

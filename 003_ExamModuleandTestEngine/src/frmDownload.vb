Public Class frmDownload
    Inherits System.Windows.Forms.Form
    Public url As String
    Public DwCancel As Boolean
End Class

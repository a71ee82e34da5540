Public Class frmexaminfo
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal strtype As String)
    End Sub
End Class

Public Class frmgroupdetails
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal strtype As String, ByVal strdata As String)
    End Sub
End Class

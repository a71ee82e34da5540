Public Class frmpassword
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal strtype As String, ByVal strfile As String)
    End Sub
End Class

Public Class frmhtmleditor
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal strtext As String, ByVal strmode As String)
    End Sub
End Class

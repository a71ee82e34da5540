Public Class frmreviewnotes
    Inherits System.Windows.Forms.Form
End Class

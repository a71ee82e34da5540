Public Class frmabout
    Inherits System.Windows.Forms.Form
End Class

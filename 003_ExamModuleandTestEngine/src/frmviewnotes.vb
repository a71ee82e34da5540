Public Class frmviewnotes
    Inherits System.Windows.Forms.Form
End Class

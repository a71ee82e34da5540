Public Class Frmauthor
    Inherits System.Windows.Forms.Form
End Class

Public Class frmcategory
    Inherits System.Windows.Forms.Form
End Class

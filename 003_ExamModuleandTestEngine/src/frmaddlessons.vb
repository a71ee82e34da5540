Public Class frmaddlessons
    Inherits System.Windows.Forms.Form
End Class

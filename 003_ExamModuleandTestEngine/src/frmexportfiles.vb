Public Class frmexportfiles
    Inherits System.Windows.Forms.Form
End Class

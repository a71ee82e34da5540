Public Class frmmcsa
    Inherits System.Windows.Forms.Form
End Class

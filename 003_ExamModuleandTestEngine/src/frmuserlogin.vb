Public Class frmuserlogin
    Inherits System.Windows.Forms.Form
End Class

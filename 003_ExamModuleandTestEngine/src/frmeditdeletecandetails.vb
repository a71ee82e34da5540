Public Class frmeditdeletecandetails
    Inherits System.Windows.Forms.Form
End Class

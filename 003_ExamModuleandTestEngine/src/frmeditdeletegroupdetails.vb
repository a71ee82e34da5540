Public Class frmeditdeletegroupdetails
    Inherits System.Windows.Forms.Form
End Class

Public Class frmeditdeleteexamdet
    Inherits System.Windows.Forms.Form
End Class

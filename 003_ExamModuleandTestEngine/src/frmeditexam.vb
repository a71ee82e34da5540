Public Class frmeditexam
    Inherits System.Windows.Forms.Form
End Class

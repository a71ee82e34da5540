Public Class frmexampaperpen
    Inherits System.Windows.Forms.Form
End Class

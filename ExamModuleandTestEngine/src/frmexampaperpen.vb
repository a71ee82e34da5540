''' <summary>
''' The paper exam run that frmselnumques opens for the paper (PPE) bank. It is frmExam's run, whose
''' questions already come from the paper bank's preview (PaperExamScripts op 5, ModPPE).
''' </summary>
Public Class frmexampaperpen
    Inherits frmExam
End Class

' The answer box of a fill-in-the-blank question.
Public Class derivedTextBox
    Inherits TextBox
End Class

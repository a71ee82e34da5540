''' <summary>
''' Shows an explanation text in a text box. On Load it turns each doubled double-quote pair into a
''' single quote character and puts the caret at the start.
''' </summary>
Public Class frmflashcard
    Dim strexpln As String
    Public Sub New(strexpl As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strexpln = strexpl
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmflashcard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        strexpln = replace_doublequotes(strexpln)
        txtexpln.Text = strexpln
        txtexpln.SelectionStart = 0
    End Sub

    Private Function replace_doublequotes(strtmpstring As String)
        ' Each two quote characters in a row become one, so He said ""hi"" turns into He said
        ' "hi".
        Dim oldch As String = """"""
        Dim newch As String = """"
        strtmpstring = Replace(strtmpstring, oldch, newch)
        Return strtmpstring
    End Function
End Class

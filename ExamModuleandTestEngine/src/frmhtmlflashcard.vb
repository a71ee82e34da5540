''' <summary>
''' Shows an explanation in the embedded browser. The constructor stores the text. On load, doubled
''' quotes in it are collapsed to single ones, and the result replaces the empty
''' &lt;expln&gt;&lt;/expln&gt; tag in question.txt from the application folder. That page is
''' written to testexpln.html, which the browser then opens.
''' </summary>
Public Class frmhtmlflashcard
    Dim strexpln As String
    Public Sub New(ByVal strexpl As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strexpln = strexpl
    End Sub
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strold As String
        Dim strnew As String
        ' strold is two quote characters and strnew one, so a""b becomes a"b.
        strold = """" & """"
        strnew = """"
        strtmpstring = Replace(strtmpstring, strold, strnew)
        replace_doublequotes = strtmpstring
    End Function

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub


    Private Sub frmhtmlflashcard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim strcurtext As String
        strexpln = replace_doublequotes(strexpln)
        strcurtext = IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\question.txt")
        strcurtext = strcurtext.Replace("<expln></expln>", strexpln)
        Dim strfilename As String
        strfilename = My.Application.Info.DirectoryPath & "\testexpln.html"
        ' The page is written only when testexpln.html already exists. Otherwise the browser opens
        ' whatever file is at that path.
        If IO.File.Exists(strfilename) = True Then
            Dim objTextFile As IO.StreamWriter = New IO.StreamWriter(strfilename)

            objTextFile.Write(strcurtext)
            objTextFile.Close()
        End If
        WebBrowser1.Refresh()
        WebBrowser1.Navigate(My.Application.Info.DirectoryPath & "\testexpln.html")
    End Sub
End Class

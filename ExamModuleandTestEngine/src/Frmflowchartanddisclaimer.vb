''' <summary>
''' Shows one of three local HTML pages in a browser control and sets a matching window caption. The
''' page is chosen by a one-letter code passed to the constructor and read when the form loads.
''' </summary>
Public Class Frmflowchartanddisclaimer
    Private strtext As String

    Public Sub New(ByVal strtmptext As String)

        ' This call is required by the designer.
        InitializeComponent()
        strtext = strtmptext
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub Frmflowchartanddisclaimer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each path is built from the application folder, so the pages must sit beside the
        ' executable. A code other than f, d or h navigates nowhere and keeps the designer
        ' caption.
        If strtext = "f" Then
            WebBrowser1.Navigate(My.Application.Info.DirectoryPath & "\flowchart.html")
            Me.Text = "Flow Chart"
        ElseIf strtext = "d" Then
            WebBrowser1.Navigate(My.Application.Info.DirectoryPath & "\EULA.html")
            Me.Text = "Disclaimer"
        ElseIf strtext = "h" Then
            WebBrowser1.Navigate(My.Application.Info.DirectoryPath & "\checklist.html")
            Me.Text = "Checkhistory"
        End If
    End Sub
End Class

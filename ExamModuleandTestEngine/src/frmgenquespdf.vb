''' <summary>
''' Shows a generated question-paper HTML page in a browser control and passes it to a PDF
''' conversion routine. The constructor keeps a folder name relative to the application path. Load
''' uses that folder to find the page named after the global folder name. The print button sets the
''' page footer before printing.
''' </summary>
Public Class frmgenquespdf
    Private strtemppath As String
    Public Sub New(ByVal strtmppath As String)
        InitializeComponent()
        strtemppath = strtmppath
    End Sub
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub butprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprint.Click
        IESetupFooter()
        WebBrowser1.Print()
    End Sub
    Private Sub frmgenquespdf_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                WebBrowser1.Dispose()
        End Select
    End Sub

    Private Sub frmgenquespdf_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim strdomain As String = functo_display_domainname()
        Dim strhtmlname As String = gfoldername & "_questpaper"


        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomain

        Dim strgetstudentanswer As String
        strgetstudentanswer = App_path() & "\" & strtemppath & "\" & strhtmlname & ".html"
        ' If the page is missing, the form stays open with no content; otherwise it navigates,
        ' converts and closes itself.
        If System.IO.File.Exists(strgetstudentanswer) = True Then
            WebBrowser1.Navigate(strgetstudentanswer)
            ModPPE.procto_convert_topdf()
            Me.Close()
        End If
    End Sub
End Class

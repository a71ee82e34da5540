' Displays a stored HTML explanation page in a browser control for printing. Load joins the
' constructor's folder name under App_path() and navigates only if testexpln.html exists there.
' Printing applies the header and footer setup first, then closes the form.
Imports System.IO

Public Class frmexportpdf

    ''' <summary>
    ''' Folder name below App_path(), set by the constructor; Load needs it to find testexpln.html.
    ''' </summary>
    Dim strtmppath As String
    Public Sub New(strtmpques As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strtmppath = strtmpques

    End Sub

    Private Sub frmexportpdf_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim strdomainname As String
        strdomainname = functo_display_domainname()

        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strdomainname
        Dim strhpath As String
        strhpath = App_path() & "\" & strtmppath & "\testexpln.html"
        If System.IO.File.Exists(strhpath) = True Then
            WebBrowser1.Navigate(strhpath)
        Else

        End If
    End Sub

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmexportpdf_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' Only a close started by the user clears the global preview flag; other close
                ' reasons leave it unchanged.
                If gblnpreview = True Then
                    gblnpreview = False
                End If
        End Select
    End Sub

    Private Sub butprint_Click(sender As Object, e As EventArgs) Handles butprint.Click
        IESetupFooter() 'short cuts for header and footer in IE
        Me.WebBrowser1.Print()
        Me.Close()
    End Sub

    Private Sub butclose_Click_1(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
End Class

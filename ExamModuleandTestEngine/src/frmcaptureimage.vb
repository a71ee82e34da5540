' Loads a PDF from a folder under the application path into a viewer that fills the form, then
' saves a JPEG image of the form's window to that same folder and closes the form. The constructor
' supplies the PDF, folder and image names. The load handler shows the PDF and starts the timer,
' and the tick handler does the capture and close.
Imports System.IO
Imports System.Threading

Imports dllConvertDB
Imports System.Drawing.Imaging
Public Class frmcaptureimage
    Dim strpdffilename As String = ""
    Dim strtempfoldername As String
    Dim strimgname As String
    Public Sub New(ByVal strtmpfilepath As String, ByVal strtmpfoldername As String, ByVal strtmpimgname As String)

        InitializeComponent()
        strpdffilename = strtmpfilepath
        strtempfoldername = strtmpfoldername
        strimgname = strtmpimgname
    End Sub
    Private Sub frmcaptureimage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        display_pdfques()
        Timer1.Enabled = True
        Timer1.Start()

    End Sub
    Private Sub display_pdfques()
        Me.PdfViewerControl1.Visible = True
        Me.PdfViewerControl1.Dock = DockStyle.Fill
        PdfViewerControl1.ToolbarSettings.OpenButton.IsEnabled = False
        PdfViewerControl1.ToolbarSettings.SaveButton.IsEnabled = False
        PdfViewerControl1.ToolbarSettings.PrintButton.IsEnabled = False
        ' The PDF path is the application path, the folder name and the file name, joined with
        ' backslashes.
        PdfViewerControl1.Load(Modcon.App_path & "\" & strtempfoldername & "\" & strpdffilename)
        ' Blocks the UI thread for one second while the form is still loading.
        Thread.Sleep(1000)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping the timer first means a later tick cannot capture again or close the form
        ' twice.
        Timer1.Stop()
        capture_screen()
        Me.PdfViewerControl1.Visible = False
        Me.Close()
    End Sub
    Private Sub capture_screen()
        ' The image path is built the same way as the PDF path, so both files end up in one
        ' folder.
        Dim objscrgrb As New dllscreencapture.ScreenCapture
        Dim strpath As String
        strpath = Modcon.App_path & "\" & strtempfoldername & "\" & strimgname
        objscrgrb.CaptureWindowToFile(Me.Handle, strpath, ImageFormat.Jpeg)
    End Sub

    ''' <summary>
    ''' Returns False for a missing file because the return value is never set in that case and a
    ''' Boolean defaults to False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If File.Exists(strfname) Then
            checkfor_fileexists = True
        End If
    End Function

    Private Sub procto_delete_file(ByVal strfname As String)
        ' Deletes only an existing file, so a missing path is silently ignored.
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub

End Class

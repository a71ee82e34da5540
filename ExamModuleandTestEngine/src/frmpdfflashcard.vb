' Shows a PDF, named by the constructor's string and found under Modcon.App_path, in a viewer that
' fills the form, and disposes the viewer when the user closes the form.
Imports Syncfusion.Windows.Forms.PdfViewer
Imports System.Windows.Forms
Imports System.IO
Public Class frmpdfflashcard
    ''' <summary>
    ''' Holds the file name relative to Modcon.App_path; it is set once in the constructor and read
    ''' only when the form loads.
    ''' </summary>
    Dim strexpln As String

    Public Sub New(ByVal strexpl As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strexpln = strexpl
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()

    End Sub

    Private Sub frmpdfflashcard_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            ' Only a close started by the user disposes the viewer and form here; closes for other
            ' reasons skip this block.
            Case CloseReason.UserClosing

                Me.PdfViewerControl1.Visible = False
                Me.PdfViewerControl1.Dispose()
                Me.Dispose() 'instead of Me.Close
        End Select
    End Sub


    Private Sub frmpdfflashcard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.PdfViewerControl1.Visible = True
            Me.PdfViewerControl1.Dock = DockStyle.Fill
            ' With open, save and print disabled, the user can only view the document loaded
            ' below.
            PdfViewerControl1.ToolbarSettings.OpenButton.IsEnabled = False
            PdfViewerControl1.ToolbarSettings.SaveButton.IsEnabled = False
            PdfViewerControl1.ToolbarSettings.PrintButton.IsEnabled = False
            ' Specify the document path.
            PdfViewerControl1.Load(Modcon.App_path & "\" & strexpln)
        Catch exp As System.Runtime.InteropServices.COMException
            ' Only COM errors are caught: their message is shown and the form stays open.
            MsgBox(exp.Message)
        End Try
    End Sub
End Class

Partial Public Class PDFViewer
    ''' <summary>
    ''' File name relative to App_path(); Loaded reads it together with blnann, so both properties
    ''' must be set before the control loads.
    ''' </summary>
    Private strpdffilepath As String
    Private blnann As Boolean

    Private Sub UserControl_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim strpdfpath As String = ""
        ' With annotation on, the original is opened in free-text mode; for example, "a.pdf" loads
        ' from App_path()\a.pdf.
        If blnann = True Then
            pdfViewer.AnnotationMode = Syncfusion.Windows.PdfViewer.PdfDocumentView.PdfViewerAnnotationMode.FreeText
            strpdfpath = App_path() & "\" & strpdffilepath
            pdfViewer.Load(strpdfpath)
        Else
            ' Viewing mode opens the copy in corrected_anspaper and hides the annotation and file
            ' toolbar tools.
            strpdfpath = App_path() & "\corrected_anspaper\" & strpdffilepath
            pdfViewer.Load(strpdfpath)
            pdfViewer.AnnotationMode = Syncfusion.Windows.PdfViewer.PdfDocumentView.PdfViewerAnnotationMode.None
            pdfViewer.ToolbarSettings.ShowAnnotationTools = False
            pdfViewer.ToolbarSettings.ShowFileTools = False
        End If
    End Sub
    Private Sub pdfViewer_FreeTextAnnotationChanged(ByVal sender As Object, ByVal e As Syncfusion.Windows.PdfViewer.FreeTextAnnotationChangedEventArgs)

    End Sub
    Public Sub save_pdf()
        Dim strfilepath As String
        ' Always writes into corrected_anspaper under the same name, whichever mode loaded the
        ' file, so viewing mode later opens this saved copy.
        strfilepath = App_path() & "\corrected_anspaper\" & strpdffilepath
        pdfViewer.Save(strfilepath)
    End Sub

    ' to get or set path in form
    Public Property PDF_Filepath() As String
        Get
            Return strpdffilepath
        End Get
        Set(ByVal value As String)
            strpdffilepath = value
        End Set
    End Property
    ' to get or set annotation status
    Public Property pdf_annotation() As Boolean
        Get
            Return blnann
        End Get
        Set(ByVal value As Boolean)
            blnann = value
        End Set
    End Property
End Class

' Stand-in for the WPF PDF viewer of the Syncfusion suite (paid licence, not to be had here).
' It holds only the members that PDFViewer.xaml and PDFViewer.xaml.vb use. It renders nothing:
' WPF does not run on Mono. Load remembers the document and Save writes it to the new path.
Imports System.IO

Namespace Syncfusion.Windows.PdfViewer

    Public Class PdfViewerControl
        Inherits System.Windows.Controls.Control

        Private strloadedpath As String

        Public Property AnnotationMode As PdfDocumentView.PdfViewerAnnotationMode
        Public ReadOnly Property ToolbarSettings As New PdfViewerToolbarSettings()

        Public Sub Load(ByVal filePath As String)
            strloadedpath = filePath
        End Sub

        Public Sub Save(ByVal filePath As String)
            If Not String.Equals(Path.GetFullPath(strloadedpath), Path.GetFullPath(filePath)) Then
                File.Copy(strloadedpath, filePath, True)
            End If
        End Sub
    End Class

    Public Class PdfViewerToolbarSettings
        Public Property ShowAnnotationTools As Boolean = True
        Public Property ShowFileTools As Boolean = True
    End Class

    Public Class PdfDocumentView
        Public Enum PdfViewerAnnotationMode
            None
            FreeText
        End Enum
    End Class

    Public Class FreeTextAnnotationChangedEventArgs
        Inherits EventArgs
    End Class

End Namespace

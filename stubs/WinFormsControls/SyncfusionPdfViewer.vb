' Stand-in for the Syncfusion WinForms PDF viewer (paid licence, not to be had here): a plain
' Control with the members that the designers and forms set. It is no renderer: Load keeps the
' file and the control paints its name and page count, so a form that shows a PDF still opens.
Imports System.Drawing
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace Syncfusion.Windows.Forms.PdfViewer

    Public Enum PdfViewerCursorMode
        SelectTool
        HandTool
        MarqueeZoom
    End Enum

    Public Enum VisualStyle
        [Default]
        Metro
        Office2016White
    End Enum

    Public Enum ZoomMode
        [Default]
        FitPage
        FitWidth
    End Enum

    Public Class MessageBoxSettings
        Public Property EnableNotification As Boolean
    End Class

    Public Class TextSearchSettings
        Public Property CurrentInstanceColor As Color
        Public Property OtherInstanceColor As Color
        Public Property HighlightAllInstance As Boolean
    End Class

    Public Class ToolbarItem
        Public Property IsEnabled As Boolean = True
    End Class

    Public Class PdfViewerToolbarSettings
        Public ReadOnly Property OpenButton As New ToolbarItem()
        Public ReadOnly Property SaveButton As New ToolbarItem()
        Public ReadOnly Property PrintButton As New ToolbarItem()
    End Class

    Public Class PdfViewerControl
        Inherits Control

        Private strfilepath As String = ""
        Private intpages As Integer

        ''' <summary>
        ''' These properties only keep their values in this stub, whereas Syncfusion's viewer
        ''' applies them to its toolbar, zoom, scrolling and search.
        ''' </summary>
        Public Property CursorMode As PdfViewerCursorMode
        Public Property EnableContextMenu As Boolean
        Public Property EnableNotificationBar As Boolean
        Public Property HorizontalScrollOffset As Integer
        Public Property VerticalScrollOffset As Integer
        Public Property IsBookmarkEnabled As Boolean
        Public Property IsTextSearchEnabled As Boolean
        Public Property IsTextSelectionEnabled As Boolean
        Public Property MessageBoxSettings As MessageBoxSettings
        Public Property MinimumZoomPercentage As Integer
        Public Property PageBorderThickness As Integer
        Public Property ReferencePath As String
        Public Property ScrollDisplacementValue As Integer
        Public Property ShowHorizontalScrollBar As Boolean
        Public Property ShowToolBar As Boolean
        Public Property ShowVerticalScrollBar As Boolean
        Public Property SpaceBetweenPages As Integer
        Public Property TextSearchSettings As TextSearchSettings
        Public Property ThemeName As String
        Public Property VisualStyle As VisualStyle
        Public Property ZoomMode As ZoomMode
        Public ReadOnly Property ToolbarSettings As New PdfViewerToolbarSettings()

        Public Sub New()
            BackColor = Color.White
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Sub Load(ByVal filePath As String)
            strfilepath = filePath
            Dim strtext = File.ReadAllText(filePath, System.Text.Encoding.GetEncoding(28591))
            ' The page count comes from matching "/Type /Page" in the raw file text, not from
            ' parsing the document as Syncfusion's viewer does.
            intpages = Regex.Matches(strtext, "/Type\s*/Page[^s]").Count
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If strfilepath <> "" Then
                e.Graphics.DrawString(Path.GetFileName(strfilepath) & " (" & intpages & " page(s))", Font, Brushes.Black, 8, 8)
            End If
        End Sub
    End Class

End Namespace

' Declares a designer-generated Windows Forms exam screen. It holds navigation, answer, caption
' and exhibit controls, a web browser and a PDF viewer, plus private state for the current
' question, its type, exhibit paths, authorship names, layout measurements and a question
' DataTable. The constructor builds the form through InitializeComponent, and Dispose releases the
' component container before the base form. Option Strict Off permits late binding and implicit
' narrowing conversions throughout the class.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports System.Resources
Imports Syncfusion.Windows.Forms.PdfViewer
Imports Syncfusion.Windows.Forms.PdfViewer.Commands
Imports Syncfusion.Windows.Forms.PdfViewer.PdfViewerBase
Imports Syncfusion.Windows.Forms.Tools
Imports System.Data
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmExam
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panelnavigation As System.Windows.Forms.Panel

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with Handles clauses, and the binding
    ''' follows whatever control is assigned to the field.
    ''' </summary>
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butshowans As System.Windows.Forms.Button
    Friend WithEvents butprev As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butexit As System.Windows.Forms.Button
    Friend WithEvents butsimulator As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butflashcard As System.Windows.Forms.Button
    Friend WithEvents lblquestionid As System.Windows.Forms.Label
    Friend WithEvents lblqidslno As System.Windows.Forms.Label
    Friend WithEvents lblqid As System.Windows.Forms.Label
    Friend WithEvents lblqussrno As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelansoption As System.Windows.Forms.Panel
    Friend WithEvents lblselquesnum As System.Windows.Forms.Label
    Friend WithEvents panelques As System.Windows.Forms.Panel
    Friend WithEvents lblcaption As System.Windows.Forms.Label
    Friend WithEvents picdragdropcorans1 As System.Windows.Forms.PictureBox
    Friend WithEvents picdragdropcorans As System.Windows.Forms.PictureBox
    Friend WithEvents pictestletques As System.Windows.Forms.PictureBox
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents butaudiovideoexpln As System.Windows.Forms.Button
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents lbleditedby As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As Label
    Friend WithEvents PdfViewerControl1 As PdfViewerControl

    ''' <summary>
    ''' Short holds only -32768 to 32767, so an index past that overflows.
    ''' </summary>
    Dim mintCurQuesInd As Short
    Dim intansopt As Integer
    Dim strQuestType As String
    Dim strexhibitpath As String
    Dim strflashcard As String
    Dim IntPrevQuestionId As Short
    ''' <summary>
    ''' These are the standard Win32 WM_SIZE message code and its restored, minimized and maximized
    ''' wParam values. The untyped constants take Integer from their literals.
    ''' </summary>
    Const SIZE_RESTORED As Integer = 0
    Const WM_SIZE = &H5
    Const SIZE_MINIMIZED = 1
    Const SIZE_MAXIMIZED = 2
    ''' <summary>
    ''' Both names are unsized String arrays and stay Nothing until they are assigned or ReDim'd.
    ''' </summary>
    Dim strtmpans(), strtmpques() As String
    ''' <summary>
    ''' One As clause types every name in the list, so all three of these declarations give each name
    ''' the stated type.
    ''' </summary>
    Dim blnexpln, blnshans As Boolean
    ''' <summary>
    ''' These four start as Nothing, while the strings below start as empty strings.
    ''' </summary>
    Dim strenteredby, streditedby, stradminname, strauthname As String
    Dim strpdfques As String
    Dim straudvidfile As String = ""
    Dim straudvidexpln As String = ""
    Dim strquesdet As String = ""
    Dim strsubqtype As String = ""
    Dim ctrlleft As Integer = 0
    Dim ctrltop As Integer = 0
    Dim ctrlheight As Integer = 0
    Dim intlblcnt As Integer = 0
    ''' <summary>
    ''' Int16 is the same type as Short.
    ''' </summary>
    Dim IntDragNo As Int16
    ''' <summary>
    ''' All four are Integer and start at zero.
    ''' </summary>
    Dim mxquswt, mxqusht, mxanswt, mxansht As Integer
    Dim tmpmaxquslen As Integer = 0
    Dim tmpmaxanslen As Integer = 0
    Dim dtques As DataTable

    ''' <summary>
    ''' The WithEvents control fields are Nothing until InitializeComponent runs, so any setup that
    ''' touches them must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form dispose even if disposing the container throws.
        Try
            ' When disposing is False, the call comes from finalization, so managed components are
            ' left alone. The Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

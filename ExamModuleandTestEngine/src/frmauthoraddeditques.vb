' Partial Windows Forms class holding the designer half of the question authoring form, which
' declares its controls, menu items and some working state. The constructor runs
' InitializeComponent to build the controls. Dispose releases them through the components
' container before handing off to the base form. The fields are declared WithEvents, so Handles
' clauses elsewhere in the class can attach handlers to their events.
#Region "Imports"
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports dllConvertDB
Imports Syncfusion.Pdf
Imports dllConvertDBLesson

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmauthoraddeditques
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the component container
        ' throws, so the form's own handle is still released.
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects may already be finalized, so the container is only disposed on an explicit
            ' Dispose call.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Being WithEvents, each control field detaches its Handles-bound handlers from the old object
    ''' and attaches them to the new one whenever it is reassigned.
    ''' </summary>
    Friend WithEvents butexportpdf As System.Windows.Forms.Button
    Friend WithEvents mnuexprtexam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents butcorrectPPEExam As System.Windows.Forms.Button
    Friend WithEvents buteditsubgroup As System.Windows.Forms.Button
    Friend WithEvents butaddsubgroup As System.Windows.Forms.Button
    Friend WithEvents buteditsec As System.Windows.Forms.Button
    Friend WithEvents butaddsection As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ExamModuleOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucreatetestmod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuedittestmod As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtherOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuaddsubgroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnueditsubgroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SectionOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuaddsec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnueditsec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuviewcandlog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexportpdf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucorrectppeexam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblviewlog As System.Windows.Forms.LinkLabel

    ''' <summary>
    ''' Public and starting as an empty string, so outside code can read it without a Nothing check
    ''' before anything sets it.
    ''' </summary>
    Public DownloadedFileLink As String = ""
    Dim strexmessage As String
    Dim blnskipoverwriteall As Boolean
    ''' <summary>
    ''' Three of these arrays are Nothing until something assigns them, so code that reads them must
    ''' check for Nothing or size them first. strcandemailidarr starts with its one empty slot: an
    ''' account with no candidates yet has none to compare an import with.
    ''' </summary>
    Dim strcanduseridarr() As String
    Dim strcandemailidarr(0) As String
    Dim strcanduseridarr1() As String
    Dim strcandemailidarr1() As String
    Dim progcnt As Integer

    ''' <summary>
    ''' WithEvents lets Handles clauses receive the events this restore object raises, but only once
    ''' an instance has been assigned to the field.
    ''' </summary>
    Dim WithEvents objclsrestore As clsrestrorebackup

    ''' <summary>
    ''' InitializeComponent must run first, because until it does the WithEvents control fields are
    ''' Nothing and any code touching them would fail.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class

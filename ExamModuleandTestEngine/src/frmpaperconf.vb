' Declares a Windows Forms dialog class. Its fields hold the controls built by the designer (text
' boxes, labels, panels, grids, check boxes and buttons), several control arrays and a grid that
' start out as Nothing, and data tables, indexes and strings shared by the form's methods. The
' constructor calls InitializeComponent, and Dispose releases the component container before
' handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmpaperconf
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base form's Dispose run even if disposing the component
        ' container throws, so the form's own resources are still released.
        Try
            ' When disposing is False the call comes from the finalizer, so managed objects such
            ' as the container are left alone; the Nothing check covers a form whose container was
            ' never created.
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
    ''' WithEvents lets methods handle these controls' events through Handles clauses, and assigning
    ''' a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents lblcurserver As Windows.Forms.Label
    Friend WithEvents lbltemptext As Windows.Forms.Label
    Friend WithEvents panelexamconf As Windows.Forms.Panel
    Friend WithEvents txtmaxscore As Windows.Forms.TextBox
    Friend WithEvents txtmaxtime As Windows.Forms.TextBox
    Friend WithEvents txtpasspercentage As Windows.Forms.TextBox
    Friend WithEvents txtnoofsections As Windows.Forms.TextBox
    Friend WithEvents txtsubjectname As Windows.Forms.TextBox
    Friend WithEvents lblmaxscore As Windows.Forms.Label
    Friend WithEvents lblmaxtime As Windows.Forms.Label
    Friend WithEvents lblpassperc As Windows.Forms.Label
    Friend WithEvents lblnumofsec As Windows.Forms.Label
    Friend WithEvents lblsubname As Windows.Forms.Label
    Friend WithEvents butshowdef As Windows.Forms.Button
    Friend WithEvents txtclasstitle As Windows.Forms.TextBox
    Friend WithEvents lblclasstitle As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents txtexamtitle As Windows.Forms.TextBox
    Friend WithEvents cbonumofsections As Windows.Forms.ComboBox
    Friend WithEvents lblsecconf As Windows.Forms.Label
    Friend WithEvents panelnoofsec As Windows.Forms.Panel
    Friend WithEvents lblnumsections As Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents dgqus As Windows.Forms.DataGridView
    Friend WithEvents lblgrdtitle As Windows.Forms.Label
    Friend WithEvents butsavequs As Windows.Forms.Button
    Friend WithEvents txtinstructions As Windows.Forms.TextBox
    Friend WithEvents lblinstructions As Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As Windows.Forms.TableLayoutPanel
    Friend WithEvents panelselques As Windows.Forms.Panel
    Friend WithEvents dgqusselected As Windows.Forms.DataGridView
    Friend WithEvents Column1 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents butupdateandclose As Windows.Forms.Button
    Friend WithEvents butclose As Windows.Forms.Button
    Friend WithEvents ToolTip1 As Windows.Forms.ToolTip
    Friend WithEvents Column4 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents chkvideocasting As Windows.Forms.CheckBox
    Friend WithEvents chkimagecasting As Windows.Forms.CheckBox
    Friend WithEvents chkotp As Windows.Forms.CheckBox
    Friend WithEvents chkgeoloc As Windows.Forms.CheckBox
    Friend WithEvents panelsecdet As Windows.Forms.Panel
    Friend WithEvents panelsectitle As Windows.Forms.TableLayoutPanel
    Friend WithEvents txtmintime As Windows.Forms.TextBox
    Friend WithEvents lblmintime As Windows.Forms.Label

    ''' <summary>
    ''' These arrays are declared without a size and stay Nothing until assigned or ReDim'd, so
    ''' indexing one before that throws NullReferenceException; lacking WithEvents, their controls
    ''' need AddHandler before their events reach this form.
    ''' </summary>
    Private txtsec() As TextBox
    Private lblsec() As Label
    Private txtnumques() As TextBox
    Private lblnumques() As Label
    Private butselqus() As Button
    Private chkbitsenabled() As CheckBox
    Private dgbitqus As DataGridView
    Private gintind As Integer
    Private gstrtag As String
    Private intrindex As Integer
    Private dtexamconf As DataTable
    Private dtqus As DataTable
    ''' <summary>
    ''' Only dsqus and dtQuestionsstls are created along with the form; the other tables stay
    ''' Nothing until a method assigns them.
    ''' </summary>
    Private dsqus As New DataSet
    Private dtsec As DataTable
    Private dtsecbit As DataTable
    Private dtQuestionsstls As New DataTable
    Private stradminid As String = ""

    ''' <summary>
    ''' InitializeComponent must run before any control field is read, since until then those fields
    ''' are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class

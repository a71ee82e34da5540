' Windows Forms dialog that declares its controls and the form-level data tables, strings and
' flags. Because these are fields, every method of the class can read them between calls. The
' constructor builds the controls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmauthorpenpaper
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally clause makes the base form's disposal run even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on explicit disposal, not during finalization, and
            ' only if one was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rdohtmltype As System.Windows.Forms.RadioButton
    Friend WithEvents rdomcma As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents butimportques As System.Windows.Forms.Button
    Friend WithEvents butexportques As System.Windows.Forms.Button
    Friend WithEvents butdeleteduplicates As System.Windows.Forms.Button
    Friend WithEvents butviewlog As System.Windows.Forms.Button
    Friend WithEvents lbldownloadexcelfile As System.Windows.Forms.LinkLabel
    Friend WithEvents txtdescription As System.Windows.Forms.TextBox

    Dim objwriter As System.IO.StreamWriter

    Dim dtexamconf, dtpapersecconf, dtpapersecbitconf, dtUniqRecords, dtques As DataTable
    ''' <summary>
    ''' These strings start as empty rather than Nothing, so they can be concatenated or compared
    ''' before any assignment.
    ''' </summary>
    Dim strtempfoldername As String = ""

    Dim intauthcnt As Integer

    Dim strexcelext As String
    Dim blnskipoverwriteall As Boolean
    Dim strcatarr, strsubcatarr As String()
    Dim strexmessage As String = ""
    Dim strtmpimgfiles() As String

    Dim strquesttype As String

    ''' <summary>
    ''' InitializeComponent assigns the WithEvents fields, which attaches their Handles-clause event
    ''' handlers, so the controls are wired before the caller receives the form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class

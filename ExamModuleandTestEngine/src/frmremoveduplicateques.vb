Imports System.IO
Imports System.Net
Imports System.Text
''' <summary>
''' Lists the questions of the paper bank of gfoldername that repeat an earlier question, found as
''' ModPPE.check_duplicate_PPEquesexists finds them (the same text ignoring case, HT by its text
''' alone), and deletes them (PaperExamScripts op 10). The first of each repeated question stays.
''' </summary>
Public Class frmremoveduplicateques
    Dim strbanktype As String

    Public Sub New(ByVal strtype As String)
        InitializeComponent()
        strbanktype = strtype
    End Sub

    Private Sub frmremoveduplicateques_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        display_duplicates()
    End Sub

    Private Sub display_duplicates()
        Dim dtquestions As DataTable
        Dim strques As String
        dgduplicates.Rows.Clear()
        fetch_quscsvfile(gfoldername)
        dtquestions = get_quesfrom_csv()
        For i As Integer = 0 To dtquestions.Rows.Count - 1
            strques = functoret_questext(dtquestions.Rows(i))
            For j As Integer = 0 To i - 1
                If strques.Equals(functoret_questext(dtquestions.Rows(j)), StringComparison.OrdinalIgnoreCase) Then
                    dgduplicates.Rows.Add(dtquestions.Rows(i)("QId"), dtquestions.Rows(i)("QName"), dtquestions.Rows(i)("QType"))
                    Exit For
                End If
            Next
        Next
        butdelete.Enabled = dgduplicates.Rows.Count > 0
    End Sub

    Private Function functoret_questext(ByVal drques As DataRow) As String
        Dim strques As String = IIf(IsDBNull(drques("QName")), "NA", drques("QName"))
        If IIf(IsDBNull(drques("QType")), "NA", drques("QType")) = "HT" Then
            strques = modexportexam.HTMLToText(strques)
        End If
        Return strques
    End Function

    ''' <summary>
    ''' Each delete moves the later questions up one place, so the duplicates go from the last one.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        Dim intqid As Integer
        Me.Cursor = Cursors.WaitCursor
        For i As Integer = dgduplicates.Rows.Count - 1 To 0 Step -1
            intqid = dgduplicates.Rows(i).Cells(0).Value
            If Not procto_delete_question(intqid) Then
                Me.Cursor = Cursors.Default
                MsgBox("Could not delete question " & intqid, MsgBoxStyle.Information, "Delete duplicates")
                display_duplicates()
                Exit Sub
            End If
        Next
        display_duplicates()
        Me.Cursor = Cursors.Default
        MsgBox("Duplicate questions are deleted", MsgBoxStyle.Information, "Delete duplicates")
    End Sub

    ''' <summary>
    ''' A reply of "5" is a deleted question; "1" to "4" name the step that failed.
    ''' </summary>
    Private Function procto_delete_question(ByVal intqid As Integer) As Boolean
        Dim strreply As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                strreply = functoret_serverreply("PaperExamScripts.php", "&op=10&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & intqid & "&as=" & gstrmode)
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return strreply = "5"
    End Function

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The paper bank's hub hid itself when it opened this form; a new one shows the bank as it now is.
    ''' </summary>
    Private Sub frmremoveduplicateques_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If strbanktype = "PPE" Then
                Dim objauthor As New frmauthorpenpaper
                objauthor.Show()
            End If
            Me.Dispose()
        End If
    End Sub

End Class

Imports System.IO

' The local exams (mode 1): Edit opens the exam's details in frmexaminfo("e"), Delete removes the exam's folder.
Public Class frmeditdeleteexamdet

    Private Sub frmeditdeleteexamdet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        fill_exams_ingrid()
    End Sub

    ' One row an exam, in the order of gstrfoldernames.
    Private Sub fill_exams_ingrid()
        Dim strexamnames() As String = functoret_examnames("")
        dgexamdetails.Rows.Clear()
        ' An empty name array has UBound -1, so the loop adds no rows.
        For icntr As Integer = 0 To UBound(strexamnames)
            ' Column 0 is a 1-based serial. The row index is later used directly as the index into
            ' gstrfoldernames, so the grid order must not change.
            dgexamdetails.Rows.Add(icntr + 1, strexamnames(icntr))
        Next
    End Sub

    ' The selected row, or -1 after saying why there is none.
    Private Function functoret_selectedrow(ByVal strtitle As String) As Integer
        If dgexamdetails.Rows.Count = 0 Then
            MsgBox("Exams are not found", MsgBoxStyle.Information, strtitle)
            Return -1
        ElseIf dgexamdetails.SelectedRows.Count = 0 Then
            MsgBox("Please select an exam", MsgBoxStyle.Information, strtitle)
            Return -1
        End If
        ' When several rows are selected, only the first entry of SelectedRows is used.
        Return dgexamdetails.SelectedRows(0).Index
    End Function

    Private Sub butedit_Click(sender As Object, e As EventArgs) Handles butedit.Click
        Dim row As Integer = functoret_selectedrow("Edit exam")
        If row > -1 Then
            ' gfoldername is set before frmexaminfo is created, so that form opens on the chosen
            ' exam.
            gfoldername = gstrfoldernames(row)
            Dim frmobj As New frmexaminfo("e")
            frmobj.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub butdelete_Click(sender As Object, e As EventArgs) Handles butdelete.Click
        Dim row As Integer = functoret_selectedrow("Delete exam")
        If row > -1 AndAlso MsgBox("Do you want to delete this exam ?", MsgBoxStyle.YesNo, "Delete exam") = MsgBoxResult.Yes Then
            ' The shared connection is closed and cleared first, so it holds nothing open while
            ' the folder is removed.
            If Not con Is Nothing Then
                con.Close()
                con = Nothing
            End If
            ' The folder is deleted recursively with all its contents, and then the grid is
            ' rebuilt so that rows and folder names line up again.
            Directory.Delete(App_path() & "\" & gstrfoldernames(row), True)
            fill_exams_ingrid()
        End If
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub frmeditdeleteexamdet_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            ' Every user close, including the Close button's Me.Close, reopens frmaddexam.
            Case CloseReason.UserClosing
                Dim frmobj As New frmaddexam
                frmobj.Show()
                Me.Dispose()
        End Select
    End Sub
End Class

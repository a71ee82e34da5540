Imports System.Xml

Public Class frmeditdeletecandetails

    Private Sub frmeditdeletecandetails_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gstrmode = "1" Then
                    Dim frmobj As New frmaddexam
                    frmobj.Show()
                    Me.Dispose()
                ElseIf gstrmode = "2" Then
                    Dim frmobj As New frmauthoraddeditques
                    frmobj.Show()
                    Me.Dispose()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The server label stays empty in mode "1"; only mode "2" shows which server is in use before
    ''' the list loads.
    ''' </summary>
    Private Sub frmeditdeletecandetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblcurserver.Text = ""
        If gstrmode = "2" Then
            lblcurserver.Text = "Currently using: " + functo_display_domainname()
        End If
        populate_canddetails()
    End Sub

    Private Sub populate_canddetails()
        ' Clearing first means a reload never duplicates rows. Mode "1" reads the local author
        ' database and mode "2" reads the server's XML list. Any other mode leaves the grid empty.
        dgeditreuseract.Rows.Clear()
        If gstrmode = "1" Then
            ' The columns are selected in the same order as display_canddet_ongrid's parameters
            ' (id, name, email, password, user id, picture), so the two must change together.
            For Each row As DataRow In functoret_authordbrows("select candid,candname,candemailid,candpassword,user_id,candprofpic from Cand_Details order by candid").Rows
                display_canddet_ongrid(row(0).ToString, row(1).ToString, row(2).ToString, row(3).ToString, row(4).ToString, row(5).ToString)
            Next
        ElseIf gstrmode = "2" Then
            Try
                ' The server writes the list to User<admin id>/Candidates.xml, whose fields are read by position.
                If functoret_serverreply("AuthorCandOperations.php", "&op=6&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid) = "2" Then
                    ' Only a reply of "2" loads the file; any other reply leaves the grid empty
                    ' without a message.
                    Dim xDoc As New XmlDocument()
                    xDoc.Load(gserverurl & "/User" & gstradminid & "/Candidates.xml")
                    For Each xN As XmlNode In xDoc.SelectNodes("Candidates/CandDetails")
                        ' A node with exactly five children gets "NA" as its picture. A node with
                        ' fewer than five throws, and the Catch reports it, keeping the rows
                        ' already added.
                        display_canddet_ongrid(xN.ChildNodes(0).InnerText, xN.ChildNodes(1).InnerText, xN.ChildNodes(2).InnerText, xN.ChildNodes(3).InnerText,
                                               xN.ChildNodes(4).InnerText, If(xN.ChildNodes.Count > 5, xN.ChildNodes(5).InnerText, "NA"))
                    Next
                End If
            Catch ex As Exception
                ' Errors from the request, the XML load or a short node end here; rows added
                ' before the error stay in the grid.
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The id, password and picture ride in the Tags of cells 0, 1 and 2.
    ''' </summary>
    Private Sub display_canddet_ongrid(strcandid As String, strcandname As String, stremailid As String, strpasswd As String, struserid As String, strprofpic As String)
        ' Column 0 is a 1-based serial taken from the row count before the add, so with 2 rows
        ' already the new one shows 3. The returned index i addresses the new row when its tags
        ' are set.
        Dim i As Integer = dgeditreuseract.Rows.Add(dgeditreuseract.Rows.Count + 1, strcandname, stremailid, struserid)
        dgeditreuseract.Rows(i).Cells(0).Tag = strcandid
        dgeditreuseract.Rows(i).Cells(1).Tag = strpasswd
        dgeditreuseract.Rows(i).Cells(2).Tag = strprofpic
    End Sub

    ''' <summary>
    ''' Scans from the top and returns the first selected row, or -1 when nothing is selected.
    ''' </summary>
    Private Function functoret_selectedrow() As Integer
        For j As Integer = 0 To dgeditreuseract.Rows.Count - 1
            If dgeditreuseract.Rows(j).Selected = True Then
                Return j
            End If
        Next
        Return -1
    End Function

    Private Sub butedit_Click(sender As Object, e As EventArgs) Handles butedit.Click
        Dim j As Integer
        Dim strcandrecord As String
        If dgeditreuseract.Rows.Count = 0 Then
            MsgBox("Candidates are not found", MsgBoxStyle.Information, "Edit candidate")
            Exit Sub
        End If
        j = functoret_selectedrow()
        If j = -1 Then
            MsgBox("Please select a row for edit a candidate", MsgBoxStyle.Information, "Edit candidate")
            Exit Sub
        End If
        With dgeditreuseract.Rows(j)
            ' The record is joined with "#" in the order id, name, email, password, user id,
            ' picture. For example, "7#Ravi#mail#pw#u7#NA".
            strcandrecord = .Cells(0).Tag & "#" & .Cells(1).Value & "#" & .Cells(2).Value & "#" & .Cells(1).Tag & "#" &
                            .Cells(3).Value & "#" & .Cells(2).Tag
        End With
        Dim frmobj As New frmcandidatedetails("e", strcandrecord)
        frmobj.Show()
        Me.Dispose()
    End Sub

    Private Sub butdelete_Click(sender As Object, e As EventArgs) Handles butdelete.Click
        Dim j As Integer
        Dim intcandid As Integer
        If dgeditreuseract.Rows.Count = 0 Then
            MsgBox("Candidates are not found", MsgBoxStyle.Information, "Delete candidate")
            Exit Sub
        End If
        j = functoret_selectedrow()
        If j = -1 Then
            MsgBox("Please select a row to delete", MsgBoxStyle.Information, "Delete candidate")
            Exit Sub
        End If
        If MsgBox("Do you want to delete the candidate?", MsgBoxStyle.YesNo, "Delete candidate") = MsgBoxResult.No Then
            Exit Sub
        End If
        ' The id comes from the hidden tag of cell 0. CInt throws if that tag is not a whole
        ' number, such as an empty XML field.
        intcandid = CInt(dgeditreuseract.Rows(j).Cells(0).Tag)
        If gstrmode = "1" Then
            ' Mode "1" removes the candidate row and then his 'cg' links in Tbl_Examgrouplink.
            functoret_authordbrows("delete from Cand_Details where candid=?", intcandid)
            functoret_authordbrows("delete from Tbl_Examgrouplink where typeid='cg' and candid=?", intcandid)
        ElseIf gstrmode = "2" Then
            ' The server drops the candidate's class links with him.
            Try
                ' Only a reply of "2" counts as success. Any other reply or an exception exits
                ' before the grid row is removed.
                If functoret_serverreply("AuthorCandOperations.php", "&op=4&candidateid=" & gstrcandid & "&candid=" & intcandid & "&as=" & gstrmode & "&adminid=" & gstradminid) <> "2" Then
                    MsgBox("Could not delete", MsgBoxStyle.Information, "Delete candidate")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try
        End If
        ' The row goes only after the delete above. The serials in column 0 are not renumbered, so
        ' the later rows keep their old numbers.
        dgeditreuseract.Rows.RemoveAt(j)
        MsgBox("Candidate deleted successfully", MsgBoxStyle.Information, "Delete candidate")
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

End Class

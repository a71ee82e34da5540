' Lists the questions of a question bank in a grid and lets the author open one for editing,
' delete one, or delete all. The constructor's type string picks the source. "PPE" loads a
' question list XML from the server and hides the delete controls. Any other value reads the local
' Questions table through the shared OleDb connection con. Deleting one question looks up its
' QType, runs the delete routine for that type's tables, and then update_tables shifts every
' higher QId down by one before the grid is reloaded. A double-click stores the question in shared
' variables and replaces this form with the editor for its type.
Imports System.Data.OleDb
Public Class frmreview
    ''' <summary>
    ''' "PPE" reviews the server (paper) bank of frmauthorpenpaper; no type, the local bank of Frmauthor.
    ''' </summary>
    Dim strreviewtype As String
    ''' <summary>
    ''' The parameter defaults to an empty string, so a plain New frmreview() reviews the local bank
    ''' and returns to Frmauthor on close.
    ''' </summary>
    Public Sub New(Optional ByVal strtype As String = "")
        InitializeComponent()
        strreviewtype = strtype
    End Sub
    ''' <summary>
    ''' Acts only when the close reason is UserClosing, which includes the Me.Close call from
    ''' butclose. It opens the author form matching strreviewtype and disposes this form; other
    ''' close reasons fall through with nothing done.
    ''' </summary>
    Private Sub frmreview_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The original Cancel value is captured and written back below, so this handler leaves the
        ' close request as it found it.
        Dim blncancel As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If strreviewtype = "PPE" Then
                    Dim objpaperauthor As New frmauthorpenpaper
                    objpaperauthor.Show()
                Else
                    Dim ObjauthorForm As New Frmauthor
                    ObjauthorForm.Show()
                End If
                Me.Dispose()
                e.Cancel = blncancel
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from the local Questions table in QId order, putting the table's first two
    ''' columns into grid columns 0 and 1. The delete and double-click handlers read grid column 0
    ''' back as the QId, so the table's first column must be QId.
    ''' </summary>
    Private Sub display_quesdet()
        dgreview.Rows.Clear()
        Dim Cmdqueslist As OleDbCommand
        Dim drdqueslist As OleDbDataReader
        Dim introwindex As Integer
        Cmdqueslist = New OleDbCommand("SELECT * FROM Questions order by QId", con)
        drdqueslist = Cmdqueslist.ExecuteReader
        While drdqueslist.Read
            ' The grid was cleared at the start, so the new row's index equals introwindex: 0 for
            ' the first record, 1 for the second, and so on.
            dgreview.Rows.Add()
            dgreview.Rows(introwindex).Cells(0).Value = drdqueslist(0)
            dgreview.Rows(introwindex).Cells(1).Value = drdqueslist(1)
            introwindex += 1
        End While
        drdqueslist.Close()
    End Sub
    ''' <summary>
    ''' The server bank's list is the Review.xml that AuthorExamOperations op 12 has the server write
    ''' (frmauthorpenpaper.fetch_quesdetfor_review): QuestionList/Question, children qid and qname
    ''' first. Deleting and editing from this list work on the local bank only.
    ''' </summary>
    Private Sub display_serverquesdet()
        ' The grid is not cleared here; the only caller is Load, when the grid is still empty.
        Dim doc As New System.Xml.XmlDocument
        butdelete.Visible = False
        butdeleteall.Visible = False
        lblclickres.Visible = False
        Try
            ' Builds the URL as gserverurl plus "/User", then the candidate id when gstrmode is
            ' "1" or the admin id otherwise, then "_", the folder name and "/Review.xml".
            doc.Load(gserverurl & "/User" & IIf(gstrmode = "1", gstrcandid, gstradminid) & "_" & gfoldername & "/Review.xml")
            For Each node As System.Xml.XmlNode In doc.SelectNodes("QuestionList/Question")
                ' Columns are filled by child position, not by element name, so qid and qname must
                ' stay the first two children of each Question.
                dgreview.Rows.Add(node.ChildNodes(0).InnerText, node.ChildNodes(1).InnerText)
            Next
        Catch ex As Exception
            ' Any load or parse failure is shown as a message. Rows added before the failure stay
            ' in the grid.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Picks the data source once, on load, from the type passed to the constructor.
    ''' </summary>
    Private Sub frmreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If strreviewtype = "PPE" Then
            display_serverquesdet()
        Else
            display_quesdet()
        End If
    End Sub
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        Dim introwindex As Integer  ' Row Index of the datagridview
        Dim intqid As Integer
        Dim cmdtogetQType As OleDbCommand
        Dim drdtotogetQuesType As OleDbDataReader
        Dim strQtype As String = ""

        ' An empty grid ends the handler with a message before any row scan.
        If dgreview.Rows.Count = 0 Then
            MsgBox("Interface lis not found")
        Else
            ' Code to check which row has been selected

            introwindex = -1
            ' Scans from the top and stops at the first selected row, so with several rows
            ' selected only the lowest-indexed one is deleted.
            For i As Integer = 0 To dgreview.Rows.Count - 1
                If dgreview.Rows(i).Selected = True Then
                    introwindex = i
                    Exit For
                End If
            Next
            If introwindex = -1 Then
                MsgBox("Please select a row for deleting")
            Else
                ' If the user answers No, strQtype stays empty, no case below matches, nothing is
                ' deleted, and the grid is only reloaded.
                If MsgBox("Are you sure to Delete  the Questions ?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                    ' The QId is read from grid column 0 of the chosen row. The type lookup below
                    ' uses the local table, so the id must exist locally for any case to run.
                    intqid = dgreview.Rows(introwindex).Cells(0).Value
                    cmdtogetQType = New OleDbCommand("select QType from Questions where Qid=" & intqid, con)
                    drdtotogetQuesType = cmdtogetQType.ExecuteReader
                    If drdtotogetQuesType.HasRows = True Then
                        drdtotogetQuesType.Read()
                        strQtype = drdtotogetQuesType(0)
                    End If
                    drdtotogetQuesType.Close()
                End If
                ' A QType that is not in this list, or a QId with no Questions row, deletes
                ' nothing.
                Select Case strQtype
                    Case "S", "M" ' Case for Multiple choice or single answer

                        ' Each routine deletes the type's rows first and only then calls
                        ' update_tables. The reverse order would shift the next question's rows
                        ' into this QId, and they would be deleted along with it.
                        proctodelete_forsandm(intqid)
                    Case "DT1"
                        procto_delete_dragimagetypeques(intqid)
                    Case "DT2"
                        procto_delete_dragtype2ques(intqid)
                    Case "DT3"
                        procto_delete_dragtype3ques(intqid)
                    Case "TL"
                        procto_delete_testlettypeques(intqid)
                    Case "HS"
                        procto_delete_hotspottypeques(intqid)
                    Case "FB1"
                        procto_delete_fillinblanktype1ques(intqid)
                End Select
                ' display questions in review form
                display_quesdet()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes a fill-in-the-blank question from Questions and FillNBlankType1, reports it, then
    ''' closes the gap in the ids.
    ''' </summary>
    Private Sub procto_delete_fillinblanktype1ques(ByVal intqid As Integer)
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("delete * from Questions where QID=" & intqid, con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete * from FillNBlankType1 where QID=" & intqid, con)
        cmd.ExecuteNonQuery()

        '  update the tables
        MsgBox("Question id " & intqid & "deleted", MsgBoxStyle.Information, "Delete")
        update_tables(intqid)
    End Sub
    ''' <summary>
    ''' A testlet question owns rows in three child tables, and each is cleared by QId before the
    ''' renumbering.
    ''' </summary>
    Private Sub procto_delete_testlettypeques(ByVal intqid As Integer)
        ' this procedure is to delete testlet type questions
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("delete * from Questions where Qid=" & intqid, con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete * from Testlet_Scmqus where Qid=" & intqid, con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete * from Testlet_ScsubQus where Qid=" & intqid, con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete * from Testlet_ScAns where Qid=" & intqid, con)
        cmd.ExecuteNonQuery()

        '  update the tables
        MsgBox("Question id " & intqid & "deleted", MsgBoxStyle.Information, "Delete")
        update_tables(intqid)
    End Sub
    ''' <summary>
    ''' Hotspot questions keep their image coordinates in HSImgCoord, which is cleared along with
    ''' the Questions row.
    ''' </summary>
    Private Sub procto_delete_hotspottypeques(ByVal intqid As Integer)
        Dim cmd As OleDbCommand

        cmd = New OleDbCommand("delete * from Questions where Qid=" & intqid, con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete * from HSImgCoord where Qid=" & intqid, con)
        cmd.ExecuteNonQuery()
        ' update the tables
        MsgBox("Question id " & intqid & "deleted", MsgBoxStyle.Information, "Delete")
        update_tables(intqid)
    End Sub
    ''' <summary>
    ''' Single and multiple answer questions keep their choices in Answers and a path row in
    ''' tblhtmlfilepath; both go with the Questions row.
    ''' </summary>
    Private Sub proctodelete_forsandm(ByVal intqid As Integer)
        Dim cmd As OleDbCommand
        ' This code is to delete only from table
        cmd = New OleDbCommand("DELETE * from Questions where QId = " & intqid, con)
        cmd.ExecuteNonQuery()

        ' Deleting the intqid from answers table 
        cmd = New OleDbCommand("DELETE * from Answers where QId = " & intqid, con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("DELETE * from tblhtmlfilepath where QId = " & intqid, con)
        cmd.ExecuteNonQuery()
        ' Updating all tables according to QID
        MsgBox("Question " & intqid & " is deleted", MsgBoxStyle.Information, "Delete")
        update_tables(intqid)
    End Sub
    ''' <summary>
    ''' DT3 questions are stored in DragNDrop1, while DT2 questions use DragNDrop.
    ''' </summary>
    Private Sub procto_delete_dragtype3ques(ByVal intqid As Integer)
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("delete * from Questions where  Qid=" & intqid, con)
        cmd.ExecuteNonQuery()
        ' delete the data table DragNDrop1
        cmd = New OleDbCommand("delete * from DragNDrop1 where QID=" & intqid, con)
        cmd.ExecuteNonQuery()
        MsgBox("Question Id " & intqid & " is Deleted", MsgBoxStyle.Information, "Delete")
        ' update the tables according to Qid since this Qid is deleted from questions
        update_tables(intqid)
    End Sub
    ''' <summary>
    ''' Keeps QIds contiguous after a deletion by decrementing every QId above the deleted one in
    ''' all per-question tables, whatever the deleted question's type. For example, deleting QId 3
    ''' from ids 1 to 5 turns 4 and 5 into 3 and 4, so the ids run 1 to 4 with no gap.
    ''' </summary>
    Private Sub update_tables(ByVal qid As Short)
        ' If Qid is deleted then we need to update all the tables according to Qid
        ' Updating questions table
        Dim cmd As OleDbCommand

        ' The deleted row is already gone, so decrementing ids above qid cannot collide with an
        ' existing row at qid.
        cmd = New OleDbCommand("UPDATE Questions set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()

        ' Updating answers table
        cmd = New OleDbCommand("UPDATE Answers set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()

        ' Updating DragNDrop table
        cmd = New OleDbCommand("UPDATE DragNDrop set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()

        ' Updating DragNDrop1 table
        cmd = New OleDbCommand("UPDATE DragNDrop1 set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()

        ' Updating DragDropType1 table
        cmd = New OleDbCommand("UPDATE DragDropType1 set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()

        ' Updating Coordinates table
        cmd = New OleDbCommand("UPDATE Coordinates set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()

        ' Updating Images table
        cmd = New OleDbCommand("UPDATE Type1ImagePath set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()

        ' Updating testlet_scmQus table
        cmd = New OleDbCommand("UPDATE Testlet_ScmQus set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()

        ' Updating testlet_scsubQus table
        cmd = New OleDbCommand("UPDATE Testlet_ScsubQus set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()

        ' Updating testlet_scans table
        cmd = New OleDbCommand("UPDATE Testlet_ScAns set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()

        ' Updating tblhtmlfilepath' table
        cmd = New OleDbCommand("UPDATE tblhtmlfilepath set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()

        ' Updating hotspot image coordinates
        cmd = New OleDbCommand("UPDATE HSImgCoord set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()

        ' Updating FillNBlankType1 table
        cmd = New OleDbCommand("UPDATE FillNBlankType1 set QId = QId-1 where QId > " & qid, con)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' After confirmation, empties all fourteen question tables, including QuestIds, with no
    ''' renumbering needed. It then clears the grid without a reload.
    ''' </summary>
    Private Sub butdeleteall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdeleteall.Click
        If MsgBox("Are you sure to Delete All the Questions ?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand("DELETE * from Questions", con)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("DELETE * from Answers", con)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("DELETE * from DragNDrop", con)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("DELETE * from DragNDrop1", con)
            cmd.ExecuteNonQuery()


            cmd = New OleDbCommand("delete * from DragDropType1", con)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("delete * from Type1ImagePath", con)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("delete * from Coordinates", con)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("delete * from Testlet_ScSubQus", con)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("delete * from Testlet_ScmQus", con)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("delete * from Testlet_ScAns", con)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("delete * from QuestIds", con)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("delete * from HSImgCoord", con)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("delete * from FillNBlankType1", con)
            cmd.ExecuteNonQuery()

            cmd = New OleDbCommand("delete * from tblhtmlfilepath", con)
            cmd.ExecuteNonQuery()

            dgreview.Rows.Clear()
            ' The button stays disabled for the rest of this form instance, since the bank is now
            ' empty.
            butdeleteall.Enabled = False
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Opens the editor for the double-clicked question by looking up its QType in the local
    ''' Questions table. It then sets the shared variables gstrqtype, gstrevent and gintqid before
    ''' constructing the editor form for that type, and finally disposes this form.
    ''' </summary>
    Private Sub dgreview_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgreview.CellDoubleClick
        Dim cmdtogettypeques As OleDbCommand
        Dim drdtogettypeques As OleDbDataReader
        Dim intqid As Integer
        Dim strreview_qtype As String

        ' Server-bank rows are not in the local Questions table, so double-click does nothing in
        ' "PPE" mode.
        If strreviewtype = "PPE" Then Exit Sub
        If dgreview.CurrentRow Is Nothing Then
            Exit Sub
        End If
        ' The id comes from column 0 of the current row, which is the row of the clicked cell.
        intqid = dgreview.CurrentRow.Cells(0).Value
        ' Getting the question type
        cmdtogettypeques = New OleDbCommand("SELECT QType FROM Questions where QId = " & intqid, con)
        drdtogettypeques = cmdtogettypeques.ExecuteReader
        If drdtogettypeques.HasRows = True Then
            drdtogettypeques.Read()
            strreview_qtype = drdtogettypeques(0)
            gstrqtype = strreview_qtype
        Else
            ' A QId with no matching Questions row shows a message and opens nothing.
            MsgBox("Not available")
            Exit Sub
        End If
        drdtogettypeques.Close()
        ' The event flag "r" is set together with gintqid, before the editor form is created.
        gstrevent = "r"
        gintqid = intqid

        ' DT2 opens frmdragndropmatchtype1 and DT3 opens frmdragndropmatchtype2. A type that is
        ' not listed here leaves this form open and shows a message.
        If strreview_qtype = "S" Or strreview_qtype = "M" Then
            Dim objmcsa As New frmmcsa
            objmcsa.Show()
            Me.Dispose()

        ElseIf strreview_qtype = "DT1" Then
            Dim objdragimagetype As New frmimagedragndrop
            objdragimagetype.Show()
            Me.Dispose()

        ElseIf strreview_qtype = "DT2" Then
            Dim objdragtype1 As New frmdragndropmatchtype1
            objdragtype1.Show()
            Me.Dispose()
        ElseIf strreview_qtype = "DT3" Then
            Dim objdragtype2 As New frmdragndropmatchtype2
            objdragtype2.Show()
            Me.Dispose()
        ElseIf strreview_qtype = "TL" Then
            Dim objtestlet As New frmtestlet
            objtestlet.Show()
            Me.Dispose()
        ElseIf strreview_qtype = "HS" Then
            Dim objhotspot As New frmhotspot
            objhotspot.Show()
            Me.Dispose()

        ElseIf strreview_qtype = "FB1" Then
            Dim objfillinblanktypeques As New Frmfillinblanktypeques
            objfillinblanktypeques.Show()
            Me.Dispose()
        Else
            MsgBox("Plese select the question type")
        End If

    End Sub
    ''' <summary>
    ''' A DT1 image drag-and-drop question has rows in DragDropType1, Coordinates and
    ''' Type1ImagePath, all removed by QId before renumbering.
    ''' </summary>
    Private Sub procto_delete_dragimagetypeques(ByVal intqid As Integer)
        Dim cmd As OleDbCommand

        cmd = New OleDbCommand("delete * from Questions where QID=" & intqid, con)
        cmd.ExecuteNonQuery()

        ' Deleting the intqid from DragDropType1 table
        cmd = New OleDbCommand("DELETE * from DragDropType1 where QId = " & intqid, con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("DELETE from Coordinates where QId = " & intqid, con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("DELETE from Type1ImagePath where QId = " & intqid, con)
        cmd.ExecuteNonQuery()
        MsgBox("Question Id " & intqid & " is Deleted", MsgBoxStyle.Information, "Delete")
        update_tables(intqid)
    End Sub

    ''' <summary>
    ''' Deletes a DT2 question from Questions and DragNDrop, then renumbers every table through
    ''' update_tables.
    ''' </summary>
    Private Sub procto_delete_dragtype2ques(ByVal intqid As Integer)
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("delete * from Questions where Qid=" & intqid, con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("delete * from DragNDrop where Qid=" & intqid, con)
        cmd.ExecuteNonQuery()
        MsgBox("Question Id " & intqid & " is Deleted", MsgBoxStyle.Information, "Delete")
        update_tables(intqid)
    End Sub

End Class

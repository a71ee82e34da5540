Imports System.Data.OleDb
Imports System.IO
''' <summary>
''' Editor of the local single answer (gstrqtype "S") and multiple answer (gstrqtype "M")
''' questions. A question is one Questions row and one Answers row per filled choice, with Index
''' 1 upward in the order of the boxes and CorrectAns set for the ticked ones.
''' </summary>
Public Class frmmcsa
    ''' <summary>
    ''' Slot i of txtans and slot i of chkans belong to the same choice. Validation, saving and
    ''' loading all rely on this pairing.
    ''' </summary>
    Dim txtans() As TextBox
    Dim chkans() As CheckBox
    ''' <summary>
    ''' Index in QuestIds of the question on screen; 0 when nothing has been positioned.
    ''' </summary>
    Dim curqind As Short
    ''' <summary>
    ''' Holds the QuestIds index from before the last Previous or Next move.
    ''' </summary>
    Dim IntPrevQuestionId As Short

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a user close returns to Frmauthor. e.Cancel is left at its incoming value.
    ''' </summary>
    Private Sub frmmcsa_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' Every user close opens a fresh Frmauthor before this form is disposed.
                Dim frmauth As New Frmauthor
                frmauth.Show()
                Me.Dispose()
                e.Cancel = cancel
        End Select
    End Sub

    ''' <summary>
    ''' gstrevent selects the mode as in the other editors: "e" edits from the first question of
    ''' this type, "a" adds, "I" inserts at gintqid, and "r" shows gintqid alone.
    ''' </summary>
    Private Sub frmmcsa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The choice boxes must exist before clearcontrols or PopulatequestionandAnswer run,
        ' because both loop over txtans.
        create_ansopttextbox()
        ' The combos are filled before a question is loaded, so its level and category names can
        ' be selected. fillLevel selecting Beginner also loads that level's default score.
        fillLevel()
        fillcombo()
        If gstrqtype = "S" Then
            lbldrag.Text = "Single Answer Type Questions"
        Else
            lbldrag.Text = "Multiple Answer Type Questions"
        End If
        If gstrevent = "e" Then
            ' Edit mode rebuilds the list and then moves to its first entry, overwriting gintqid.
            ' If this type has no questions, gintqid keeps whatever the caller left in it.
            insertqidtable()
            fetchqidandindex()
            lblqid.Text = gintqid
            ' The first question has nothing before it.
            butprevious.Enabled = False
            PopulatequestionandAnswer()
        ElseIf gstrevent = "a" Then
            insertqidtable()
            fetchqidandindex()
            clearcontrols()
            ' The number shown is only a preview. InsertUpdatetables asks Getmaxno again at save
            ' time.
            lblqid.Text = Getmaxno()
            If txtquestion.Visible = True And txtquestion.Enabled = True Then txtquestion.Focus()
        ElseIf gstrevent = "I" Then
            clearcontrols()
            ' In insert mode, gintqid was set by the caller and is the QId that the new question
            ' will take.
            lblqid.Text = gintqid
            If txtquestion.Visible = True And txtquestion.Enabled = True Then txtquestion.Focus()
        ElseIf gstrevent = "r" Then
            ' "r" does not rebuild QuestIds, so curqind stays 0, and visibilityofcontrols hides
            ' navigation for this mode.
            lblqid.Text = gintqid
            PopulatequestionandAnswer()
        End If
        ' This runs last because it hides or shows buttons by gstrevent for every mode handled
        ' above.
        visibilityofcontrols()
    End Sub

    ''' <summary>
    ''' Six choices, each a box with a tick for a correct answer beside it, one under the other in
    ''' panelans. The arrays end with one extra slot that is Nothing, as in the other editors, so
    ''' loops run 0 To UBound - 1.
    ''' </summary>
    Private Sub create_ansopttextbox()
        Dim lblno As Label
        ' Each array starts with one slot and grows by one after each row is filled. Six rows
        ' therefore leave seven slots, and slot 6 is Nothing.
        ReDim txtans(0)
        ReDim chkans(0)
        For intctr As Integer = 0 To 5
            lblno = New Label
            txtans(intctr) = New TextBox
            chkans(intctr) = New CheckBox
            txtans(intctr).Name = "txtans" & intctr + 1
            chkans(intctr).Name = "chkans" & intctr + 1
            lblno.Text = intctr + 1 & "."
            lblno.AutoSize = True
            lblno.Left = 7
            ' Rows are 45 pixels apart. The third row (intctr 2) sits at 8 + 90 = 98.
            lblno.Top = 8 + intctr * 45
            txtans(intctr).Multiline = True
            txtans(intctr).ScrollBars = ScrollBars.Vertical
            txtans(intctr).Size = New Size(320, 38)
            txtans(intctr).Left = lblno.Left + 20
            txtans(intctr).Top = lblno.Top
            txtans(intctr).Font = New Font("Book Antiqua", 10, FontStyle.Regular)
            chkans(intctr).Text = "Correct"
            chkans(intctr).AutoSize = True
            chkans(intctr).Left = txtans(intctr).Left + txtans(intctr).Width + 10
            chkans(intctr).Top = txtans(intctr).Top + 10
            panelans.Controls.Add(lblno)
            panelans.Controls.Add(txtans(intctr))
            panelans.Controls.Add(chkans(intctr))
            ' All six ticks share one handler, which rescans every row, not just the sender.
            AddHandler chkans(intctr).CheckStateChanged, AddressOf chkans_CheckStateChanged
            ReDim Preserve txtans(UBound(txtans) + 1)
            ReDim Preserve chkans(UBound(chkans) + 1)
        Next
    End Sub

    ''' <summary>
    ''' A tick is kept only beside a choice that has text.
    ''' </summary>
    Private Sub chkans_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        For ichk As Integer = 0 To UBound(txtans) - 1
            ' Ticking an empty choice is undone at once. Unticking raises CheckStateChanged again,
            ' and that second pass finds nothing left to clear.
            If Trim(txtans(ichk).Text) = "" And chkans(ichk).Checked Then
                chkans(ichk).Checked = False
            End If
        Next
    End Sub

    Private Sub clearcontrols()
        For index As Integer = 0 To UBound(txtans) - 1
            txtans(index).Text = ""
            chkans(index).Checked = False
        Next
        txtquestion.Text = ""
        txtexpln.Text = ""
        txtExhibitPath.Text = ""
        butexhibit.Text = "Add Exhibit"
    End Sub

    Private Sub PopulatequestionandAnswer()
        Dim cmdquestfill As OleDbCommand
        Dim readerquestfill As OleDbDataReader
        ' populateanswers fills only as many boxes as there are rows. Without this clear, the
        ' remaining boxes would keep the previous question's choices.
        clearcontrols()
        ' A QId whose type differs from gstrqtype returns no row, and the controls stay cleared.
        cmdquestfill = New OleDbCommand("select * from Questions where QId=? and QType=?", con)
        cmdquestfill.Parameters.AddWithValue("@QId", gintqid)
        cmdquestfill.Parameters.AddWithValue("@QType", gstrqtype)
        readerquestfill = cmdquestfill.ExecuteReader
        If readerquestfill.Read Then
            txtquestion.Text = readerquestfill("QName")
            ' Saving in edit mode reads the QId back from this Tag.
            txtquestion.Tag = readerquestfill("QId")
            txtexpln.Text = readerquestfill("Expln")
            txtExhibitPath.Text = readerquestfill("ExhibitPath")
            ' The stored B/I/E code is mapped back to the combo names, the reverse of
            ' fetchdifflevel. Any other code leaves cboLevel as it was.
            Select Case readerquestfill("DiffLevel")
                Case "B"
                    cboLevel.Text = "Beginner"
                Case "I"
                    cboLevel.Text = "Intermediate"
                Case "E"
                    cboLevel.Text = "Expert"
            End Select
            ' Grade is set after cboLevel.Text because a level change can run
            ' cboLevel_SelectedIndexChanged, which writes the level's default score. Setting Grade
            ' afterwards keeps the stored score.
            txtScore.Text = readerquestfill("Grade")
            cboCategory.Text = fetch_categoryname(readerquestfill("CatInd"))
            lblqid.Text = gintqid
            ' "NA" is the stored marker for no exhibit.
            If txtExhibitPath.Text = "NA" Then txtExhibitPath.Text = ""
            If txtExhibitPath.Text <> "" Then
                butexhibit.Text = "Remove Exhibit"
            Else
                butexhibit.Text = "Add Exhibit"
            End If
        End If
        readerquestfill.Close()
        ' The question reader is closed before the answers reader is opened on the same
        ' connection.
        populateanswers()
    End Sub

    Private Sub populateanswers()
        Dim cmdans As OleDbCommand
        Dim readerans As OleDbDataReader
        Dim index As Integer = 0
        ' Ordering by Index puts the choices back in the boxes in the order they were saved.
        cmdans = New OleDbCommand("select Answer,CorrectAns from Answers where QId=? order by [Index]", con)
        cmdans.Parameters.AddWithValue("@QId", gintqid)
        readerans = cmdans.ExecuteReader
        ' UBound(txtans) is 6, so at most six rows are read and any further rows are ignored.
        While readerans.Read And index < UBound(txtans)
            txtans(index).Text = readerans("Answer")
            chkans(index).Checked = readerans("CorrectAns")
            index += 1
        End While
        readerans.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds QuestIds as the 1-based list of this type's QIds in QId order, which Previous and
    ''' Next walk by Index.
    ''' </summary>
    Private Sub insertqidtable()
        Dim cmdqueidinsert As OleDbCommand
        Dim readerqueidinsert As OleDbDataReader
        Dim count As Short = 1
        ' The whole list is deleted and rebuilt on every call, so Index values are always
        ' consecutive from 1.
        cmdqueidinsert = New OleDbCommand("delete * from QuestIds", con)
        cmdqueidinsert.ExecuteNonQuery()
        cmdqueidinsert = New OleDbCommand("select QId from Questions where QType=? order by QId", con)
        cmdqueidinsert.Parameters.AddWithValue("@QType", gstrqtype)
        readerqueidinsert = cmdqueidinsert.ExecuteReader
        ' QIds 3, 5 and 9 of this type get Index 1, 2 and 3.
        Do While readerqueidinsert.Read
            cmdqueidinsert = New OleDbCommand("insert into QuestIds([Index],QId) values(?,?)", con)
            cmdqueidinsert.Parameters.AddWithValue("@Index", count)
            cmdqueidinsert.Parameters.AddWithValue("@QId", readerqueidinsert.Item(0))
            cmdqueidinsert.ExecuteNonQuery()
            count += 1
        Loop
        readerqueidinsert.Close()
    End Sub

    ''' <summary>
    ''' Positions on the first question of the list; an empty list leaves curqind and gintqid as
    ''' they were.
    ''' </summary>
    Private Sub fetchqidandindex()
        Dim cmdfetchqindid As OleDbCommand
        Dim readerfetchqindid As OleDbDataReader
        cmdfetchqindid = New OleDbCommand("select [Index],QId from QuestIds order by [Index]", con)
        readerfetchqindid = cmdfetchqindid.ExecuteReader
        ' Only the first row is read, which is the question with the lowest QId.
        If readerfetchqindid.HasRows = True Then
            readerfetchqindid.Read()
            curqind = readerfetchqindid.Item(0)
            gintqid = readerfetchqindid.Item(1)
        End If
        readerfetchqindid.Close()
    End Sub

    ''' <summary>
    ''' The largest QId plus one, or 1 for an empty Questions table.
    ''' </summary>
    Private Function Getmaxno() As Integer
        Dim cmdmaxans As OleDbCommand
        Dim readermaxans As OleDbDataReader
        Dim intmaxno As Integer = 1
        cmdmaxans = New OleDbCommand("select max(QId) from Questions", con)
        readermaxans = cmdmaxans.ExecuteReader
        If readermaxans.Read Then
            ' A largest QId of 12 gives 13. An empty table gives DBNull, which becomes 0 + 1 = 1.
            intmaxno = IIf(IsDBNull(readermaxans.Item(0)), 0, readermaxans.Item(0)) + 1
        End If
        readermaxans.Close()
        Return intmaxno
    End Function

    Private Sub visibilityofcontrols()
        ' Edit and review both turn Save into Edit and show Delete. Adding keeps butsave as
        ' designed and hides the delete and insert buttons.
        If gstrevent = "e" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
        ElseIf gstrevent = "a" Then
            butdelete.Visible = False
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
        ElseIf gstrevent = "I" Then
            ' Load has already filled both combos, so they are cleared before being refilled to
            ' avoid duplicate entries.
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            fillLevel()
            fillcombo()
            butprevious.Enabled = False
            butnext.Enabled = False
        ElseIf gstrevent = "r" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
            ' Review mode shows a single question, and curqind is 0 here.
            butnext.Visible = False
            butprevious.Visible = False
        End If
    End Sub

    Private Sub fillcombo()
        Dim cmdctgry As OleDbCommand
        Dim readerctgry As OleDbDataReader
        cmdctgry = New OleDbCommand("select * from Categories", con)
        readerctgry = cmdctgry.ExecuteReader
        While readerctgry.Read
            ' The second column of Categories is the name, and fetch_categoryindex looks the name
            ' up again when saving.
            cboCategory.Items.Add(readerctgry.Item(1))
        End While
        readerctgry.Close()
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If
    End Sub

    Private Sub fillLevel()
        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        ' Selecting index 0 raises SelectedIndexChanged, so txtScore gets the Beginner default.
        cboLevel.SelectedIndex = 0
    End Sub

    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        ' Shows the next free QId and an empty form. gstrevent is not changed here.
        lblqid.Text = Getmaxno()
        butaddnew.Visible = False
        butsave.Visible = True
        butsave.Enabled = True
        butprevious.Visible = True
        butnext.Visible = True
        butnext.Enabled = True
        butinsert.Visible = False
        butins.Visible = False
        clearcontrols()
        ' The combos are cleared before being refilled, for the same reason as in
        ' visibilityofcontrols.
        cboCategory.Items.Clear()
        cboLevel.Items.Clear()
        fillLevel()
        fillcombo()
        txtquestion.Focus()
    End Sub

    ''' <summary>
    ''' Yes inserts a question of this type at the QId shown; No hands the insert to frminsert for
    ''' another type, keeping that QId in gintqid.
    ''' </summary>
    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butinsert.Click
        Dim strprevevent As String = gstrevent
        ' gstrevent is switched to "I" before the question is asked. Cancel puts the earlier mode
        ' back.
        gstrevent = "I"
        Dim strans As String
        strans = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf & "Click yes for inserting this particular question type" & vbCrLf & _
        "Click no for inserting for other question type", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
        If strans = MsgBoxResult.Yes Then
            ' The QId on screen becomes the insert point for this form, or for frminsert on No.
            gintqid = CShort(lblqid.Text)
            clearcontrols()
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            fillLevel()
            fillcombo()
            txtquestion.Focus()
        ElseIf strans = MsgBoxResult.No Then
            gintqid = CShort(lblqid.Text)
            Dim objgotoinsert As New frminsert
            objgotoinsert.Show()
            Me.Close()
        ElseIf strans = MsgBoxResult.Cancel Then
            gstrevent = strprevevent
            Return
        End If
    End Sub

    ''' <summary>
    ''' The new question takes the QId shown; updatetableafterinsert first moves that QId and every
    ''' later one up by one.
    ''' </summary>
    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butins.Click
        If validatedata() = False Then
            Exit Sub
        End If
        gintqid = CShort(lblqid.Text)
        ' The shift has to run before the new row is written. Inserting at 5 while QIds 5 to 9
        ' exist moves them to 6 to 10, then the new question takes 5.
        Call updatetableafterinsert()
        insert_question(gintqid)
        MsgBox("Record Inserted successfully", MsgBoxStyle.Information, "New Record")
        ' The list is rebuilt so that Previous and Next include the new question. curqind is not
        ' moved to it.
        Call insertqidtable()
        butprevious.Enabled = True
        butnext.Enabled = True
        lblqid.Text = gintqid
        butins.Visible = False
        butinsert.Visible = True
        butaddnew.Visible = True
    End Sub

    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        If validatedata() = False Then
            Exit Sub
        Else
            InsertUpdatetables()
        End If
    End Sub

    Private Sub InsertUpdatetables()
        Dim cmdQupdate As OleDbCommand
        Dim intqid As Integer
        Select Case gstrevent
            Case "a"
                ' The QId is computed again at save time rather than taken from lblqid.
                intqid = Getmaxno()
                insert_question(intqid)
                MsgBox("Added successfully", MsgBoxStyle.Information, "New Record")
                Call insertqidtable()
                clearcontrols()
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                fillLevel()
                fillcombo()
                ' The form is left empty and ready for the next question, showing the number that
                ' question would get.
                lblqid.Text = Getmaxno()
            Case "e", "r"
                ' The QId comes from the Tag set by PopulatequestionandAnswer, not from lblqid.
                intqid = Val(txtquestion.Tag)
                cmdQupdate = New OleDbCommand("update Questions set QName=?,DiffLevel=?,Grade=?,CatInd=?,Expln=?,ExhibitPath=? where QId=?", con)
                cmdQupdate.Parameters.AddWithValue("@QName", txtquestion.Text)
                cmdQupdate.Parameters.AddWithValue("@DiffLevel", fetchdifflevel())
                cmdQupdate.Parameters.AddWithValue("@Grade", Val(txtScore.Text))
                cmdQupdate.Parameters.AddWithValue("@CatInd", fetch_categoryindex(cboCategory.Text))
                ' An empty explanation or exhibit is stored as "NA". When loading, only the
                ' exhibit's "NA" is turned back into empty.
                cmdQupdate.Parameters.AddWithValue("@Expln", IIf(Trim(txtexpln.Text) = "", "NA", txtexpln.Text))
                cmdQupdate.Parameters.AddWithValue("@ExhibitPath", IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text))
                cmdQupdate.Parameters.AddWithValue("@QId", intqid)
                cmdQupdate.ExecuteNonQuery()
                ' The choices are written again from the boxes, renumbered from 1.
                cmdQupdate = New OleDbCommand("delete * from Answers where QId=" & intqid, con)
                cmdQupdate.ExecuteNonQuery()
                insert_answers(intqid)
                MsgBox("Updated Successfully", MsgBoxStyle.Information, "Update")
        End Select
    End Sub

    ''' <summary>
    ''' Writes the Questions row and the Answers rows of the question on screen under intqid. An
    ''' empty explanation or exhibit is stored as "NA".
    ''' </summary>
    Private Sub insert_question(ByVal intqid As Integer)
        Dim cmdQinsert As OleDbCommand
        ' Writing QType as gstrqtype puts the new question into this type's QuestIds list on the
        ' next rebuild.
        cmdQinsert = New OleDbCommand("insert into Questions(QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln) values(?,?,?,?,?,?,?,?)", con)
        cmdQinsert.Parameters.AddWithValue("@QId", intqid)
        cmdQinsert.Parameters.AddWithValue("@QName", txtquestion.Text)
        cmdQinsert.Parameters.AddWithValue("@DiffLevel", fetchdifflevel())
        cmdQinsert.Parameters.AddWithValue("@QType", gstrqtype)
        cmdQinsert.Parameters.AddWithValue("@ExhibitPath", IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text))
        cmdQinsert.Parameters.AddWithValue("@Grade", Val(txtScore.Text))
        cmdQinsert.Parameters.AddWithValue("@CatInd", fetch_categoryindex(cboCategory.Text))
        cmdQinsert.Parameters.AddWithValue("@Expln", IIf(Trim(txtexpln.Text) = "", "NA", txtexpln.Text))
        cmdQinsert.ExecuteNonQuery()
        insert_answers(intqid)
    End Sub

    ''' <summary>
    ''' Index counts the filled choices only: with choices 1, 2 and 4 filled they get 1, 2 and 3.
    ''' </summary>
    Private Sub insert_answers(ByVal intqid As Integer)
        Dim cmdAns As OleDbCommand
        Dim intansind As Integer = 1
        For index As Integer = 0 To UBound(txtans) - 1
            If Trim(txtans(index).Text) <> "" Then
                cmdAns = New OleDbCommand("insert into Answers([Index],Answer,CorrectAns,QId) values(?,?,?,?)", con)
                cmdAns.Parameters.AddWithValue("@Index", intansind)
                cmdAns.Parameters.AddWithValue("@Answer", txtans(index).Text)
                ' The tick state is stored as the CorrectAns value.
                cmdAns.Parameters.AddWithValue("@CorrectAns", chkans(index).Checked)
                cmdAns.Parameters.AddWithValue("@QId", intqid)
                cmdAns.ExecuteNonQuery()
                intansind += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' A single answer question takes exactly one tick, a multiple answer question two or more.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim intchoices As Integer
        Dim intcorans As Integer
        If Trim(txtquestion.Text) = "" Then
            MsgBox("Please enter the question", MsgBoxStyle.Critical, "Question")
            txtquestion.Focus()
            Return False
        ElseIf cboLevel.Text = "" Then
            MsgBox("Select the Level", MsgBoxStyle.Information, "Difficulty Level")
            cboLevel.Focus()
            Return False
        ElseIf cboCategory.Text = "" Then
            MsgBox("Select the Category", MsgBoxStyle.Information, "Category")
            cboCategory.Focus()
            Return False
        End If
        ' Only filled choices count. Ticks beside empty boxes are ignored here, and the tick
        ' handler clears them anyway.
        For index As Integer = 0 To UBound(txtans) - 1
            If Trim(txtans(index).Text) <> "" Then
                intchoices += 1
                If chkans(index).Checked Then intcorans += 1
            End If
        Next
        ' For example, in "M", two filled choices with one tick pass the first two tests and then
        ' stop at the one-tick check.
        If intchoices < 2 Then
            MsgBox("Please enter at least two choices", MsgBoxStyle.Information, "Choice")
            txtans(0).Focus()
            Return False
        ElseIf intcorans = 0 Then
            MsgBox("Please Select Correct answer", MsgBoxStyle.Information, "Correct Answer")
            Return False
        ElseIf gstrqtype = "S" And intcorans > 1 Then
            MsgBox("Please select one correct answer", MsgBoxStyle.Information, "Correct Answer")
            Return False
        ElseIf gstrqtype = "M" And intcorans = 1 Then
            MsgBox("Please Select Another Correct Answer", MsgBoxStyle.Information, "Correct Answer")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns 0 when no category has this name.
    ''' </summary>
    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim cmdfetchcatid As OleDbCommand
        Dim readercatid As OleDbDataReader
        Dim intcatid As Integer
        cmdfetchcatid = New OleDbCommand("select [Index] from Categories where CatName=?", con)
        cmdfetchcatid.Parameters.AddWithValue("@CatName", strcatname)
        readercatid = cmdfetchcatid.ExecuteReader
        If readercatid.Read Then
            ' intcatid stays at its default of 0 when no row matches.
            intcatid = readercatid.Item(0)
        End If
        readercatid.Close()
        Return intcatid
    End Function

    Private Function fetchdifflevel() As String
        ' A combo text that is not one of the three names gives an empty code.
        Dim tmpdiflevel As String = ""
        Select Case Me.cboLevel.Text
            Case "Beginner"
                tmpdiflevel = "B"
            Case "Intermediate"
                tmpdiflevel = "I"
            Case "Expert"
                tmpdiflevel = "E"
        End Select
        Return tmpdiflevel
    End Function

    ''' <summary>
    ''' Deletes the question on screen, closes the gap in the QIds, rebuilds QuestIds and shows the
    ''' question now at the same place.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        Dim cmddelete As OleDbCommand
        Dim readerdelete As OleDbDataReader
        If MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
            ' Val of an empty label is 0. After a delete clears lblqid and no question follows, a
            ' second delete does nothing.
            gintqid = Val(lblqid.Text)
            If gintqid <> 0 Then
                cmddelete = New OleDbCommand("DELETE * from Questions where QId = " & gintqid, con)
                cmddelete.ExecuteNonQuery()
                cmddelete = New OleDbCommand("DELETE * from Answers where QId = " & gintqid, con)
                cmddelete.ExecuteNonQuery()
                ' The question's answers and its tblhtmlfilepath rows are removed along with it.
                cmddelete = New OleDbCommand("DELETE * from tblhtmlfilepath where QId = " & gintqid, con)
                cmddelete.ExecuteNonQuery()
                MsgBox("Question  " & gintqid & " is Deleted", MsgBoxStyle.Information, "Delete")
                clearcontrols()
                lblqid.Text = ""
                ' The QIds are renumbered first, so the rebuilt list holds the new numbers.
                Call updatetableafterdelete()
                Call insertqidtable()
                ' The old curqind now points at the question that followed. Deleting Index 3 of 5
                ' shows the former Index 4, while deleting the last one finds no row and leaves
                ' the form blank.
                cmddelete = New OleDbCommand("select [Index],QId from QuestIds where [Index] = " & curqind, con)
                readerdelete = cmddelete.ExecuteReader
                If readerdelete.Read Then
                    curqind = readerdelete.Item(0)
                    gintqid = readerdelete.Item(1)
                    PopulatequestionandAnswer()
                End If
                readerdelete.Close()
            End If
        End If
    End Sub

    Private Sub butprevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprevious.Click
        Dim cmdpreviousquest As OleDbCommand
        Dim readerpreviousquest As OleDbDataReader
        butnext.Enabled = True
        ' Moving back from the add form switches the buttons to Add New and Insert.
        If gstrevent = "a" Then
            butsave.Visible = False
            butaddnew.Visible = True
            butins.Visible = False
            butinsert.Visible = True
        End If
        ' curqind is 0 when nothing has been positioned, as in review or insert mode or with an
        ' empty list.
        If curqind = 0 Then
            MsgBox("No Records")
            Return
        End If
        IntPrevQuestionId = curqind
        ' Because Index values are consecutive, the first row found is curqind - 1.
        cmdpreviousquest = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where [Index] < " & curqind & " ORDER BY [Index] desc", con)
        readerpreviousquest = cmdpreviousquest.ExecuteReader
        If readerpreviousquest.Read Then
            curqind = readerpreviousquest.Item(1)
            gintqid = readerpreviousquest.Item(0)
            readerpreviousquest.Close()
        Else
            ' At the first question, gintqid is unchanged, so the call below reloads the current
            ' question from the database.
            readerpreviousquest.Close()
            butprevious.Enabled = False
            MsgBox("You are at the first question", MsgBoxStyle.Information)
        End If
        PopulatequestionandAnswer()
    End Sub

    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        Dim cmdnextquest As OleDbCommand
        Dim readernextquest As OleDbDataReader
        If curqind = 0 Then
            MsgBox("No Records")
            Return
        End If
        butprevious.Enabled = True
        IntPrevQuestionId = curqind
        ' The first row found is the next Index. When there is none, the current question is
        ' reloaded, as in butprevious_Click.
        cmdnextquest = New OleDbCommand("SELECT QId,[Index] FROM QuestIds where [Index] > " & curqind & " ORDER BY [Index]", con)
        readernextquest = cmdnextquest.ExecuteReader
        If readernextquest.Read Then
            curqind = readernextquest.Item(1)
            gintqid = readernextquest.Item(0)
            readernextquest.Close()
        Else
            readernextquest.Close()
            butnext.Enabled = False
            MsgBox("You are at the last question", MsgBoxStyle.Information)
        End If
        PopulatequestionandAnswer()
    End Sub

    Private Sub cboLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLevel.KeyPress
        ' Typed characters are swallowed, so the combo text cannot be typed over.
        e.Handled = True
    End Sub

    Private Sub cboCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCategory.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The score is the AdminDef default of the chosen level.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim cmdscore As OleDbCommand
        Dim readerscore As OleDbDataReader
        ' The columns follow the combo order: index 0 (Beginner) reads BeginScoreDef, index 2
        ' (Expert) reads ExpScoreDef.
        cmdscore = New OleDbCommand("SELECT BeginScoreDef,IntScoreDef,ExpScoreDef FROM AdminDef", con)
        readerscore = cmdscore.ExecuteReader
        ' After Items.Clear, SelectedIndex is -1, and this check keeps Item(-1) from being read.
        If readerscore.Read And cboLevel.SelectedIndex >= 0 Then
            txtScore.Text = readerscore.Item(cboLevel.SelectedIndex)
        End If
        readerscore.Close()
    End Sub

    Private Sub butexhibit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexhibit.Click
        Dim open As OpenFileDialog = New OpenFileDialog()
        If butexhibit.Text = "Add Exhibit" Then
            open.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;*.png|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg|PNG Images (*.png)|*.png"
            ' The dialog opens in the exam folder, where the exhibit pictures are kept.
            open.InitialDirectory = App_path() & "\" & gfoldername
            If open.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Only the file name is stored; the picture is copied to App_path\gfoldername.
                txtExhibitPath.Text = Path.GetFileName(open.FileName)
                copy_thefiles(open.FileName, txtExhibitPath.Text)
                butexhibit.Text = "Remove Exhibit"
            End If
        ElseIf butexhibit.Text = "Remove Exhibit" Then
            ' The stored row changes only when the question is saved.
            txtExhibitPath.Text = ""
            butexhibit.Text = "Add Exhibit"
        End If
    End Sub

    ''' <summary>
    ''' A file of the same name already in the exam folder is kept.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strappath As String = App_path() & "\" & gfoldername & "\" & strfilename1
        If System.IO.File.Exists(strappath) = False Then
            System.IO.File.Copy(strfilename, strappath)
        End If
    End Sub
End Class

''' <summary>
''' Windows form that edits testlet questions in an OleDb database: a scenario stored in Questions
''' and Testlet_ScmQus, its sub-questions in Testlet_ScsubQus and their choices in Testlet_ScAns.
''' The global gstrevent, set before the form opens, picks the mode at load ("a", "e", "I" or "r"),
''' which decides the button layout and whether a new QId is generated or an existing one is shown.
''' Navigation goes through the QuestIds table, which insertqidtable rebuilds as consecutive indices
''' over the questions of gstrqtype, with curqind holding the current index and scsubqid the current
''' sub-question. When adding, each sub-question and its answers are saved first under the next free
''' QId, and the parent Questions and Testlet_ScmQus rows are written only after the last one, so
''' that QId stays max+1 until then. The six answer boxes and checkboxes are built at load into
''' txtans and chkans and shared by the load, save, clear and validation routines.
''' </summary>
Public Class frmtestlet
    ''' <summary>
    ''' Six multiline answer boxes built in create_ansopttextbox; after loading or clearing, each
    ''' Tag holds the AnsId of the row shown in it, or 0 or an empty string for a choice not yet
    ''' stored, which InsertUpdatetables uses to choose between insert, update and delete.
    ''' </summary>
    Dim txtans() As TextBox
    ''' <summary>
    ''' Checkboxes paired by index with txtans; a checked box marks that choice as a correct answer.
    ''' Both arrays end with one unused empty slot, so loops over them stop at UBound - 1.
    ''' </summary>
    Dim chkans() As CheckBox
    ''' <summary>
    ''' Index into QuestIds of the question on screen; 0 means no question was positioned, which the
    ''' navigation buttons report as no records.
    ''' </summary>
    Dim curqind As Short
    ''' <summary>
    ''' Copy of curqind taken before a navigation step; butnext_Click uses it to step back after
    ''' running past the last index.
    ''' </summary>
    Dim IntPrevQuestionId As Short
    ''' <summary>
    ''' SubQid of the sub-question on screen; PopulateScAnstbldata and the sub-question navigation
    ''' buttons read it to know which answers and neighbours to fetch.
    ''' </summary>
    Dim scsubqid As Short
    ''' <summary>
    ''' "S" or "M", taken from the option buttons or from the loaded row; it is saved as SubQtype
    ''' and decides how many checked answers validatedata accepts.
    ''' </summary>
    Dim stsubqtype As String
    ''' <summary>
    ''' Sub-question count captured when txtnosubqus loses focus; unlike the text box it is not
    ''' decremented after each save.
    ''' </summary>
    Dim nosqus As Short
    ''' <summary>
    ''' Fixed QName written into every Questions row this form saves; set at the start of Load.
    ''' </summary>
    Dim mqus As String
    ''' <summary>
    ''' Explanations of the sub-questions saved so far in mode "a", joined with line breaks; written
    ''' as the Expln of the main question and reset by SaveScmainqusdet.
    ''' </summary>
    Dim strexpln As String
    ''' <summary>
    ''' Closing by the user opens Frmauthor and disposes this form; e.Cancel is written back with
    ''' its own original value, so the close is not cancelled. Other close reasons get no extra
    ''' handling.
    ''' </summary>
    Private Sub frmtestlet_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel As Boolean
        cancel = e.Cancel

        Select Case e.CloseReason

            Case CloseReason.UserClosing
                Dim frmauth As New Frmauthor
                frmauth.Show()
                Me.Dispose()
                e.Cancel = cancel
        End Select
    End Sub
    
    ''' <summary>
    ''' The answer controls must exist before any branch below, since clearcontrols and
    ''' PopulatequestionandAnswer write into them. filllevel selects Beginner, which raises
    ''' cboLevel_SelectedIndexChanged and fills txtScore from AdminDef.
    ''' </summary>
    Private Sub frmtestlet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mqus = "Answer the following Testlets"
        create_ansopttextbox()
        fillcombo()
        filllevel()

        ' Mode "e" rebuilds QuestIds and opens on the lowest index, so curqind and gintqid point
        ' at the first question of gstrqtype.
        If gstrevent = "e" Then
            insertqidtable()
            fetchqidandindex()
            lblqid.Text = gintqid
            butprevious.Enabled = False
            PopulatequestionandAnswer()
        ElseIf gstrevent = "a" Then
            insertqidtable()
            fetchqidandindex()
            clearcontrols()
            gintqid = Getmaxno(True)
            lblqid.Text = gintqid
            lblScsubqid.Text = subqidgen()
            If txtscqus.Visible = True And txtscqus.Enabled = True Then
                txtscqus.Focus()
            End If

            butexhibit.Text = "Add Exhibit"

        ElseIf gstrevent = "I" Then
            clearcontrols()
            lblqid.Text = gintqid
            If txtscqus.Visible = True And txtscqus.Enabled = True Then
                txtscqus.Focus()
            End If

            lblScsubqid.Text = subqidgen()
        ElseIf gstrevent = "r" Then
            lblqid.Text = gintqid
            PopulatequestionandAnswer()
            butprevious.Enabled = False

        End If
        ' Runs last, so its button layout overrides the Enabled settings made above; for mode "I"
        ' it also clears and refills both combo boxes.
        visibilityofcontrols()
    End Sub
    ''' <summary>
    ''' Returns one more than the largest QId in Questions, or, with boolquestiontbl False, one more
    ''' than the largest AnsId stored for tmpintqid across all its sub-questions. A null maximum
    ''' counts as 0, so an empty table gives 1; a largest QId of 41 gives 42.
    ''' </summary>
    Private Function Getmaxno(ByRef boolquestiontbl As Boolean, Optional ByRef tmpintqid As Short = 0) As Integer
        Dim maxcmd As OleDb.OleDbCommand
        Dim maxdreader As OleDb.OleDbDataReader

        Dim intmax As Integer
        If boolquestiontbl = True Then

            maxcmd = New OleDb.OleDbCommand("select max(QId) from Questions", con)
            maxdreader = maxcmd.ExecuteReader()
            If maxdreader.HasRows = True Then
                maxdreader.Read()
                intmax = IIf(IsDBNull(maxdreader(0)) = True, 0, maxdreader.Item(0))
                Getmaxno = intmax + 1
            Else
                Getmaxno = 1
            End If
            maxdreader.Close()
        Else
            ' An aggregate query always returns one row, so Read needs no HasRows check here; the
            ' null check covers a question with no answers yet.
            maxcmd = New OleDb.OleDbCommand("select max(AnsId) from Testlet_ScAns where Qid = ?", con)
            maxcmd.Parameters.AddWithValue("@Qid", tmpintqid)
            maxdreader = maxcmd.ExecuteReader()
            maxdreader.Read()
            intmax = IIf(IsDBNull(maxdreader(0)) = True, 0, maxdreader.Item(0))
            Getmaxno = intmax + 1
            maxdreader.Close()
        End If
    End Function

    ''' <summary>
    ''' Sets button visibility and state per mode; any other value of gstrevent leaves the buttons
    ''' unchanged.
    ''' </summary>
    Private Sub visibilityofcontrols()
        If gstrevent = "e" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
            butprevious.Enabled = False
            butnext.Enabled = False
        ElseIf gstrevent = "a" Then
            butdelete.Visible = False
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butscnext.Visible = False
            butscprev.Enabled = False
            butscprev.Visible = False
            butsave.Visible = True
            butsave.Enabled = True
            butnext.Visible = True
            butnext.Enabled = True
            butprevious.Visible = True
            butprevious.Enabled = True
        ElseIf gstrevent = "I" Then
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            filllevel()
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
            butprevious.Visible = False
            butnext.Visible = False

        End If
    End Sub
    ''' <summary>
    ''' Loads question gintqid of type gstrqtype: clears the controls, fills level, score, category
    ''' and explanation from Questions, the scenario text, count and exhibit from Testlet_ScmQus,
    ''' then the first sub-question and its answers. When no Questions row matches, the form stays
    ''' cleared.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        Dim questiontbcommand As OleDb.OleDbCommand
        Dim questiontbdreader As OleDb.OleDbDataReader
        Dim scqustbcmd As OleDb.OleDbCommand
        Dim scqustbdreader As OleDb.OleDbDataReader
        Dim strcat As String
        clearcontrols()
        questiontbcommand = New OleDb.OleDbCommand("select * from Questions where Qid=" & gintqid & " and QType='" & gstrqtype & "'", con)
        questiontbdreader = questiontbcommand.ExecuteReader()

        If questiontbdreader.HasRows = True Then
            questiontbdreader.Read()
            ' The Tag keeps the QId so InsertUpdatetables in mode "e" updates the same rows.
            txtscqus.Tag = questiontbdreader.Item("Qid")
            txtexhibit.Text = questiontbdreader.Item("ExhibitPath")
            txtexpln.Text = questiontbdreader.Item("Expln")
            Select Case questiontbdreader.Item("DiffLevel")
                Case "B"
                    cboLevel.Text = "Beginner"
                Case "I"
                    cboLevel.Text = "Intermediate"
                Case "E"
                    cboLevel.Text = "Expert"
            End Select
            ' Grade is assigned after the level, so the stored value is what remains in txtScore.
            txtScore.Text = questiontbdreader.Item("Grade")
            strcat = fetch_categoryname(questiontbdreader.Item("catInd"))
            cboCategory.Text = strcat

            lblqid.Text = gintqid

            scqustbcmd = New OleDb.OleDbCommand("select * from Testlet_ScmQus where Qid =" & gintqid, con)
            scqustbdreader = scqustbcmd.ExecuteReader()
            If scqustbdreader.HasRows = True Then
                scqustbdreader.Read()
                txtscqus.Text = scqustbdreader.Item("ScQname")
                txtnosubqus.Text = scqustbdreader.Item("NoofQus")
                ' When a scenario row exists, its exhibit path replaces the one read from
                ' Questions.
                txtexhibit.Text = scqustbdreader.Item("Exp_path")
            End If
            scqustbdreader.Close()

            ' NA is the stored marker for no exhibit; it is shown as an empty box and the button
            ' then offers to add one.
            If txtexhibit.Text = "NA" Then
                txtexhibit.Text = ""
            End If
            If txtexhibit.Text <> "" And txtexhibit.Text <> "NA" Then

                butexhibit.Text = "Remove Exhibit"
            Else
                butexhibit.Text = "Add Exhibit"
            End If

            ' Runs while the Questions reader is still open and shows the first sub-question row
            ' its query returns.
            populate_scenariosubquestions()

        End If
        questiontbdreader.Close()

    End Sub
    ''' <summary>
    ''' Sets scsubqid, the sub-question text and the option button from SubQtype, then loads the
    ''' answers. If the question has no sub-questions, scsubqid keeps its previous value and the
    ''' answer boxes stay as cleared.
    ''' </summary>
    Private Sub populate_scenariosubquestions()
        Dim scsubqtbcmd As OleDb.OleDbCommand
        Dim scsubqtbdreader As OleDb.OleDbDataReader

        scsubqtbcmd = New OleDb.OleDbCommand("select * from Testlet_ScsubQus where Qid=" & gintqid, con)
        scsubqtbdreader = scsubqtbcmd.ExecuteReader()
        If scsubqtbdreader.HasRows = True Then
            scsubqtbdreader.Read()
            txtscsubqus.Text = scsubqtbdreader.Item("SubQname")
            lblScsubqid.Text = scsubqtbdreader.Item("SubQid")
            scsubqid = scsubqtbdreader.Item("SubQid")
            stsubqtype = scsubqtbdreader.Item("SubQtype")
            If stsubqtype = "S" Then

                optsingans.Checked = True
            ElseIf stsubqtype = "M" Then

                optmultans.Checked = True
            End If
            PopulateScAnstbldata()

        End If
        scsubqtbdreader.Close()

    End Sub
    ''' <summary>
    ''' Fills the answer boxes in AnsId order from the first box and stores each AnsId in the box
    ''' Tag; boxes after the last answer keep what they held. Answers with AnsIds 1, 2 and 4 go to
    ''' boxes 1 to 3 with Tags 1, 2 and 4.
    ''' </summary>
    Private Sub PopulateScAnstbldata()
        Dim scanstbcmd As OleDb.OleDbCommand
        Dim scanstbdreader As OleDb.OleDbDataReader
        Dim intansind As Short

        scanstbcmd = New OleDb.OleDbCommand("select * from Testlet_ScAns where Qid=" & gintqid & " and subQid = " & scsubqid & " order by AnsId", con)

        scanstbdreader = scanstbcmd.ExecuteReader()
        intansind = 0
        Do While scanstbdreader.Read()

            txtans(intansind).Text = scanstbdreader.Item("Answer")
            txtans(intansind).Tag = scanstbdreader.Item("AnsId")
            ' Setting the state raises chkans_CheckStateChanged, which clears any check whose box
            ' is empty; the text is assigned first, so a loaded correct answer keeps its check.
            chkans(intansind).CheckState = IIf(scanstbdreader.Item("CorrectAns") = True, CheckState.Checked, CheckState.Unchecked)
            intansind = intansind + 1
        Loop

        scanstbdreader.Close()


    End Sub
    ''' <summary>
    ''' Resets the answer grid in TableLayoutPanel7, every text box in TableLayoutPanel5 and the
    ''' scenario fields. Tags become empty strings, which Val reads as 0, so any answer saved next
    ''' is treated as new. txtScore returns to 1.
    ''' </summary>
    Private Sub clearcontrols()
        For Each ctrls As Control In TableLayoutPanel7.Controls
            If ctrls.GetType Is GetType(TextBox) Then
                Dim txt As TextBox = ctrls
                txt.Text = ""
                txt.Tag = ""
            ElseIf ctrls.GetType Is GetType(CheckBox) Then
                Dim chk As CheckBox = ctrls
                chk.CheckState = CheckState.Unchecked
            End If
        Next
        For Each ctrls As Control In TableLayoutPanel5.Controls
            If ctrls.GetType Is GetType(TextBox) Then
                Dim txt As TextBox = ctrls
                txt.Text = ""
                txt.Tag = ""
            End If
        Next
        txtnosubqus.Text = ""
        txtscqus.Text = ""
        txtscsubqus.Text = ""
        txtScore.Text = 1
        butexhibit.Text = "Add Exhibit"
    End Sub
    ''' <summary>
    ''' Positions on the lowest QuestIds index: column 0 is the index and column 1 the QId. With an
    ''' empty table, curqind and gintqid keep their previous values.
    ''' </summary>
    Private Sub fetchqidandindex()
        Dim fetchcmd As OleDb.OleDbCommand
        Dim fetchdreader As OleDb.OleDbDataReader

        fetchcmd = New OleDb.OleDbCommand("select * from QuestIds order by [Index]", con)
        fetchdreader = fetchcmd.ExecuteReader()
        If fetchdreader.HasRows = True Then
            fetchdreader.Read()
            curqind = fetchdreader(0)
            gintqid = fetchdreader(1)
        End If
        fetchdreader.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds QuestIds as a dense index over the questions of gstrqtype in QId order, so
    ''' navigation can step by index even when QIds have gaps. QIds 3, 7 and 12 become rows (1, 3),
    ''' (2, 7) and (3, 12).
    ''' </summary>
    Private Sub insertqidtable()
        Dim insquescmd As OleDb.OleDbCommand
        Dim insquesdreader As OleDb.OleDbDataReader
        Dim questmpind As Short = 1

        ' Emptying the table first keeps indices from repeating across rebuilds.
        insquescmd = New OleDb.OleDbCommand("delete * from QuestIds", con)
        insquescmd.ExecuteNonQuery()

        insquescmd = New OleDb.OleDbCommand("select * from Questions where QType='" & gstrqtype & "' order by QId", con)
        insquesdreader = insquescmd.ExecuteReader()
        While insquesdreader.Read()
            insquescmd = New OleDb.OleDbCommand("insert into QuestIds([Index],QId) values(" & questmpind & "," & insquesdreader.Item(0) & ")", con)
            insquescmd.ExecuteNonQuery()
            questmpind = questmpind + 1
        End While
        insquesdreader.Close()
    End Sub


    ''' <summary>
    ''' Setting SelectedIndex to 0 raises cboLevel_SelectedIndexChanged, so txtScore is refreshed
    ''' with the Beginner default.
    ''' </summary>
    Private Sub filllevel()
        cboLevel.Items.Clear()
        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        cboLevel.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Appends each category name from column 1 and selects the first one. It never clears existing
    ''' items, so callers clear cboCategory.Items first to avoid duplicates. The Tag ends up holding
    ''' column 0 of the last row read; saves resolve the category by name through
    ''' fetch_categoryindex instead.
    ''' </summary>
    Private Sub fillcombo()
        Dim fillcmd As OleDb.OleDbCommand
        Dim filldreader As OleDb.OleDbDataReader
        fillcmd = New OleDb.OleDbCommand("select * from Categories", con)
        filldreader = fillcmd.ExecuteReader()
        While filldreader.Read()
            cboCategory.Items.Add(filldreader(1))
            cboCategory.Tag = filldreader(0)
        End While
        filldreader.Close()

        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Builds six answer text boxes and checkboxes, places them in TableLayoutPanel7 and wires
    ''' their events. The grid fills two columns of three: boxes go to column 1, rows 1 to 3, then
    ''' rowno reaches 4 and placement switches to column 4, rows 1 to 3, with each checkbox in the
    ''' column to its right.
    ''' </summary>
    Private Sub create_ansopttextbox()
        Dim intright As Single = 67
        Dim inttop As Single = 18
        Dim int2right As Single = 479
        Dim int2top As Single = 11
        ' The arrays start with one slot and grow by one after each control is placed, so after
        ' six passes UBound is 6 and the last slot stays empty.
        ReDim txtans(0)
        ReDim chkans(0)
        Dim rowno As Integer = 1
        Dim colno As Integer = 1

        For intctr As Integer = 0 To 5

            txtans(intctr) = New TextBox
            chkans(intctr) = New CheckBox
            txtans(intctr).Name = "txtans" & intctr + 1
            chkans(intctr).Name = "chkans" & intctr + 1

            txtans(intctr).Size = New Size(273, 41)
            txtans(intctr).Tag = intctr
            chkans(intctr).Tag = intctr
            If intctr = 0 Then
                txtans(intctr).Left = intright
                txtans(intctr).Top = inttop

            Else

                If intctr Mod 3 = 0 Then
                    txtans(intctr).Left = int2right
                    txtans(intctr).Top = int2top
                Else
                    txtans(intctr).Left = txtans(intctr - 1).Left
                    txtans(intctr).Top = txtans(intctr - 1).Top + txtans(intctr - 1).Height + 10
                End If
            End If
            chkans(intctr).Left = txtans(intctr).Left + txtans(intctr).Width + 10
            chkans(intctr).Top = txtans(intctr).Top + 20
            chkans(intctr).Text = ""
            txtans(intctr).Multiline = True
            txtans(intctr).ScrollBars = ScrollBars.Both
            txtans(intctr).WordWrap = False
            txtans(intctr).Font = New Font("Book Antiqua", 10, FontStyle.Regular)
            txtans(intctr).Dock = DockStyle.Fill

            txtans(intctr).Visible = True
            chkans(intctr).Visible = True

            ' On the fourth control (intctr 3), rowno is 4, so placement moves to column 4 and
            ' back to row 1.
            If rowno Mod 4 = 0 Then

                colno = 4
                rowno = 1
                TableLayoutPanel7.Controls.Add(txtans(intctr), colno, rowno)
                TableLayoutPanel7.Controls.Add(chkans(intctr), colno + 1, rowno)

            Else

                TableLayoutPanel7.Controls.Add(txtans(intctr), colno, rowno)
                TableLayoutPanel7.Controls.Add(chkans(intctr), colno + 1, rowno)

            End If
            rowno = rowno + 1
            ReDim Preserve txtans(UBound(txtans) + 1)
            ReDim Preserve chkans(UBound(chkans) + 1)

            ' Handlers are attached here because these controls are created at run time and cannot
            ' use Handles.
            AddHandler txtans(intctr).Enter, AddressOf txtans_Enter
            AddHandler chkans(intctr).CheckStateChanged, AddressOf chkans_CheckStateChanged

        Next
    End Sub


    ''' <summary>
    ''' Entering an answer box records the question type from the option buttons; with neither
    ''' chosen, the user is prompted and focus moves to the single-answer option.
    ''' </summary>
    Private Sub txtans_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If optsingans.Checked = True Then
            stsubqtype = "S"
        ElseIf optmultans.Checked = True Then
            stsubqtype = "M"
        Else
            MsgBox("Please Select a Question type before entering sub question", MsgBoxStyle.Information, "Question Type")
            optsingans.Focus()
        End If
    End Sub
    ''' <summary>
    ''' After any checkbox change, clears the check on every choice whose text is empty, so a blank
    ''' choice cannot stay marked correct.
    ''' </summary>
    Private Sub chkans_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ichk As Integer
        For ichk = 0 To UBound(txtans) - 1
            If txtans(ichk).Text = "" And chkans(ichk).CheckState = CheckState.Checked Then
                chkans(ichk).CheckState = CheckState.Unchecked
            End If
        Next
    End Sub
    ''' <summary>
    ''' Starts a new question with the next free QId from Questions and sub-question id 1, because
    ''' subqidgen finds no rows for an unused QId. The fields are cleared and the category list
    ''' refilled.
    ''' </summary>
    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click

        lblqid.Text = Getmaxno(True)
        gintqid = lblqid.Text
        lblScsubqid.Text = subqidgen()
        cboCategory.Items.Clear()
        clearcontrols()

        butaddnew.Visible = False
        butsave.Visible = True
        butsave.Enabled = True
        butinsert.Visible = False
        butins.Visible = False
        butsave.Enabled = True
        fillcombo()
        txtscqus.Focus()
    End Sub
    ''' <summary>
    ''' Returns the next SubQid for gintqid: 1 when none exist, otherwise one more than the largest.
    ''' For SubQids 1, 2 and 4 the count is 3, the maximum 4, and the result 5.
    ''' </summary>
    Private Function subqidgen() As Short
        Dim maxqidno As OleDb.OleDbCommand
        Dim retquesmaxno As OleDb.OleDbDataReader

        maxqidno = New OleDb.OleDbCommand("select count(SubQid) from Testlet_ScsubQus where Qid = " & gintqid, con)
        retquesmaxno = maxqidno.ExecuteReader()
        If retquesmaxno.HasRows = True Then
            retquesmaxno.Read()
            subqidgen = IIf(IsDBNull(retquesmaxno.Item(0)) = True, 0, retquesmaxno.Item(0))
        End If
        retquesmaxno.Close()
        ' The count only decides whether the maximum is queried; with no rows, the default 0 plus
        ' 1 gives 1.
        If subqidgen <> 0 Then
            maxqidno = New OleDb.OleDbCommand("select max(SubQid) from Testlet_ScsubQus where Qid = " & gintqid, con)
            retquesmaxno = maxqidno.ExecuteReader()
            retquesmaxno.Read()
            subqidgen = IIf(IsDBNull(retquesmaxno.Item(0)) = True, 0, retquesmaxno.Item(0))
            subqidgen = subqidgen + 1
        Else
            subqidgen = subqidgen + 1

        End If
        retquesmaxno.Close()
    End Function
    ''' <summary>
    ''' In mode "a" with scenario text present, asks whether to save. Answering No still writes the
    ''' main rows when sub-questions are already stored under gintqid, so those sub-questions get
    ''' their Questions and Testlet_ScmQus rows. Answering Yes validates and saves the sub-question
    ''' on screen; InsertUpdatetables writes the main rows itself when the count reaches 0 and
    ''' empties txtnosubqus, so SaveScmainqusdet1 runs here only while sub-questions remain. A
    ''' failed validation keeps the form open.
    ''' </summary>
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Dim intsubqucount As Integer
        intsubqucount = functoretnumofsubques()

        If txtscqus.Text <> "" Then
            If gstrevent = "a" Then
                If MsgBox("Do you want to Save the question?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    If intsubqucount <> 0 Then

                        SaveScmainqusdet1()

                    End If
                    Me.Close()
                Else
                    If Not validatedata() Then Exit Sub

                    InsertUpdatetables()
                    If Val(txtnosubqus.Text) <> 0 Then
                        SaveScmainqusdet1()
                    End If
                    Me.Close()
                End If
            Else
                Me.Close()
            End If
        Else
            Me.Close()

        End If
    End Sub
    ''' <summary>
    ''' Counts sub-question rows stored under gintqid; the count query always yields one row.
    ''' </summary>
    Private Function functoretnumofsubques() As Integer
        Dim retnosubqucmd As OleDb.OleDbCommand
        Dim retnosubqucdreader As OleDb.OleDbDataReader
        retnosubqucmd = New OleDb.OleDbCommand("select count(SubQid) from Testlet_ScsubQus where Qid=" & gintqid, con)
        retnosubqucdreader = retnosubqucmd.ExecuteReader()
        If retnosubqucdreader.HasRows = True Then
            retnosubqucdreader.Read()
            functoretnumofsubques = retnosubqucdreader.Item(0)
        End If
        retnosubqucdreader.Close()
    End Function

    ''' <summary>
    ''' Writes the Questions and Testlet_ScmQus rows for a scenario whose sub-questions were saved
    ''' in mode "a". The QId is recomputed as max+1, which matches the id InsertUpdatetables used as
    ''' long as no Questions row was added in between. Grade and NoofQus get the number of
    ''' sub-questions actually stored, DiffLevel is always E, and Expln comes from strexpln. Unlike
    ''' SaveScmainqusdet, it neither rebuilds QuestIds nor clears strexpln.
    ''' </summary>
    Private Sub SaveScmainqusdet1()
        Dim savescinsQcmd As OleDb.OleDbCommand
        Dim savescinsQdreader As OleDb.OleDbDataReader
        Dim strscenario As String
        Dim intctgcodeScsub As Short
        Dim intqid As Short
        Dim inssubqident As Short
        Dim strscdiff As String
        intqid = Getmaxno(True)

        ' Validation runs after the QId is computed but before any write, so an early exit stores
        ' nothing.
        If txtscqus.Text = "" Then
            MsgBox("Please enter the Scenario question")
            txtscqus.Focus()

            Exit Sub
        End If
        If Trim(txtnosubqus.Text) = "" Then
            MsgBox("Enter no. of sub questions", MsgBoxStyle.Information, "Testlet")
            txtnosubqus.Focus()
            Exit Sub
        End If
        savescinsQcmd = New OleDb.OleDbCommand("select count(SubQid) from Testlet_ScsubQus where Qid=" & intqid, con)
        savescinsQdreader = savescinsQcmd.ExecuteReader()
        savescinsQdreader.Read()
        inssubqident = savescinsQdreader(0)
        savescinsQdreader.Close()

        strscdiff = "E"
        intctgcodeScsub = fetch_categoryindex(cboCategory.SelectedItem)
        ' strexpln is Nothing until an explanation is collected, and Nothing compares equal to an
        ' empty string, so both cases store NA.
        If strexpln = "" Then
            strscenario = "NA"
        Else
            strscenario = Replace(strexpln, "'", "''")
        End If
        savescinsQcmd = New OleDb.OleDbCommand("Insert into Questions(QId,QName,DiffLevel,QType,Grade,CatInd,Expln) values (" & intqid & ",'" & mqus & "','" & strscdiff & "','" & gstrqtype & "'," & inssubqident & "," & intctgcodeScsub & ",'" & strscenario & "')", con)

        savescinsQcmd.ExecuteNonQuery()

        ' Testlet_ScmQus is filled by position: QId, scenario text, sub-question count, and
        ' exhibit file name or NA. Single quotes are doubled so the text fits inside the SQL
        ' literal.
        savescinsQcmd = New OleDb.OleDbCommand("Insert into Testlet_ScmQus values (" & intqid & ",'" & Replace(txtscqus.Text, "'", "''") & "'," & inssubqident & ",'" & IIf(Trim(txtexhibit.Text) = "", "NA", Replace(txtexhibit.Text, "'", "''")) & "'" & ")", con)

        savescinsQcmd.ExecuteNonQuery()

        txtscqus.Text = ""
        txtnosubqus.Text = ""
        txtexhibit.Text = ""
        txtexpln.Text = ""

        ' The form is then ready for another scenario under the next free QId, starting again at
        ' sub-question id 1.
        butsave.Enabled = False

        lblqid.Text = Getmaxno(True)
        gintqid = lblqid.Text

        lblScsubqid.Text = subqidgen()


    End Sub
    ''' <summary>
    ''' Deletes the sub-question on screen, or the whole question when it has only one. Removing one
    ''' of several sub-questions shifts later SubQids down by one in both the sub-question and
    ''' answer tables, so deleting 2 of 1 to 4 leaves 1, 2 and 3, and NoofQus drops by one. QuestIds
    ''' is then rebuilt, and the form shows the same question if it still exists, otherwise the one
    ''' now at the old index.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        Dim delcmd As OleDb.OleDbCommand
        Dim deldreader As OleDb.OleDbDataReader
        Dim qid As Short
        Dim subqid As Short
        Dim nosubqus As Short
        Dim delstring(4) As String

        If MsgBox("Are you sure to Delete ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
            qid = Val(lblqid.Text)
            gintqid = qid
            subqid = Val(lblScsubqid.Text)
            nosubqus = Val(txtnosubqus.Text)

            ' The branch is chosen from the count in txtnosubqus; with a count of 0 or no QId
            ' nothing is deleted, but QuestIds is still rebuilt and the form repositioned.
            If qid <> 0 And nosubqus > 1 Then

                delcmd = New OleDb.OleDbCommand("DELETE * from Testlet_ScSubQus where QID= " & qid & " and SubQid=" & subqid, con)
                delcmd.ExecuteNonQuery()
                delcmd = New OleDb.OleDbCommand("DELETE * from Testlet_ScAns where QID= " & qid & " and SubQid=" & subqid, con)
                delcmd.ExecuteNonQuery()

                delstring(0) = " Sub Question id "
                delstring(1) = subqid
                delstring(2) = " of "
                delstring(3) = qid
                delstring(4) = " is Deleted"
                MsgBox(delstring(0) & delstring(1) & delstring(2) & delstring(3) & delstring(4), MsgBoxStyle.Information, "Delete")

                clearsubquecontrols()
                lblqid.Text = ""
                cboCategory.Items.Clear()
                fillcombo()

                ' Renumbering runs after the deletes, so the freed id is taken by the following
                ' sub-question.
                delcmd = New OleDb.OleDbCommand("update Testlet_ScsubQus set SubQid = SubQid-1 where SubQid > " & subqid & " and Qid = " & qid, con)
                delcmd.ExecuteNonQuery()
                delcmd = New OleDb.OleDbCommand("update Testlet_ScAns set SubQid = SubQid-1 where SubQid > " & subqid & " and Qid = " & qid, con)
                delcmd.ExecuteNonQuery()
                delcmd = New OleDb.OleDbCommand("update Testlet_ScmQus set NoofQus = NoofQus-1 where Qid=" & qid, con)
                delcmd.ExecuteNonQuery()

            ElseIf qid <> 0 And nosubqus = 1 Then

                ' All four tables lose their rows for this QId before updatetableafterdelete runs.
                delcmd = New OleDb.OleDbCommand("delete * from Questions where Qid=" & qid, con)
                delcmd.ExecuteNonQuery()
                delcmd = New OleDb.OleDbCommand("delete * from Testlet_Scmqus where Qid=" & qid, con)
                delcmd.ExecuteNonQuery()
                delcmd = New OleDb.OleDbCommand("delete * from Testlet_ScsubQus where Qid=" & qid, con)
                delcmd.ExecuteNonQuery()
                delcmd = New OleDb.OleDbCommand("delete * from Testlet_ScAns where Qid=" & qid, con)
                delcmd.ExecuteNonQuery()
                MsgBox("Question id " & qid & "deleted", MsgBoxStyle.Information, "Delete")

                clearcontrols()
                lblqid.Text = ""

                cboCategory.Items.Clear()
                fillcombo()
                updatetableafterdelete()
            End If
            ' Indices shift on rebuild: with indices 1 to 5 and the question at 3 deleted, the
            ' question formerly at 4 is now at 3, so looking up curqind shows it. If the deleted
            ' question was last, no row has that index and the form stays cleared.
            insertqidtable()
            delcmd = New OleDb.OleDbCommand("select * from QuestIds where Qid=" & qid, con)
            deldreader = delcmd.ExecuteReader()
            If deldreader.HasRows = True Then
                deldreader.Read()
                curqind = deldreader(0)
                qid = deldreader(1)
                PopulatequestionandAnswer()
            Else
                deldreader.Close()
                delcmd = New OleDb.OleDbCommand("select * from QuestIds where Index = " & curqind & " ORDER BY Index ", con)
                deldreader = delcmd.ExecuteReader()
                If deldreader.HasRows = True Then
                    deldreader.Read()
                    curqind = deldreader(0)
                    qid = deldreader(1)
                    gintqid = qid
                    PopulatequestionandAnswer()
                End If
            End If
            deldreader.Close()

        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Clears only the sub-question part: answer boxes and checks, stopping before the empty last
    ''' array slot, both option buttons, the sub-question text and the explanation. Tags become 0,
    ''' so the next save inserts the answers as new rows.
    ''' </summary>
    Private Sub clearsubquecontrols()
        Dim indsmallint As Short
        For indsmallint = 0 To UBound(chkans) - 1
            chkans(indsmallint).CheckState = CheckState.Unchecked
        Next
        optmultans.Checked = False
        optsingans.Checked = False
        For indsmallint = 0 To UBound(txtans) - 1
            txtans(indsmallint).Text = ""
            txtans(indsmallint).Tag = 0
        Next

        txtscsubqus.Text = ""
        txtexpln.Text = ""
    End Sub
    ''' <summary>
    ''' The style adds OkCancel (1) and AbortRetryIgnore (2) to make 3, which shows Yes, No and
    ''' Cancel; the result is compared as text with 6 (Yes), 7 (No) and 2 (Cancel). Yes keeps this
    ''' form for the current QId, No opens frminsert, and Cancel restores the previous mode.
    ''' </summary>
    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butinsert.Click
        Dim strprevevent As String = gstrevent
        ' The mode is switched before asking, so Yes and No both leave it at "I"; only Cancel puts
        ' the old value back.
        gstrevent = "I"

        Dim strmsg As String = MsgBox("Do you want to perform insert operation for this question type or other question types?" + vbCrLf + "Click yes for inserting this particular question type" + vbCrLf + "Click no for inserting for other question type", MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question)
        If strmsg = CStr(6) Then

            ' New sub-questions will be stored under the QId currently on screen.
            gintqid = lblqid.Text
            clearcontrols()
            clearsubquecontrols()
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            filllevel()

            fillcombo()


            txtscqus.Focus()
        ElseIf strmsg = CStr(7) Then
            Dim frmin As frminsert
            gintqid = lblqid.Text
            frmin = New frminsert
            frmin.Show()
            Me.Dispose()
            
        ElseIf strmsg = CStr(2) Then
            gstrevent = strprevevent
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' In mode "I", saves one sub-question under gintqid with the id in lblScsubqid, followed by
    ''' its non-empty answers. After the last sub-question of the typed count,
    ''' savescmainqusforinsert writes the main rows and the buttons switch to browsing.
    ''' </summary>
    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butins.Click
        Dim strans As Boolean
        Dim inscmd As OleDb.OleDbCommand
        Dim strinsert As String
        Dim idx As Short
        Dim intnosub As Short
        Dim subqid As Short

        Dim strins() As String
        Dim intansid As Short
        intnosub = Val(txtnosubqus.Text)

        If Not validatedata() Then Exit Sub

        gintqid = lblqid.Text

        ' True on the first save after the count was typed: txtnosubqus is decremented after each
        ' save, while nosqus keeps the value read when the box last lost focus.
        If intnosub = nosqus Then

            updatetableafterinsert()
        End If
        subqid = lblScsubqid.Text
        strins = {"Insert into Testlet_ScsubQus(SubQid,SubQname,SubQtype,Qid) values (", lblScsubqid.Text, ",'", Replace(txtscsubqus.Text, "'", "''"), "','", stsubqtype, "',", gintqid, ")"}
        strinsert = String.Concat(strins)
        inscmd = New OleDb.OleDbCommand(strinsert, con)
        inscmd.ExecuteNonQuery()

        ' AnsIds are numbered from 1 in box order and empty boxes are skipped, so the ids stay
        ' contiguous: filled boxes 1, 2 and 4 get AnsIds 1, 2 and 3.
        intansid = 1

        For idx = 0 To UBound(txtans) - 1
            If Trim(txtans(idx).Text) <> "" Then
                strans = IIf(chkans(idx).CheckState = CheckState.Checked, True, False)
                strins = {"insert into Testlet_ScAns(AnsId,Answer,CorrectAns,SubQid,Qid)values(", intansid, ",'", Replace(txtans(idx).Text, "'", "''"), "',", strans, ",", subqid, ",", gintqid, ")"}
                strinsert = String.Concat(strins)
                inscmd = New OleDb.OleDbCommand(strinsert, con)
                inscmd.ExecuteNonQuery()
                intansid = intansid + 1

            End If

        Next
        MsgBox("Added successfully", MsgBoxStyle.Information, "Testlet")
        ' The remaining count is written back to txtnosubqus, which the next save reads.
        intnosub = intnosub - 1
        txtnosubqus.Text = intnosub
        If intnosub <> 0 Then

            MsgBox("Enter next sub question details for the scenario", MsgBoxStyle.OkCancel, "Testlet Subquestion")
            clearsubquecontrols()
            lblScsubqid.Text = subqidgen()
            txtscsubqus.Focus()
        Else
            If intnosub = 0 Then

                savescmainqusforinsert()
                butinsert.Visible = True
                butins.Visible = False
                butaddnew.Visible = True
                butnext.Enabled = True
                butprevious.Enabled = True
                butnext.Visible = False
                butprevious.Visible = False
                butscnext.Visible = True
                butscnext.Enabled = False
                butscprev.Visible = True
                butscprev.Enabled = True

            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the main rows for a question built in mode "I". Unlike the mode "a" savers, it uses
    ''' gintqid as given and takes Expln from txtexpln. Grade and NoofQus are the count of
    ''' sub-questions now stored under that QId, and that count is also written back to txtnosubqus.
    ''' </summary>
    Private Sub savescmainqusforinsert()

        Dim savescinsQcmd As OleDb.OleDbCommand
        Dim savescinsQdreader As OleDb.OleDbDataReader
        Dim strscenario As String
        Dim intctgcodeScsub As Short
        Dim inssubqident As Short
        Dim strscdiff As String

        If txtscqus.Text = "" Then
            MsgBox("Please enter the Scenario question")
            txtscqus.Focus()
            Exit Sub
        End If
        If Trim(txtnosubqus.Text) = "" Then
            MsgBox("Enter no. of sub questions", MsgBoxStyle.Information, "Testlet")
            txtnosubqus.Focus()
            Exit Sub
        End If

        savescinsQcmd = New OleDb.OleDbCommand("select count(SubQid) from Testlet_ScsubQus where Qid=" & gintqid, con)
        savescinsQdreader = savescinsQcmd.ExecuteReader()
        savescinsQdreader.Read()
        inssubqident = savescinsQdreader(0)
        savescinsQdreader.Close()

        strscdiff = "E"
        intctgcodeScsub = fetch_categoryindex(cboCategory.SelectedItem)
        If txtexpln.Text = "" Then
            strscenario = "NA"
        Else
            strscenario = Replace(txtexpln.Text, "'", "''")
        End If

        savescinsQcmd = New OleDb.OleDbCommand("Insert into Questions(QId,QName,DiffLevel,QType,Grade,CatInd,Expln) values (" & gintqid & ",'" & mqus & "','" & strscdiff & "','" & gstrqtype & "'," & inssubqident & "," & intctgcodeScsub & ",'" & strscenario & "')", con)

        savescinsQcmd.ExecuteNonQuery()

        savescinsQcmd = New OleDb.OleDbCommand("Insert into Testlet_ScmQus values (" & gintqid & ",'" & Replace(txtscqus.Text, "'", "''") & "'," & inssubqident & ",'" & IIf(Trim(txtexhibit.Text) = "", "NA", Replace(txtexhibit.Text, "'", "''")) & "'" & ")", con)

        savescinsQcmd.ExecuteNonQuery()

        MsgBox("Scenario main question inserted successfully")

        lblqid.Text = gintqid

        txtnosubqus.Text = inssubqident


    End Sub
    ''' <summary>
    ''' Looks up a category by name through a query parameter and returns column 0 of the first
    ''' match. A Nothing name is sent as an empty string, and with no match the function returns its
    ''' default of 0.
    ''' </summary>
    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim fetchcatcmd As OleDb.OleDbCommand
        Dim fetchcatdreader As OleDb.OleDbDataReader

        fetchcatcmd = New OleDb.OleDbCommand("select * from Categories where CatName=?", con)
        fetchcatcmd.Parameters.AddWithValue("@CatName", If(strcatname, ""))
        fetchcatdreader = fetchcatcmd.ExecuteReader()
        If fetchcatdreader.HasRows = True Then
            fetchcatdreader.Read()
            fetch_categoryindex = fetchcatdreader.Item(0)
        End If
        fetchcatdreader.Close()
    End Function


    ''' <summary>
    ''' Checks the form before a save and returns False at the first problem, with a message and
    ''' focus on the field. The count must be 2 to 4, and for S or M the first four choices must be
    ''' filled. At least one choice must be checked: exactly one for S and at least two for M.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim intctr As Short
        Dim intsubqno As Short
        Dim intcorans As Short

        ' The count comes from nosqus, except in mode "e" before the count box has lost focus,
        ' when the loaded text is used.
        If gstrevent = "e" And nosqus = 0 Then
            intsubqno = Val(txtnosubqus.Text)
        Else
            intsubqno = nosqus
        End If
        ' With neither option chosen, stsubqtype keeps its previous value.
        If optsingans.Checked = True Then
            stsubqtype = "S"
        ElseIf optmultans.Checked = True Then
            stsubqtype = "M"
        End If

        If txtscqus.Text = "" Then
            MsgBox("Please enter the Scenario question", MsgBoxStyle.Information, "Testlet")
            validatedata = False
            txtscqus.Focus()
            Exit Function
        End If
        If txtscsubqus.Text = "" Then
            MsgBox("Please enter Scenario sub question", MsgBoxStyle.Information, "Testlet")
            validatedata = False
            txtscsubqus.Focus()

            Exit Function
        End If
        If cboCategory.Text = "" Then
            MsgBox("Please select the category", MsgBoxStyle.Information, "Testlet")
            validatedata = False
            cboCategory.Focus()
            Exit Function
        End If
        If Trim(txtnosubqus.Text) = "" Then
            MsgBox("Enter no. of sub questions", MsgBoxStyle.Information, "Testlet")
            validatedata = False
            txtnosubqus.Focus()
            Exit Function
        End If

        If Val(intsubqno) = 0 Then
            MsgBox("Enter the valid input", MsgBoxStyle.OkOnly, "Testlet")
            validatedata = False
            txtnosubqus.Text = ""
            txtnosubqus.Focus()
            Exit Function
        End If
        If Not IsNumeric(intsubqno) Then
            MsgBox("Enter numeric only", MsgBoxStyle.Information, "Testlet")
            validatedata = False
            txtnosubqus.Text = ""
            txtnosubqus.Focus()
            Exit Function
        End If
        If Val(intsubqno) < 2 Then
            MsgBox("Cannot be less than 2")
            validatedata = False
            txtnosubqus.Text = ""
            txtnosubqus.Focus()
            Exit Function
        End If
        If Val(intsubqno) > 4 Then
            MsgBox("Cannot be greater than 4")
            validatedata = False
            txtnosubqus.Text = ""
            txtnosubqus.Focus()

            Exit Function
        End If
        ' Both types require the first four boxes; boxes 5 and 6 are optional.
        If stsubqtype = "S" Then
            For intctr = 0 To 3
                If txtans(intctr).Text = "" Then
                    MsgBox("Please enter the choice" & intctr + 1, MsgBoxStyle.Information, "Choice")
                    validatedata = False
                    txtans(intctr).Focus()
                    Exit Function
                End If
            Next
        End If
        If stsubqtype = "M" Then
            For intctr = 0 To 3
                If txtans(intctr).Text = "" Then
                    MsgBox("Please enter the choice" & intctr + 1, MsgBoxStyle.Information, "Choice")
                    validatedata = False
                    txtans(intctr).Focus()
                    Exit Function
                End If
            Next
        End If
        ' From here on, the return value also serves as the flag for having any checked answer.
        validatedata = False
        For intctr = 0 To UBound(chkans) - 1
            If chkans(intctr).CheckState = CheckState.Checked Then
                validatedata = True
                Exit For
            End If
        Next
        If Not validatedata Then
            MsgBox("Please Select Correct answer", MsgBoxStyle.Information, "Correct Answer")
            Exit Function
        Else
            ' For S, two or more checks are rejected; for M, exactly one check is rejected, so an
            ' M question with choices 1 and 3 checked passes.
            If stsubqtype = "S" Then
                For intctr = 0 To UBound(chkans) - 1

                    If chkans(intctr).CheckState = CheckState.Checked Then
                        intcorans = intcorans + 1
                    End If
                Next
                If intcorans > 1 Then
                    MsgBox("Please select one correct answer")
                    validatedata = False
                    Exit Function
                End If
            End If
            If stsubqtype = "M" Then
                For intctr = 0 To UBound(chkans) - 1
                    If chkans(intctr).CheckState = CheckState.Checked Then
                        intcorans = intcorans + 1
                    End If
                Next
                If intcorans = 1 Then
                    MsgBox("Please Select Another Correct Answer")
                    validatedata = False
                    Exit Function
                End If
            End If
        End If
        validatedata = True
    End Function


    ''' <summary>
    ''' Blocks any key that is neither a digit nor a control key such as Backspace.
    ''' </summary>
    Private Sub txtnosubqus_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnosubqus.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then

            e.Handled = True
            MsgBox("Please enter valid number ", MsgBoxStyle.OkOnly)
        Else

        End If
    End Sub

    ''' <summary>
    ''' nosqus is refreshed every time the box loses focus.
    ''' </summary>
    Private Sub txtnosubqus_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnosubqus.Leave
        nosqus = Val(txtnosubqus.Text)
    End Sub
    ''' <summary>
    ''' Modes "a" and "e" both save through InsertUpdatetables after validation.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        If Not validatedata() Then Exit Sub

        InsertUpdatetables()

    End Sub
    ''' <summary>
    ''' In mode "a", saves the sub-question on screen and its answers under the next free QId, adds
    ''' its explanation to strexpln and decrements the remaining count; at 0 it writes the main rows
    ''' through SaveScmainqusdet. In mode "e", updates the main rows and the sub-question on screen,
    ''' then syncs each answer box with Testlet_ScAns using its Tag. Other modes write nothing.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Dim strans As Boolean
        Dim insupdscanscmd As OleDb.OleDbCommand
        Dim inssubqident As Short
        Dim strexpltext As String
        Dim forsubqident As Short
        Dim strdiff As String
        Dim idx As Short

        Dim nosubqus As Short
        Dim intctgcode As Short
        Dim insstring(9) As String
        Dim contprimarykey As Short
        Dim intansid As Short
        Dim updinsstringans(9) As String
        Dim updstring(9) As String
        Dim inscmd As OleDb.OleDbCommand
        Dim maxcode As Short

        Dim intstatus As String
        intstatus = gstrevent
        nosubqus = Val(txtnosubqus.Text)

        If gstrevent = "a" Then
            ' No Questions row exists yet for the new scenario, so max(QId)+1 is the id its
            ' sub-questions share until SaveScmainqusdet writes the parent with the same value.
            inssubqident = Getmaxno(True)
            ' subqidgen counts under gintqid, which Load and the save routines set to that same
            ' next free QId.
            forsubqident = subqidgen()

            insstring = {"Insert into Testlet_ScsubQus(SubQid,SubQname,SubQtype,Qid) values (", forsubqident, ",'", Replace(txtscsubqus.Text, "'", "''"), "','", stsubqtype, "',", inssubqident, ")"}
            insupdscanscmd = New OleDb.OleDbCommand(String.Concat(insstring), con)
            insupdscanscmd.ExecuteNonQuery()

            intansid = 1

            For idx = 0 To UBound(txtans) - 1
                If Trim(txtans(idx).Text) <> "" Then
                    strans = IIf(chkans(idx).CheckState = CheckState.Checked, True, False)
                    insstring = {"insert into Testlet_ScAns(AnsId,Answer,CorrectAns,SubQid,Qid)values(", intansid, ",'", Replace(txtans(idx).Text, "'", "''"), "',", strans, ",", forsubqident, ",", inssubqident, ")"}
                    insupdscanscmd = New OleDb.OleDbCommand(String.Concat(insstring), con)
                    insupdscanscmd.ExecuteNonQuery()
                    intansid = intansid + 1
                End If
            Next

            MsgBox("Added successfully", MsgBoxStyle.Information, "Testlet")
            nosubqus = nosubqus - 1
            txtnosubqus.Text = nosubqus
            ' Explanations from successive sub-questions are joined with CR LF, so A followed by B
            ' gives A, a line break, then B.
            If txtexpln.Text <> "" Then
                If strexpln <> "" Then
                    strexpln = strexpln + Chr(13) + Chr(10) + txtexpln.Text
                ElseIf strexpln = "" Then
                    strexpln = txtexpln.Text
                End If

            End If

            If nosubqus <> 0 Then

                MsgBox("Enter next sub question details for the scenario", MsgBoxStyle.OkCancel, "Testlet Subquestion")
                clearsubquecontrols()
                lblScsubqid.Text = subqidgen()
                txtscsubqus.Focus()
            ElseIf nosubqus = 0 Then

                SaveScmainqusdet()

                clearsubquecontrols()
                txtscsubqus.Text = ""
            End If

        ElseIf intstatus = "e" Then

            ' The QId stored in the Tag by PopulatequestionandAnswer identifies the rows to
            ' update.
            inssubqident = Val(txtscqus.Tag)
            intctgcode = fetch_categoryindex(cboCategory.SelectedItem)
            strdiff = "E"
            If txtexpln.Text = "" Then
                strexpltext = "NA"
            Else
                strexpltext = Replace(txtexpln.Text, "'", "''")

            End If
            forsubqident = lblScsubqid.Text
            ' Grade is rewritten from the sub-question count text, the same value NoofQus gets
            ' below.
            updstring = {"Update Questions set Qname='" & mqus & "',DiffLevel='" & strdiff & "',Grade=" & Val(txtnosubqus.Text) & ",CatInd=" & intctgcode & ",Expln='" & strexpltext & "' where QId=" & inssubqident}

            inscmd = New OleDb.OleDbCommand(String.Concat(updstring), con)
            inscmd.ExecuteNonQuery()
            inscmd = New OleDb.OleDbCommand("update Testlet_ScmQus set ScQname='" & Replace(txtscqus.Text, "'", "''") & "',NoofQus = " & Val(txtnosubqus.Text) & ", Exp_Path='" & IIf(Trim(txtexhibit.Text) = "", "NA", Replace(txtexhibit.Text, "'", "''")) & "'" & "where Qid =" & inssubqident, con)
            inscmd.ExecuteNonQuery()

            updstring = {"update Testlet_ScsubQus set SubQname='" & Replace(txtscsubqus.Text, "'", "''") & "',SubQtype='" & stsubqtype & "'where Qid=" & inssubqident, " and SubQid=" & forsubqident}
            inscmd = New OleDb.OleDbCommand(String.Concat(updstring), con)
            inscmd.ExecuteNonQuery()


            ' A Tag of 0 or empty marks a new choice: it gets the next AnsId across the whole
            ' question, and its Tag is set so a second save updates instead of inserting again. A
            ' nonzero Tag updates that row, and a blank box with a stored Tag deletes it.
            For idx = 0 To UBound(txtans) - 1
                If Trim(txtans(idx).Text) <> "" Then

                    contprimarykey = Val(txtans(idx).Tag)
                    strans = IIf(chkans(idx).CheckState = CheckState.Checked, True, False)
                    If contprimarykey = 0 Then
                        maxcode = Getmaxno(False, inssubqident)
                        updinsstringans = {"Insert into Testlet_ScAns(AnsId,Answer,CorrectAns,SubQid,Qid)values(", maxcode, ",'", Replace(txtans(idx).Text, "'", "''"), "',", strans, ",", forsubqident, ",", inssubqident, ")"}
                        inscmd = New OleDb.OleDbCommand(String.Concat(updinsstringans), con)
                        inscmd.ExecuteNonQuery()
                        txtans(idx).Tag = maxcode
                    Else
                        updinsstringans = {"update Testlet_ScAns set Answer='" & Replace(txtans(idx).Text, "'", "''") & "',CorrectAns=", strans, " where Qid=", inssubqident, " and AnsId=", Val(txtans(idx).Tag), " and SubQid=", forsubqident}
                        inscmd = New OleDb.OleDbCommand(String.Concat(updinsstringans), con)
                        inscmd.ExecuteNonQuery()
                    End If
                ElseIf Trim(txtans(idx).Text) = "" And Val(txtans(idx).Tag) > 0 Then
                    updinsstringans = {"delete from Testlet_ScAns where AnsId=", Val(txtans(idx).Tag), " and Qid=", inssubqident, " and Subqid =", forsubqident}
                    inscmd = New OleDb.OleDbCommand(String.Concat(updinsstringans), con)
                    inscmd.ExecuteNonQuery()
                End If
            Next
            MsgBox("Updated Successfully", MsgBoxStyle.Information, "Update")
        End If
    End Sub
    ''' <summary>
    ''' Makes the same writes as SaveScmainqusdet1, then also rebuilds QuestIds so the new question
    ''' can be navigated to, and clears strexpln so the next scenario starts without earlier
    ''' explanations.
    ''' </summary>
    Private Sub SaveScmainqusdet()
        Dim savescinsQcmd As OleDb.OleDbCommand
        Dim savescinsQdreader As OleDb.OleDbDataReader
        Dim strscenario As String
        Dim intctgcodeScsub As Short
        Dim intqid As Short
        Dim inssubqident As Short
        Dim strscdiff As String
        intqid = Getmaxno(True)

        If txtscqus.Text = "" Then
            MsgBox("Please enter the Scenario question")
            txtscqus.Focus()

            Exit Sub
        End If
        If Trim(txtnosubqus.Text) = "" Then
            MsgBox("Enter no. of sub questions", MsgBoxStyle.Information, "Testlet")
            txtnosubqus.Focus()
            Exit Sub
        End If
        savescinsQcmd = New OleDb.OleDbCommand("select count(SubQid) from Testlet_ScsubQus where Qid=" & intqid, con)
        savescinsQdreader = savescinsQcmd.ExecuteReader()
        savescinsQdreader.Read()
        inssubqident = savescinsQdreader(0)
        savescinsQdreader.Close()

        strscdiff = "E"
        intctgcodeScsub = fetch_categoryindex(cboCategory.SelectedItem)
        If strexpln = "" Then
            strscenario = "NA"
        Else
            strscenario = Replace(strexpln, "'", "''")
        End If
        savescinsQcmd = New OleDb.OleDbCommand("Insert into Questions(QId,QName,DiffLevel,QType,Grade,CatInd,Expln) values (" & intqid & ",'" & mqus & "','" & strscdiff & "','" & gstrqtype & "'," & inssubqident & "," & intctgcodeScsub & ",'" & strscenario & "')", con)

        savescinsQcmd.ExecuteNonQuery()

        savescinsQcmd = New OleDb.OleDbCommand("Insert into Testlet_ScmQus values (" & intqid & ",'" & Replace(txtscqus.Text, "'", "''") & "'," & inssubqident & ",'" & IIf(Trim(txtexhibit.Text) = "", "NA", Replace(txtexhibit.Text, "'", "''")) & "'" & ")", con)

        savescinsQcmd.ExecuteNonQuery()

        MsgBox("Scenario main question added successfully", MsgBoxStyle.OkOnly)
        insertqidtable()
        strexpln = ""
        txtscqus.Text = ""
        txtnosubqus.Text = ""
        txtexhibit.Text = ""
        txtexpln.Text = ""

        butsave.Enabled = False

        lblqid.Text = Getmaxno(True)
        gintqid = lblqid.Text

        lblScsubqid.Text = subqidgen()

    End Sub

    ''' <summary>
    ''' Typed keys are swallowed, so the level can only be picked from the list.
    ''' </summary>
    Private Sub cboLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLevel.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Reads the default scores for the three levels from the first AdminDef row and puts the one
    ''' for the chosen level into txtScore; without a row the score becomes 0.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim intbeginscore As Short
        Dim intintscore As Short
        Dim intexpscore As Short
        Dim retrievecmd As OleDb.OleDbCommand
        Dim retrievedreader As OleDb.OleDbDataReader

        retrievecmd = New OleDb.OleDbCommand("SELECT BeginScoreDef,IntScoreDef,ExpScoreDef FROM AdminDef", con)
        retrievedreader = retrievecmd.ExecuteReader()
        If retrievedreader.HasRows = True Then

            retrievedreader.Read()

            intbeginscore = retrievedreader(0)
            intintscore = retrievedreader(1)
            intexpscore = retrievedreader(2)

        End If
        retrievedreader.Close()

        If cboLevel.Text = "Beginner" Then

            txtScore.Text = intbeginscore

        ElseIf cboLevel.Text = "Intermediate" Then

            txtScore.Text = intintscore

        ElseIf cboLevel.Text = "Expert" Then

            txtScore.Text = intexpscore

        End If

    End Sub
    ''' <summary>
    ''' Moves to the next QuestIds index after curqind and shows that question, swapping butnext for
    ''' butscnext so its sub-questions can be stepped through. Past the last index it reports this
    ''' and steps curqind back by one, so the next pass of the loop finds and redisplays the last
    ''' question: at index 5 of 5, curqind becomes 4 and the query returns index 5. With a single
    ''' question the step back gives 0, so the index is restored and shown directly.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        clearcontrols()
        Dim nextcmd As OleDb.OleDbCommand
        Dim nextdreader As OleDb.OleDbDataReader
        Do
            If butprevious.Enabled = False Then
                butprevious.Enabled = True
            End If

            IntPrevQuestionId = curqind

            nextcmd = New OleDb.OleDbCommand("SELECT QId,Index FROM QuestIds where Index > " & curqind & " ORDER BY Index ", con)

            nextdreader = nextcmd.ExecuteReader()

            ' curqind 0 means fetchqidandindex found no rows, so there is nothing to move to.
            If curqind = 0 Then
                nextdreader.Close()
                MsgBox("No Records")
                Exit Sub
            Else
                If nextdreader.HasRows = True Then
                    nextdreader.Read()
                    curqind = nextdreader(1)
                    gintqid = nextdreader(0)

                    butnext.Visible = False
                    butscnext.Visible = True
                    butscnext.Enabled = True

                    PopulatequestionandAnswer()

                    Exit Do
                Else

                    IntPrevQuestionId = curqind

                    butnext.Enabled = False

                    MsgBox("You are at the last question", MsgBoxStyle.Information)
                    butnext.Visible = False
                    butscnext.Visible = True
                    butscnext.Enabled = False

                    nextdreader.Close()
                    curqind = IntPrevQuestionId - 1
                    If curqind = 0 Then
                        curqind = IntPrevQuestionId
                        PopulatequestionandAnswer()
                        Exit Sub
                    End If

                End If
            End If
        Loop
        nextdreader.Close()


    End Sub
    ''' <summary>
    ''' Moves to the nearest lower index and shows that question. At the first index it adds one to
    ''' curqind and loops, so the query returns the current question again: from index 1, curqind
    ''' becomes 2 and index 1 is shown. In mode "a" it also switches the buttons from saving to
    ''' adding and inserting.
    ''' </summary>
    Private Sub butprevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprevious.Click
        clearsubquecontrols()
        Dim prevcmd As OleDb.OleDbCommand
        Dim prevdreader As OleDb.OleDbDataReader
        Do
            If butnext.Enabled = False Then
                butnext.Enabled = True
            End If

            If gstrevent = "a" Then
                butsave.Visible = False
                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True
            End If

            IntPrevQuestionId = curqind
            ' Stops when no question was positioned or questidscount returns 0.
            If curqind = 0 OrElse questidscount() = 0 Then
                MsgBox("No Records")
                Exit Sub
            End If
            prevcmd = New OleDb.OleDbCommand("SELECT QId,Index  FROM QuestIds where Index < " & curqind & " ORDER BY Index desc", con)
            prevdreader = prevcmd.ExecuteReader()
            If prevdreader.HasRows = True Then
                prevdreader.Read()
                curqind = prevdreader(1)
                gintqid = prevdreader(0)
                PopulatequestionandAnswer()
                Exit Do
            Else
                IntPrevQuestionId = curqind
                butprevious.Enabled = False
                MsgBox("You are at the first question", MsgBoxStyle.Information)
                prevdreader.Close()
                curqind = curqind + 1
            End If
        Loop
        prevdreader.Close()
    End Sub
    ''' <summary>
    ''' Clears only the answer grid, leaving the sub-question text and option buttons for the caller
    ''' to overwrite.
    ''' </summary>
    Private Sub clear_ansoptioncontrols()
        For Each ctrls As Control In TableLayoutPanel7.Controls
            If ctrls.GetType Is GetType(TextBox) Then
                Dim txt As TextBox = ctrls
                txt.Text = ""
                txt.Tag = ""
            ElseIf ctrls.GetType Is GetType(CheckBox) Then
                Dim chk As CheckBox = ctrls
                chk.CheckState = CheckState.Unchecked
            End If
        Next

    End Sub
    ''' <summary>
    ''' Shows the first sub-question row returned with a SubQid above scsubqid. At the end it
    ''' reloads the current sub-question's answers, which were just cleared, shows butscprev and,
    ''' outside mode "r", returns control to question-level navigation.
    ''' </summary>
    Private Sub butscnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butscnext.Click
        clear_ansoptioncontrols()
        Dim scnextcmd As OleDb.OleDbCommand
        Dim scnextdreader As OleDb.OleDbDataReader

        scnextcmd = New OleDb.OleDbCommand("select * from Testlet_ScsubQus where Qid=" & gintqid & " and SubQid >" & scsubqid, con)
        scnextdreader = scnextcmd.ExecuteReader()
        If scnextdreader.HasRows = True Then
            scnextdreader.Read()
            txtscsubqus.Text = scnextdreader.Item("SubQname")
            lblScsubqid.Text = scnextdreader.Item("SubQid")
            scsubqid = scnextdreader.Item("SubQid")
            stsubqtype = scnextdreader.Item("SubQtype")
            If stsubqtype = "S" Then

                optsingans.Checked = True
            ElseIf stsubqtype = "M" Then

                optmultans.Checked = True
            End If
            PopulateScAnstbldata()

        Else
            MsgBox("you are at the last subquestion of question " & lblqid.Text, MsgBoxStyle.OkOnly)
            butscnext.Enabled = False
            butscnext.Visible = False
            butscprev.Enabled = True
            butscprev.Visible = True
            ' scsubqid has not changed, so the answers of the sub-question still on screen come
            ' back.
            PopulateScAnstbldata()
            If gstrevent <> "r" Then
                butnext.Visible = True
                butnext.Enabled = True
                butprevious.Enabled = False
                butprevious.Visible = False
            End If
        End If
        scnextdreader.Close()
    End Sub
    ''' <summary>
    ''' Steps to the nearest lower SubQid; the descending order makes the first row the closest one.
    ''' At the first sub-question it reloads that sub-question's answers and shows butscnext again,
    ''' and outside mode "r" butprevious is restored.
    ''' </summary>
    Private Sub butscprev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butscprev.Click
        clear_ansoptioncontrols()
        Dim scprevcmd As OleDb.OleDbCommand
        Dim scprevdreader As OleDb.OleDbDataReader

        scprevcmd = New OleDb.OleDbCommand("select * from Testlet_ScsubQus where Qid=" & gintqid & " and SubQid <" & scsubqid & " order by SubQid desc", con)
        scprevdreader = scprevcmd.ExecuteReader()
        If scprevdreader.HasRows = True Then
            scprevdreader.Read()
            txtscsubqus.Text = scprevdreader.Item("SubQname")
            lblScsubqid.Text = scprevdreader.Item("SubQid")
            scsubqid = scprevdreader.Item("SubQid")
            stsubqtype = scprevdreader.Item("SubQtype")
            If stsubqtype = "S" Then

                optsingans.Checked = True
            ElseIf stsubqtype = "M" Then

                optmultans.Checked = True
            End If
            PopulateScAnstbldata()

        Else
            MsgBox("you are at the first subquestion of question " & lblqid.Text, MsgBoxStyle.OkOnly)
            butscprev.Enabled = False
            butscprev.Visible = False
            PopulateScAnstbldata()
            If gstrevent <> "r" Then
                butprevious.Visible = True
                butprevious.Enabled = True
            End If

            butscnext.Enabled = True
            butscnext.Visible = True
            butnext.Visible = False
        End If
        scprevdreader.Close()
    End Sub
    ''' <summary>
    ''' The action follows the button caption. Adding stores only the file name in txtexhibit and
    ''' copies the picture into the gfoldername folder under App_path; cancelling the dialog keeps
    ''' Add Exhibit. Removing clears the name but leaves the copied file in place.
    ''' </summary>
    Private Sub butexhibit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexhibit.Click
        Dim fileexhibit As New OpenFileDialog
        Dim fname As String = ""
        Dim rname As String

        If butexhibit.Text = "Add Exhibit" Then

            fileexhibit.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            fileexhibit.DefaultExt = ".jpg"
            fileexhibit.InitialDirectory = App_path() & "\" & gfoldername

            If fileexhibit.ShowDialog() = Windows.Forms.DialogResult.OK Then
                fname = fileexhibit.FileName
                txtexhibit.Text = fileexhibit.FileName

                txtexhibit.Text = System.IO.Path.GetFileName(fname)
                rname = System.IO.Path.GetFileName(fname)
                copy_thefiles(fname, rname)
                butexhibit.Text = "Remove Exhibit"
            Else
                butexhibit.Text = "Add Exhibit"
            End If

        ElseIf butexhibit.Text = "Remove Exhibit" Then
            txtexhibit.Text = ""
            butexhibit.Text = "Add Exhibit"
        End If
    End Sub
    ''' <summary>
    ''' Copies the picture into the exhibit folder under its own name. An existing file with that
    ''' name is left as it is, so two pictures with the same name share one stored file.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim destfile As String = App_path() & "\" & gfoldername & "\" & strfilename1
        If Not System.IO.File.Exists((App_path() & "\" & gfoldername & "\" & strfilename1)) Then
            System.IO.File.Copy(strfilename, destfile)
        End If
    End Sub
    ''' <summary>
    ''' Typed keys are swallowed, so only listed categories can be chosen.
    ''' </summary>
    Private Sub cboCategory_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCategory.KeyPress
        e.Handled = True
    End Sub
End Class

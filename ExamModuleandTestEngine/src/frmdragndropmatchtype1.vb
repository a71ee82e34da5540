''' <summary>
''' Lets an author create, insert, edit, delete and browse matching-style drag-and-drop questions of
''' the current question type (gstrqtype), stored through the shared OleDb connection con. Each
''' question is one Questions row plus one DragNDrop row per slot; a slot is a question box, an
''' answer box and a correct-answer tick held in three parallel control arrays built at load. The
''' mode letter in gstrevent ("a", "e", "I" or "r") decides what Load shows, which buttons appear
''' and whether saving inserts or updates rows. Browsing goes through the QuestIds table, which
''' insertqidtable rebuilds as a 1-based Index over this type's QIds. curqind holds the shown
''' question's Index and gintqid holds its QId.
''' </summary>
Public Class frmdragndropmatchtype1
    ''' <summary>
    ''' The three control arrays are built by create_questextboxes, create_anstextboxes and
    ''' create_anscorcheckboxes, and are kept in step by slot. Slot i of each array belongs to the
    ''' same row. After building, each array holds 13 elements and the last one is Nothing, so every
    ''' loop over them stops at UBound - 1.
    ''' </summary>
    Dim txtans() As TextBox
    Dim txtques() As TextBox
    Dim chkanscor() As CheckBox
    ''' <summary>
    ''' curqind is the QuestIds Index of the question on screen, and 0 means none has been fetched.
    ''' IntPrevQuestionId keeps the Index held before a Previous or Next step.
    ''' </summary>
    Dim curqind, IntPrevQuestionId As Short

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles only UserClosing. It opens Frmauthor and disposes this form; other close reasons
    ''' skip this branch.
    ''' </summary>
    Private Sub frmdragndropmatchtype1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim bCancel As Boolean = e.Cancel
        Dim Reason As CloseReason = e.CloseReason
        If Reason = CloseReason.UserClosing Then
            Dim frm As New Frmauthor
            frm.Show()
            Me.Dispose()
            ' bCancel was read from e.Cancel on entry, so this writes the same value back and the
            ' close is not cancelled.
            e.Cancel = bCancel
        End If
    End Sub

    ''' <summary>
    ''' The question boxes must be created before the answer boxes and the checkboxes, because those
    ''' two arrays take their positions from txtques.
    ''' </summary>
    Private Sub frmdragndropmatchtype1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        create_questextboxes()
        create_anstextboxes()
        create_anscorcheckboxes()
        ' filllevel sets SelectedIndex to 0, which raises cboLevel_SelectedIndexChanged, so
        ' txtScore starts out at the Beginner default from AdminDef.
        fillcombo()
        filllevel()
        If gstrevent = "e" Then
            insertqidtable()
            ' fetchqidandindex reads the row with the lowest Index, so edit mode opens on the
            ' first question of this type in QId order. If the table is empty, gintqid keeps its
            ' previous value.
            fetchqidandindex()
            lblqid.Text = gintqid 'considering that the record to be modified is of last qno
            butprevious.Enabled = False
            PopulatequestionandAnswer()
        ElseIf gstrevent = "a" Then
            insertqidtable()
            fetchqidandindex()
            clearcontrols()
            ' Passing True makes Getmaxno return max(QId) + 1 over every question type, so a new
            ' question never reuses an existing QId.
            lblqid.Text = Getmaxno(True, 0)
            If txtquestion.Visible = True And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If

            butexhibit.Text = "Add Exhibit"
        ElseIf gstrevent = "I" Then
            ' In insert mode gintqid already carries the QId chosen for the new question, so it is
            ' shown as is and nothing is loaded.
            clearcontrols()


            lblqid.Text = gintqid

            If txtquestion.Visible = True And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If

        ElseIf gstrevent = "r" Then


            lblqid.Text = gintqid 'considering that the record to be modified is of last index
            ' In this mode QuestIds is not rebuilt and no first row is fetched, so the form loads
            ' whatever question gintqid already names.
            PopulatequestionandAnswer()
        End If
        ' This runs last so it can override any button state set by the branches above; in "I"
        ' mode it also refills both combos.
        visibilityofcontrols()
    End Sub
    ''' <summary>
    ''' Only the True branch runs a query. With False the function returns 0, because maxno is never
    ''' assigned. tmpintqid is not read.
    ''' </summary>
    Private Function Getmaxno(ByRef boolquestiontbl As Boolean, ByRef tmpintqid As Short) As Integer

        Dim cmdmaxqno As OleDb.OleDbCommand
        Dim dtrmaxqno As OleDb.OleDbDataReader
        Dim maxno As Integer
        Dim inti As Integer
        If boolquestiontbl = True Then
            cmdmaxqno = New OleDb.OleDbCommand("select max(QId) from Questions", con)
            dtrmaxqno = cmdmaxqno.ExecuteReader
            If dtrmaxqno.HasRows Then
                dtrmaxqno.Read()
                ' A Questions table with no rows still returns one row from MAX, holding DBNull.
                ' That value maps to 0, so the first id is 1; a table whose largest QId is 41
                ' gives 42.
                inti = IIf(IsDBNull(dtrmaxqno(0)), 0, dtrmaxqno(0))
                maxno = inti + 1 'increments the current maxno by 1
            Else
                maxno = 1
            End If
            dtrmaxqno.Close()
        End If

        Return maxno
    End Function
    ''' <summary>
    ''' The boxes stack down the panel: each one is 40 high with a 10-pixel gap, so box i sits at
    ''' Top 36 + 50*i. For example, box 2 sits at Top 136.
    ''' </summary>
    Private Sub create_questextboxes()
        Dim i, tleft, ttop As Integer
        tleft = 22
        ttop = 36
        ' The array is grown one slot after each box is filled, which leaves a trailing Nothing
        ' element that the other methods skip.
        ReDim txtques(0)
        For i = 0 To 11
            txtques(i) = New TextBox()
            txtques(i).Name = "txtans" & i + 1
            txtques(i).Visible = False
            txtques(i).Size = New Size(150, 40)
            txtques(i).Tag = i

            ' Only the first box takes the fixed position. Each later box is placed from its
            ' predecessor's actual Top and Height, so changing the size moves the whole column
            ' consistently.
            If i = 0 Then
                txtques(i).Left = tleft
                txtques(i).Top = ttop
            Else
                txtques(i).Left = tleft
                txtques(i).Top = txtques(i - 1).Top + txtques(i - 1).Height + 10
            End If
            txtques(i).Font = New System.Drawing.Font("Book Antiqua", 10, Drawing.FontStyle.Regular)
            txtques(i).Multiline = True
            txtques(i).ScrollBars = ScrollBars.Both
            panelans.Controls.Add(txtques(i))

            ReDim Preserve txtques(UBound(txtques) + 1)
        Next
    End Sub


    ''' <summary>
    ''' Answer boxes form a second column 50 pixels to the right of the question column. With the
    ''' question boxes at Left 22 and Width 150, that puts them at Left 222 on the same rows.
    ''' </summary>
    Private Sub create_anstextboxes()
        Dim i As Integer

        ReDim txtans(0)
        For i = 0 To 11
            txtans(i) = New TextBox()
            txtans(i).Name = "txtans" & i + 1
            txtans(i).Visible = False
            txtans(i).Size = New Size(150, 40)
            txtans(i).Tag = i

            If i = 0 Then
                ' This depends on txtques(0) already existing, so create_questextboxes must run
                ' first.
                txtans(i).Left = txtques(i).Left + txtques(i).Width + 50
                txtans(i).Top = txtques(i).Top
            Else
                txtans(i).Left = txtans(i - 1).Left
                txtans(i).Top = txtans(i - 1).Top + txtans(i - 1).Height + 10
            End If
            txtans(i).Font = New System.Drawing.Font("Book Antiqua", 10, Drawing.FontStyle.Regular)
            txtans(i).Multiline = True
            txtans(i).ScrollBars = ScrollBars.Both
            panelans.Controls.Add(txtans(i))

            ReDim Preserve txtans(UBound(txtans) + 1)

        Next
    End Sub
    ''' <summary>
    ''' Each tick sits in the 50-pixel gap between the two columns, at Left 192, and 10 pixels below
    ''' the top of its question box.
    ''' </summary>
    Private Sub create_anscorcheckboxes()
        Dim i As Integer
        '************  Create CheckBox for Answers  **************
        ReDim chkanscor(0)
        For i = 0 To 11
            chkanscor(i) = New CheckBox()
            chkanscor(i).Name = "chkans" & i + 1
            chkanscor(i).Visible = False
            chkanscor(i).Size = New Size(15, 14)
            chkanscor(i).Tag = i

            chkanscor(i).Left = txtques(i).Left + txtques(i).Width + 20
            chkanscor(i).Top = txtques(i).Top + 10
            chkanscor(i).Text = ""
            chkanscor(i).Font = New System.Drawing.Font("Book Antiqua", 10, Drawing.FontStyle.Regular)
            panelans.Controls.Add(chkanscor(i))
            ReDim Preserve chkanscor(UBound(chkanscor) + 1)

            ' Every checkbox shares one handler, and that handler rechecks all slots rather than
            ' only the sender.
            AddHandler chkanscor(i).CheckStateChanged, AddressOf chkanscor_CheckStateChanged

        Next
    End Sub

    ''' <summary>
    ''' Enforces that only a slot with question text can be marked correct. A tick on a slot whose
    ''' question box is empty is cleared at once.
    ''' </summary>
    Private Sub chkanscor_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        For i = 0 To UBound(txtans) - 1
            ' Clearing the tick raises CheckStateChanged again, but that nested call finds nothing
            ' left to clear, so the recursion stops after one level.
            If txtques(i).Text = "" And chkanscor(i).CheckState = CheckState.Checked Then
                chkanscor(i).CheckState = CheckState.Unchecked
            End If
        Next
    End Sub

    ''' <summary>
    ''' Column 1 of each Categories row becomes a list item. cboCategory.Tag is overwritten on every
    ''' row and ends up holding column 0 of the last row read.
    ''' </summary>
    Private Sub fillcombo()
        Dim cmdfillcat As New OleDb.OleDbCommand("select * from Categories", con)
        Dim dtrfillcat As OleDb.OleDbDataReader
        dtrfillcat = cmdfillcat.ExecuteReader
        Do While dtrfillcat.Read
            cboCategory.Items.Add(dtrfillcat(1))
            cboCategory.Tag = dtrfillcat(0)
        Loop
        dtrfillcat.Close()
        If cboCategory.Items.Count > 0 Then
            ' No category is preselected when the table is empty, and validatedata then refuses to
            ' save because the category text is blank.
            cboCategory.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' The three level texts must match those tested in fetchdifflevel, PopulatequestionandAnswer
    ''' and cboLevel_SelectedIndexChanged.
    ''' </summary>
    Private Sub filllevel()
        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        cboLevel.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Rebuilds QuestIds from scratch so that Index runs 1, 2, 3 … over this type's questions in
    ''' QId order. For example, QIds 4, 9 and 15 become Index 1, 2 and 3. Previous, Next and delete
    ''' all navigate by these numbers.
    ''' </summary>
    Private Sub insertqidtable()
        Dim cmd As OleDb.OleDbCommand
        Dim dtr As OleDb.OleDbDataReader
        Dim indexid As Short
        indexid = 1

        ' Emptying the table first means rows of other question types, or of deleted questions,
        ' never survive a rebuild.
        cmd = New OleDb.OleDbCommand("delete * from QuestIds", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("select * from Questions where QType='" & gstrqtype & "' order by QId", con)
        dtr = cmd.ExecuteReader

        Do While dtr.Read
            ' Column 0 of Questions is taken as the QId; the same position is used when rows are
            ' inserted in butins_Click and InsertUpdatetables.
            cmd = New OleDb.OleDbCommand("insert into QuestIds([Index],QId) values(" & indexid & "," & dtr(0) & ")", con)
            cmd.ExecuteNonQuery()
            indexid += 1

        Loop
        dtr.Close()

    End Sub

    ''' <summary>
    ''' Sets curqind and gintqid from the lowest Index row. With no rows both keep their previous
    ''' values.
    ''' </summary>
    Private Sub fetchqidandindex()
        Dim cmdfetch As OleDb.OleDbCommand
        Dim dtrfetch As OleDb.OleDbDataReader
        cmdfetch = New OleDb.OleDbCommand("select * from QuestIds order by [Index]", con)
        dtrfetch = cmdfetch.ExecuteReader
        If dtrfetch.HasRows Then
            dtrfetch.Read()
            curqind = dtrfetch(0)
            gintqid = dtrfetch(1)
        End If
        dtrfetch.Close()
    End Sub
    ''' <summary>
    ''' Loads the question named by gintqid, and only if it also has the current type; otherwise the
    ''' form stays cleared. The Qid is kept in txtquestion.Tag, which InsertUpdatetables later reads
    ''' to find the row to update.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        Dim cmdfetchqaa As OleDb.OleDbDataAdapter
        Dim dtr As DataTable
        Dim arow As DataRow
        Dim strcatname As String


        clearcontrols()

        dtr = New DataTable
        ' The For Each below runs once for a matching QId. For zero rows it does nothing, leaving
        ' the form cleared by clearcontrols.
        cmdfetchqaa = New OleDb.OleDbDataAdapter("select * from Questions where Qid=" & gintqid & " and QType='" & gstrqtype & "'", con)
        cmdfetchqaa.Fill(dtr)

        For Each arow In dtr.Rows
            txtquestion.Text = arow("QName")
            txtquestion.Tag = arow("Qid")
            txtExhibitPath.Text = arow("ExhibitPath")
            txtexpln.Text = arow("Expln")
            Select Case arow("DiffLevel")
                Case "B"
                    cboLevel.Text = "Beginner"
                Case "I"
                    cboLevel.Text = "Intermediate"
                Case "E"
                    cboLevel.Text = "Expert"
            End Select
            ' This comes after the level is set so that the question's stored Grade, not the level
            ' default, is what stays in txtScore.
            txtScore.Text = arow("Grade")
            strcatname = fetch_categoryname(arow("catInd"))
            cboCategory.Text = strcatname
            lblqid.Text = gintqid

            ' "NA" is how an absent exhibit is stored, so it is shown as an empty path.
            If txtExhibitPath.Text = "NA" Then
                txtExhibitPath.Text = ""
            End If
            If txtExhibitPath.Text <> "" And txtExhibitPath.Text <> "NA" Then
                butexhibit.Text = "Remove Exhibit"
            Else
                butexhibit.Text = "Add Exhibit"
            End If
            ' Passes the Qid from the row itself, so the answer slots come from the same question
            ' as the text above.
            PopulateAnswers(arow("Qid"))
        Next
    End Sub
    ''' <summary>
    ''' Fills the slot controls from DragNDrop rows of one question. It relies on clearcontrols
    ''' having already hidden and unticked every slot.
    ''' </summary>
    Private Sub PopulateAnswers(ByRef intqid As Short)
        Dim cmdfetchans As OleDb.OleDbCommand
        Dim dtrfetchans As OleDb.OleDbDataReader
        Dim boolansvisible, boolanscor As Boolean
        Dim boolquesvisible As Boolean
        Dim i, j, k As Short
        i = 0
        j = 0
        k = 0
        cmdfetchans = New OleDb.OleDbCommand("select * from DragNDrop where Qid=" & intqid & " order by AnsSrno", con)
        dtrfetchans = cmdfetchans.ExecuteReader
        Do While dtrfetchans.Read
            ' Flags are read by column position: 5 is question visible, 6 is answer visible, 8 is
            ' correct. Rows come in AnsSrno order. i and j advance only on their own flag, so the
            ' n-th row with a flag set fills the n-th box of that kind; k advances on every row, so
            ' a tick stays on its own row.
            boolquesvisible = dtrfetchans(5)
            boolansvisible = dtrfetchans(6)
            boolanscor = dtrfetchans(8)
            If boolquesvisible = True Then
                txtques(i).Visible = True
                txtques(i).Text = dtrfetchans(1)
                ' A visible question box always brings its tick box with it, so a slot can be
                ' marked correct even when its answer box is hidden.
                chkanscor(i).Visible = True
                i = i + 1
            End If
            If boolansvisible = True Then
                txtans(j).Visible = True
                txtans(j).Text = dtrfetchans(2)
                j = j + 1
            End If
            If boolanscor = True Then
                chkanscor(k).Visible = True
                chkanscor(k).CheckState = CheckState.Checked
            End If
            k = k + 1
        Loop
        dtrfetchans.Close()
    End Sub

    ''' <summary>
    ''' Resets every slot to hidden, empty and unticked, and sets the score to 1 and the exhibit
    ''' button to "Add Exhibit". It also empties the text and Tag of every TextBox directly inside
    ''' TableLayoutPanel5. It does not touch the combos or txtexpln unless they sit in those panels.
    ''' </summary>
    Private Sub clearcontrols()
        Dim ctr As Control
        Dim txt As TextBox
        Dim chk As CheckBox
        Dim intc As Integer
        ' Unticking a checkbox here raises chkanscor_CheckStateChanged, which only ever clears
        ' ticks, so it cannot undo this reset.
        For Each ctr In panelans.Controls
            If ctr.GetType Is GetType(TextBox) Then
                txt = DirectCast(ctr, TextBox)
                txt.Text = ""
                txt.Tag = ""
            ElseIf ctr.GetType Is GetType(CheckBox) Then
                chk = DirectCast(ctr, CheckBox)
                chk.CheckState = CheckState.Unchecked
            End If
        Next

        For Each ctr In TableLayoutPanel5.Controls
            If ctr.GetType Is GetType(TextBox) Then
                txt = DirectCast(ctr, TextBox)
                txt.Text = ""
                txt.Tag = ""
            End If
        Next

        txtquestion.Text = ""

        'Clear Answer option Text Fields 
        For intc = 0 To UBound(txtans) - 1
            txtans(intc).Visible = False
        Next

        'Clear Answer Text Boxes
        For intc = 0 To UBound(txtques) - 1
            txtques(intc).Visible = False
        Next

        'Clear Check Boxes of the Answers
        For intc = 0 To UBound(chkanscor) - 1
            chkanscor(intc).Visible = False
        Next
        ' The text is set to 1, so validatedata's zero-score check passes on a cleared form until
        ' a level change replaces it.
        txtScore.Text = 1
        lblcorans.Visible = False
        txtExhibitPath.Text = ""
        butexhibit.Text = "Add Exhibit"

    End Sub

    ''' <summary>
    ''' Shows the buttons that fit the current mode. In "I" mode it also rebuilds both combo lists,
    ''' which resets the level to Beginner and the score to its default.
    ''' </summary>
    Private Sub visibilityofcontrols()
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
            lblcorans.Visible = False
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
            ' In "r" mode Previous and Next are hidden, so only the question chosen on entry can
            ' be edited or deleted.
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
            butnext.Visible = False
            butprevious.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Adds slots in two steps, one for question boxes and one for answer boxes. Each requested
    ''' number is added to the boxes already visible and capped at 12. For example, with 3 question
    ''' boxes showing, entering 4 shows boxes 0 to 6. Entering 12 would give 15, so it stops at 12.
    ''' </summary>
    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click
        Dim i, j As Short
        Dim cmdval As String = ""
        Dim validatenoques As Short = 0
        Dim validatenoansw As Short = 0
        Dim NoQuesControls As Short
        Dim NoAnswControls As Short

        ' *******************************************************
        ' check to verify whether the entered values are proper or not
        ' *******************************************************
        For i = 0 To UBound(txtques) - 1
            If txtques(i).Visible = True Then
                validatenoques += 1
            End If
        Next

        For i = 0 To UBound(txtans) - 1
            If txtans(i).Visible = True Then
                validatenoansw += 1
            End If
        Next
        Do While True
            ' The prompt's default is a single space. Cancel returns "", which ends the method
            ' without changes. Submitting the untouched space gets its own message.
            cmdval = InputBox("Enter the number of controls required to enter the question minimum 2 maximum 12", "Enter Controls", " ", 150, 150)
            ' checking condition
            If Val(cmdval) <= 12 And Val(cmdval) > 1 Then
                '  pass condition
                Exit Do
            ElseIf cmdval = "" Then
                ' Cancelling either prompt leaves the slot visibility as it was, and butenter
                ' stays enabled.
                Exit Sub
            ElseIf cmdval = " " Then
                MsgBox("Enter valid input")
            ElseIf condtocheck_numeric(cmdval) = False Then
                MsgBox("Enter valid input")
            ElseIf cmdval < 2 Then
                MsgBox("Minimum number of controls required to enter questions is 2 ")
            ElseIf cmdval > 12 Then
                MsgBox("Maximum number of controls required to enter questions is 12")
            End If
        Loop

        ' Val of accepted input is between 2 and 12. Val("3x") is 3, so text with trailing letters
        ' that starts with a valid number is also accepted by the first test.
        NoQuesControls = Val(cmdval) + validatenoques


        Do While True
            cmdval = InputBox("Enter the number of controls required to enter the answer minimum 2 maximum 12", "Enter Controls", " ", 150, 150)
            ' checking condition
            If Val(cmdval) <= 12 And Val(cmdval) > 1 Then
                '  pass condition
                Exit Do
            ElseIf cmdval = "" Then
                Exit Sub
            ElseIf cmdval = " " Then
                MsgBox("Enter valid input")
            ElseIf condtocheck_numeric(cmdval) = False Then
                MsgBox("Enter valid input")
            ElseIf cmdval < 2 Then
                MsgBox("Minimum number of controls required to enter answer is 2 ")
            ElseIf cmdval > 12 Then
                MsgBox("Maximum number of controls required to enter answer is 12")
            End If
        Loop

        NoAnswControls = Val(cmdval) + validatenoansw

        ' Math.Min against UBound, which is 12, keeps the loop inside the real controls whatever
        ' the sum is.
        For i = 0 To Math.Min(NoQuesControls, UBound(txtques)) - 1
            chkanscor(i).Visible = True
            txtques(i).Visible = True
            txtques(0).Focus()
        Next

        lblcorans.Visible = True
        For j = 0 To Math.Min(NoAnswControls, UBound(txtans)) - 1
            txtans(j).Visible = True
        Next

        ' Disabled after one use. InsertUpdatetables re-enables it after an add, while
        ' validatedata disables it on every successful check.
        butenter.Enabled = False
    End Sub


    ''' <summary>
    ''' Returns True only when every character is a digit 0 to 9: "12" gives True and "1a" gives
    ''' False. An empty string gives False, because the loop never runs.
    ''' </summary>
    Private Function condtocheck_numeric(ByVal cmdval As String) As Boolean
        Dim intA As Integer
        Dim intchr As Integer
        Dim chrinp As String
        Dim valinput As Boolean = False
        Dim inp As String
        inp = cmdval
        For intA = 1 To Len(cmdval)
            chrinp = Strings.Left(inp, 1)
            intchr = Asc(chrinp)

            'checking to see if the value enterend by the user is numeric or not
            If intchr >= 48 And intchr <= 57 Then
                valinput = True
            Else
                valinput = False
                Exit For
            End If
            ' Drops the character just tested so that Left(inp, 1) reads the next one on the
            ' following pass.
            inp = Strings.Right(inp, Len(inp) - 1)
        Next
        Return valinput
    End Function

    ''' <summary>
    ''' Prepares a blank form for a new question and shows the next free QId from Getmaxno.
    ''' Refilling the combos resets the level, and so the score, to the Beginner default.
    ''' </summary>
    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        lblqid.Text = Getmaxno(True, 0)
        butaddnew.Visible = False
        butsave.Visible = True
        butsave.Enabled = True
        butprevious.Visible = True
        butnext.Visible = True
        butnext.Enabled = True
        butinsert.Visible = False
        butins.Visible = False

        clearcontrols()

        cboCategory.Items.Clear()
        cboLevel.Items.Clear()
        filllevel()
        fillcombo()
        txtquestion.Focus()
    End Sub

    ''' <summary>
    ''' gstrevent is switched to "I" before the question is asked. Only Cancel restores the earlier
    ''' mode; both Yes and No leave it at "I".
    ''' </summary>
    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butinsert.Click
        Dim strprevevent As String = gstrevent
        gstrevent = "I"
        Dim result As String
        Dim frm As frminsert
        result = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf & "Click yes for inserting this particular question type" & vbCrLf & "Click no for inserting for other question type", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question)
        If result = vbYes Then
            ' The QId currently shown becomes the id the new question will take, and butins_Click
            ' reads it back from lblqid.
            gintqid = CShort(lblqid.Text)

            clearcontrols()

            cboLevel.Items.Clear()
            cboCategory.Items.Clear()

            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True

            filllevel()
            fillcombo()

            txtquestion.Focus()
        ElseIf result = vbNo Then
            gintqid = CShort(lblqid.Text)
            frm = New frminsert
            frm.Show()
            ' Control passes to frminsert with gintqid set, and this form is disposed rather than
            ' closed, so FormClosing does not open Frmauthor.
            Me.Dispose()
        ElseIf result = vbCancel Then
            gstrevent = strprevevent
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Saves the insert-mode question under the QId in lblqid. updatetableafterinsert runs before
    ''' any row is written, and QuestIds is rebuilt afterwards so navigation sees the new question.
    ''' </summary>
    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butins.Click
        Dim boolQstatement As Boolean
        Dim intins As Integer

        If validatedata() = False Then Exit Sub
        intins = CShort(lblqid.Text)

        gintqid = CShort(lblqid.Text)
        updatetableafterinsert()
        ' fetching the difficulty level
        Dim strdifflevel As String = fetchdifflevel()
        ' inserting data into questions table
        Dim cmdinsquestions As OleDb.OleDbCommand
        Dim strexpln As String = Replace(txtexpln.Text, "'", "''")
        Dim catind As Short

        catind = fetch_categoryindex(cboCategory.SelectedItem)

        ' The VALUES list is positional, so its order must match the column order of Questions:
        ' id, text, level code, type, exhibit, grade, category, explanation. Single quotes are
        ' doubled to keep them inside the SQL literals, and an empty exhibit or explanation is
        ' stored as "NA".
        cmdinsquestions = New OleDb.OleDbCommand("Insert into Questions values (" & intins & ",'" & Replace(txtquestion.Text, "'", "''") & "','" & strdifflevel & "','" & gstrqtype & "','" & IIf(Trim(txtExhibitPath.Text) = "", "NA", Replace(txtExhibitPath.Text, "'", "''")) & "'," & Val(txtScore.Text) & "," & catind & ",'" & IIf(Trim(strexpln) = "", "NA", strexpln) & "')", con)
        cmdinsquestions.ExecuteNonQuery()
        'continuing the same
        Dim cmdanswer As OleDb.OleDbCommand
        Dim strquestionstmt, stranswer As String
        Dim intinc As Short
        Dim boolansvisible, verifyanswcor As Boolean
        ' Writes a row for each of the 12 slots, hidden ones included, with AnsSrno 1 to 12. This
        ' is why the update path in InsertUpdatetables can address slots by AnsSrNo.
        For intinc = 0 To UBound(txtques) - 1
            strquestionstmt = IIf(Trim(txtques(intinc).Text) = "", "NA", txtques(intinc).Text)
            verifyanswcor = IIf(chkanscor(intinc).CheckState = CheckState.Checked, True, False)
            stranswer = IIf(Trim(txtans(intinc).Text) = "", "NA", txtans(intinc).Text)
            boolQstatement = False
            boolansvisible = False
            ' The two visibility flags decide which boxes PopulateAnswers shows again, and in what
            ' order it fills them.
            boolQstatement = IIf(txtques(intinc).Visible = True, True, False)
            boolansvisible = IIf(txtans(intinc).Visible = True, True, False)

            ' Booleans concatenate as True or False, which the database receives as boolean
            ' literals.
            cmdanswer = New OleDb.OleDbCommand("INSERT into DragNDrop(AnsSrno,Question,Answer,Quesctlvisible,AnsctlVisible,Qid,AnsCor)values(" & intinc + 1 & ",'" & Replace(strquestionstmt, "'", "''") & "','" & Replace(stranswer, "'", "''") & "'," & boolQstatement & "," & boolansvisible & "," & intins & "," & verifyanswcor & ")", con)
            cmdanswer.ExecuteNonQuery()
        Next
        MsgBox("Record Inserted successfully", MsgBoxStyle.Information, "New Record")
        insertqidtable()
        butprevious.Enabled = True
        butnext.Enabled = True
        lblqid.Text = gintqid
        butins.Visible = False
        butinsert.Visible = True
        butaddnew.Visible = True
    End Sub
    ''' <summary>
    ''' Returns column 0 of the first Categories row whose CatName matches, or 0 when none matches.
    ''' Nothing is sent as "", so a missing selection also returns 0.
    ''' </summary>
    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim cmdcatind As OleDb.OleDbCommand
        Dim dtrcatind As OleDb.OleDbDataReader
        Dim catind As Integer
        cmdcatind = New OleDb.OleDbCommand("select * from Categories where CatName=?", con)
        cmdcatind.Parameters.AddWithValue("@CatName", If(strcatname, ""))
        dtrcatind = cmdcatind.ExecuteReader
        If dtrcatind.HasRows Then
            dtrcatind.Read()
            catind = dtrcatind(0)
        End If
        dtrcatind.Close()

        Return catind
    End Function
    ''' <summary>
    ''' Stops at the first failed check, shows its message and returns False. Checks run in this
    ''' order: question text, category, level, nonzero score, visible question boxes filled, visible
    ''' answer boxes filled, at least one tick. Only when all pass does it disable butenter, which
    ''' stops further slots being added.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim intA As Short
        Dim valid As Boolean = True
        If txtquestion.Text = "" Then
            MsgBox("Please enter the question", MsgBoxStyle.Information, "Simulator Question")

            valid = False
            txtquestion.Focus()
        ElseIf cboCategory.Text = "" Then
            MsgBox("select the category", MsgBoxStyle.Information, "Category")

            valid = False
            cboCategory.Focus()

        ElseIf cboLevel.Text = "" Then
            MsgBox("Select the Level", MsgBoxStyle.Information, "Difficulty Level")

            valid = False
            cboLevel.Focus()

        ElseIf txtScore.Text = 0 Then
            MsgBox("Score cannot be zero", MsgBoxStyle.Information, "Score")
            txtScore.Text = ""

            valid = False
            txtScore.Focus()
        Else
            'Validate Question Text Fields
            For intA = 0 To UBound(txtques) - 1
                ' Hidden slots are skipped, so only the boxes the author asked for must hold text.
                If txtques(intA).Visible = True Then
                    If Trim(txtques(intA).Text) = "" Then
                        valid = False
                        Exit For
                    End If
                End If
            Next

            If valid = False Then
                MsgBox("Answer option field cannot be empty")
                Return valid
            End If

            'Validate Answer Text Fields
            For intA = 0 To UBound(txtans) - 1
                If txtans(intA).Visible = True Then
                    If Trim(txtans(intA).Text) = "" Then
                        valid = False
                        Exit For
                    End If
                End If
            Next
            If valid = False Then
                MsgBox("Answer field cannot be empty")
                Return valid
            End If

            'Validate for whether atleast One Correct answer is Checked
            valid = False
            ' Any ticked checkbox counts. chkanscor_CheckStateChanged has already cleared ticks on
            ' slots with no question text.
            For intA = 0 To UBound(chkanscor) - 1
                If chkanscor(intA).CheckState = CheckState.Checked Then
                    valid = True
                    Exit For
                End If
            Next
            If valid = False Then
                MsgBox("Please Select atleat one Correct answer", MsgBoxStyle.Information, "Correct Answer")

                Return valid
            End If
            butenter.Enabled = False
        End If
        Return valid
    End Function

    Private Function fetchdifflevel() As String
        Dim strdiff As String
        Dim strcbo As String
        strcbo = cboLevel.Text
        If strcbo = "Beginner" Then
            strdiff = "B"
        ElseIf strcbo = "Intermediate" Then
            strdiff = "I"
        ElseIf strcbo = "Expert" Then
            strdiff = "E"
        End If

        Return strdiff

    End Function
    ''' <summary>
    ''' Saves only after validatedata passes. The mode in gstrevent then decides between insert and
    ''' update.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        If validatedata() = False Then
            Exit Sub
        End If
        'If you want to Save
        InsertUpdatetables()
    End Sub


    ''' <summary>
    ''' In "a" mode it inserts a new question and its 12 slot rows. In "e" and "r" mode it rewrites
    ''' the question found through txtquestion.Tag, slot by slot. Any other mode does nothing.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Dim cmdqstmt As OleDb.OleDbCommand
        Dim strexpln As String
        Dim intqid, intcatid, i As Short
        Dim strquesti, stranws As String
        Dim strdiff As String
        Dim bQstmtctl, bansctl, boolChkAnsCor As Boolean
        Select Case gstrevent
            Case "a" 'If you want to add new category
                ' The id is taken fresh at save time, not from lblqid, so it is max(QId) + 1 at
                ' the moment of the insert.
                intqid = Getmaxno(True, 0)
                intcatid = fetch_categoryindex(cboCategory.SelectedItem)
                strdiff = fetchdifflevel()
                If txtexpln.Text = "" Then
                    strexpln = "NA"
                Else
                    strexpln = Replace(txtexpln.Text, "'", "''")
                End If

                cmdqstmt = New OleDb.OleDbCommand("Insert into Questions values (" & intqid & ",'" & Replace(txtquestion.Text, "'", "''") & "','" & strdiff & "','" & gstrqtype & "','" & IIf(Trim(txtExhibitPath.Text) = "", "NA", Replace(txtExhibitPath.Text, "'", "''")) & "'," & Val(txtScore.Text) & "," & intcatid & ",'" & strexpln & "')", con)
                cmdqstmt.ExecuteNonQuery()
                ' As in butins_Click, all 12 slots are written so that every AnsSrno from 1 to 12
                ' exists for later updates.
                For i = 0 To UBound(txtques) - 1
                    strquesti = IIf(Trim(txtques(i).Text) = "", "NA", txtques(i).Text)
                    boolChkAnsCor = IIf(chkanscor(i).CheckState = CheckState.Checked, True, False)

                    bQstmtctl = IIf(txtques(i).Visible = True, True, False)
                    bansctl = IIf(txtans(i).Visible = True, True, False)

                    stranws = IIf(Trim(txtans(i).Text) = "", "NA", txtans(i).Text)

                    cmdqstmt = New OleDb.OleDbCommand("INSERT into DragNDrop(AnsSrno,Question,Answer,Quesctlvisible,AnsctlVisible,Qid,AnsCor)values(" & i + 1 & ",'" & Replace(strquesti, "'", "''") & "','" & Replace(stranws, "'", "''") & "'," & bQstmtctl & "," & bansctl & "," & intqid & "," & boolChkAnsCor & ")", con)
                    cmdqstmt.ExecuteNonQuery()

                Next
                MsgBox("Added successfully", MsgBoxStyle.Information, "Simulator")
                ' After a successful add the form is fully reset: QuestIds is rebuilt, the combos
                ' are refilled, slots can be added again, and the next free QId is displayed.
                insertqidtable()
                clearcontrols()
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                filllevel()
                fillcombo()
                butenter.Enabled = True
                lblqid.Text = Getmaxno(True, 0)

            Case "e", "r" 'If you want to Edit , Replace or Modify
                ' txtquestion.Tag was set by PopulatequestionandAnswer. Val of an empty Tag is 0,
                ' which matches no QId.
                intqid = Val(txtquestion.Tag)
                intcatid = fetch_categoryindex(cboCategory.SelectedItem)
                strdiff = fetchdifflevel()
                If txtexpln.Text = "" Then
                    strexpln = "NA"
                Else
                    strexpln = Replace(txtexpln.Text, "'", "''")
                End If

                cmdqstmt = New OleDb.OleDbCommand("Update Questions set Qname='" & Replace(txtquestion.Text, "'", "''") & "',DiffLevel='" & strdiff & "',ExhibitPath='" & IIf(Trim(txtExhibitPath.Text) = "", "NA", Replace(txtExhibitPath.Text, "'", "''")) & "',Grade=" & Val(txtScore.Text) & ",CatInd=" & intcatid & ",Expln='" & strexpln & "' where QId=" & intqid, con)
                cmdqstmt.ExecuteNonQuery()

                For i = 0 To UBound(txtques) - 1
                    strquesti = IIf(Trim(txtques(i).Text) = "", "NA", txtques(i).Text)
                    boolChkAnsCor = IIf(chkanscor(i).CheckState = CheckState.Checked, True, False)


                    bQstmtctl = False
                    ' On update, question visibility comes from whether the box has text rather
                    ' than from Visible, unlike the insert path. A visible but blanked question
                    ' box is therefore saved as hidden.
                    bQstmtctl = IIf(Trim(txtques(i).Text) <> "", True, False)
                    stranws = IIf(Trim(txtans(i).Text) = "", "NA", txtans(i).Text)

                    bansctl = False
                    bansctl = IIf(txtans(i).Visible = True, True, False)
                    ' Each statement targets one existing slot row by Qid and AnsSrNo. An UPDATE
                    ' that matches no row changes nothing, so slots that were never inserted stay
                    ' missing.
                    cmdqstmt = New OleDb.OleDbCommand("update DragNDrop set Question='" & Replace(strquesti, "'", "''") & "',Answer='" & Replace(stranws, "'", "''") & "',Quesctlvisible=" & bQstmtctl & ",AnsCtlvisible=" & bansctl & ", AnsCor=" & boolChkAnsCor & " where Qid=" & intqid & " and AnsSrNo=" & i + 1, con)
                    cmdqstmt.ExecuteNonQuery()

                Next
                MsgBox("Updated successfully", MsgBoxStyle.Information, "Drag and Drop")
        End Select
    End Sub

    ''' <summary>
    ''' After confirmation it deletes the question in lblqid and all its slot rows, then rebuilds
    ''' QuestIds and tries to load a neighbour. A blank or non-numeric label gives 0, and nothing is
    ''' deleted.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        Dim cmdqstmt As OleDb.OleDbCommand
        Dim dtr9 As OleDb.OleDbDataReader

        If MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
            Dim intqid As Short

            intqid = Val(lblqid.Text)
            If intqid <> 0 Then
                cmdqstmt = New OleDb.OleDbCommand("DELETE * from Questions where QId = " & intqid, con)
                cmdqstmt.ExecuteNonQuery()
                cmdqstmt = New OleDb.OleDbCommand("DELETE * from DragNDrop where QId = " & intqid, con)
                cmdqstmt.ExecuteNonQuery()

                MsgBox("Question  " & intqid & " is Deleted", MsgBoxStyle.Information, "Delete")

                clearcontrols()
                lblqid.Text = ""
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                filllevel()
                fillcombo()
                ' updatetableafterdelete runs before insertqidtable, so the rebuilt Index reflects
                ' whatever it changes in Questions.
                updatetableafterdelete()
                insertqidtable()

                ' Shows the question if QuestIds still lists the deleted QId after the rebuild.
                ' Otherwise it falls back to position lookup below.
                cmdqstmt = New OleDb.OleDbCommand("select * from QuestIds where Qid=" & intqid, con)
                dtr9 = cmdqstmt.ExecuteReader
                If dtr9.HasRows Then
                    dtr9.Read()
                    curqind = dtr9(0)
                    intqid = dtr9(1)
                    gintqid = dtr9(1)
                    PopulatequestionandAnswer()
                Else
                    dtr9.Close()
                    ' Loads whatever now sits at the deleted question's Index. For example,
                    ' deleting Index 3 of 5 shows the question that was Index 4 and is now
                    ' renumbered to 3. If the last one was deleted, no row matches and the form
                    ' stays cleared.
                    cmdqstmt = New OleDb.OleDbCommand("select * from QuestIds where Index = " & curqind & " ORDER BY Index ", con)
                    dtr9 = cmdqstmt.ExecuteReader
                    If dtr9.HasRows Then
                        dtr9.Read()
                        curqind = dtr9(0)
                        intqid = dtr9(1)
                        gintqid = dtr9(1)
                        PopulatequestionandAnswer()
                    End If
                End If
                dtr9.Close()

            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves to the nearest smaller Index in QuestIds and loads that question. At the first
    ''' question it reports this and reloads the current one.
    ''' </summary>
    Private Sub butprevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprevious.Click
        Dim cmdprevques As OleDb.OleDbCommand
        Dim dtrprevques As OleDb.OleDbDataReader
        If curqind = 0 OrElse questidscount() = 0 Then
            MsgBox("No Records")
            Exit Sub
        End If
        clearcontrols()
        Do While True
            If butnext.Enabled = False Then
                butnext.Enabled = True
            End If


            ' Leaving add mode by browsing switches the buttons to the browse layout; gstrevent
            ' itself stays "a".
            If gstrevent = "a" Then
                butsave.Visible = False
                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True
            End If

            IntPrevQuestionId = curqind
            ' Sorting descending puts the closest smaller Index first; from Index 4 it reads Index
            ' 3.
            cmdprevques = New OleDb.OleDbCommand("SELECT QId,Index  FROM QuestIds where Index < " & curqind & " ORDER BY Index desc", con)

            dtrprevques = cmdprevques.ExecuteReader
            If dtrprevques.HasRows Then

                dtrprevques.Read()
                curqind = dtrprevques(1)
                gintqid = dtrprevques(0)
                PopulatequestionandAnswer()
                Exit Do
            Else
                IntPrevQuestionId = curqind
                butprevious.Enabled = False
                MsgBox("You are at the first question", MsgBoxStyle.Information)
                dtrprevques.Close()
                ' Raising curqind makes the next pass find the current question itself. From Index
                ' 1 nothing is smaller, curqind becomes 2, and the retry reloads Index 1.
                curqind = curqind + 1
            End If
        Loop
        dtrprevques.Close()
    End Sub

    ''' <summary>
    ''' Moves to the nearest larger Index and loads that question. At the last question it reports
    ''' this and reloads the current one.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        Dim cmdnextques As OleDb.OleDbCommand
        Dim dtrnextques As OleDb.OleDbDataReader
        If curqind = 0 OrElse questidscount() = 0 Then
            MsgBox("No Records")
            Exit Sub
        End If
        Do While True
            If butprevious.Enabled = False Then
                butprevious.Enabled = True
            End If
            clearcontrols()

            IntPrevQuestionId = curqind
            ' Ascending order puts the closest larger Index first; from Index 2 it reads Index 3.
            cmdnextques = New OleDb.OleDbCommand("SELECT QId,Index FROM QuestIds where Index > " & curqind & " ORDER BY Index ", con)
            dtrnextques = cmdnextques.ExecuteReader

            If dtrnextques.HasRows Then
                dtrnextques.Read()
                curqind = dtrnextques(1)
                gintqid = dtrnextques(0)
                PopulatequestionandAnswer()
                Exit Do
            Else
                IntPrevQuestionId = curqind
                butnext.Enabled = False
                MsgBox("You are at the last question", MsgBoxStyle.Information)

                dtrnextques.Close()
                ' Lowering curqind by one makes the retry find the current question. From the last
                ' Index 5, curqind becomes 4 and the retry reloads 5.
                curqind = IntPrevQuestionId - 1

            End If
        Loop
        dtrnextques.Close()
    End Sub

    ''' <summary>
    ''' The button's caption acts as its state: "Add Exhibit" picks and copies a picture, while
    ''' "Remove Exhibit" only clears the path. The path reaches the database only when the question
    ''' is saved.
    ''' </summary>
    Private Sub butexhibit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexhibit.Click
        Dim dlgexhibit As OpenFileDialog
        dlgexhibit = New OpenFileDialog
        Dim strsourcefile As String = ""
        Dim strfilename As String
        If butexhibit.Text = "Add Exhibit" Then
            dlgexhibit.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            dlgexhibit.DefaultExt = ".jpg"
            ' App_path() joined with gfoldername is the exhibit folder, and copy_thefiles copies
            ' pictures into the same place.
            dlgexhibit.InitialDirectory = App_path() & "\" & gfoldername
            If (dlgexhibit.ShowDialog = Windows.Forms.DialogResult.OK) Then

                strsourcefile = dlgexhibit.FileName
                txtExhibitPath.Text = dlgexhibit.FileName
                ' Only the bare file name is kept, so the saved ExhibitPath is relative to the
                ' exhibit folder.
                txtExhibitPath.Text = System.IO.Path.GetFileName(strsourcefile)
                strfilename = System.IO.Path.GetFileName(strsourcefile)
                copy_thefiles(strsourcefile, strfilename)
                butexhibit.Text = "Remove Exhibit"
            Else
                butexhibit.Text = "Add Exhibit"
            End If
        ElseIf butexhibit.Text = "Remove Exhibit" Then
            ' Only the reference is dropped; the copied file stays in the exhibit folder.
            txtExhibitPath.Text = ""
            butexhibit.Text = "Add Exhibit"
        End If

    End Sub

    ''' <summary>
    ''' Writes the current exhibit path straight to the Questions row named by lblqid, storing "NA"
    ''' when the path is empty.
    ''' </summary>
    Private Sub update_ques_tablefor_exhibit()
        Dim cmdupd As OleDb.OleDbCommand
        cmdupd = New OleDb.OleDbCommand("update Questions set ExhibitPath='" & IIf(Trim(txtExhibitPath.Text) = "", "NA", Replace(txtExhibitPath.Text, "'", "''")) & "' where QId=" & lblqid.Text, con)
        cmdupd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Copies the chosen file into the exhibit folder under strfilename1. If a file of that name is
    ''' already there, it is left as is and the chosen file is not copied.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim stroutfile As String = App_path() & "\" & gfoldername & "\" & strfilename1
        If Not System.IO.File.Exists(App_path() & "\" & gfoldername & "\" & strfilename1) Then
            System.IO.File.Copy(strfilename, stroutfile)
        End If
    End Sub

    ''' <summary>
    ''' Swallows every typed key, so the level can only be one of the listed items.
    ''' </summary>
    Private Sub cboLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLevel.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' This reads only the first AdminDef row. If the table is empty, all three scores stay 0, and
    ''' validatedata then refuses to save with "Score cannot be zero". txtScore is ReadOnly, so this
    ''' handler, clearcontrols and the stored Grade of a loaded question are all that set it.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim cmdfetbegscore As OleDb.OleDbCommand
        Dim dtrfetbegscore As OleDb.OleDbDataReader
        Dim begscore, intscore, expscore As Short
        cmdfetbegscore = New OleDb.OleDbCommand("SELECT BeginScoreDef,IntScoreDef,ExpScoreDef FROM AdminDef", con)
        dtrfetbegscore = cmdfetbegscore.ExecuteReader
        If dtrfetbegscore.HasRows Then
            dtrfetbegscore.Read()
            begscore = dtrfetbegscore(0)
            intscore = dtrfetbegscore(1)
            expscore = dtrfetbegscore(2)
        End If
        dtrfetbegscore.Close()
        ' This also fires when PopulatequestionandAnswer sets cboLevel.Text, which is why that
        ' method assigns the stored Grade after the level.
        If cboLevel.Text = "Beginner" Then
            txtScore.Text = begscore
        ElseIf cboLevel.Text = "Intermediate" Then
            txtScore.Text = intscore
        ElseIf cboLevel.Text = "Expert" Then
            txtScore.Text = expscore
        End If
    End Sub
    ''' <summary>
    ''' As with cboLevel, typed keys are ignored, so the category text always comes from the
    ''' Categories list.
    ''' </summary>
    Private Sub cboCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCategory.KeyPress
        e.Handled = True
    End Sub

End Class

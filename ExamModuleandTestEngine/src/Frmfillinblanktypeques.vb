' Edits fill-in-the-blank questions: the question text marks each blank with "**", and up to
' twelve answer boxes, built in a panel at load, hold the answers for the blanks in order. Each
' question is a Questions row plus one FillNBlankType1 row per answer slot, keyed by question id
' and serial number 1 to 12. QuestIds is rebuilt as a position list, counting from 1, of questions
' of type gstrqtype, and Previous and Next step through it by position. The global gstrevent, set
' before the form opens, decides whether load shows a question, prepares a new one, prepares an
' insertion, or shows one question without navigation, and visibilityofcontrols sets the buttons
' to match. Saving passes validatedata first, which checks the "**" count against the visible
' answer boxes, and then InsertUpdatetables or butins_Click writes the rows through the shared
' connection con.
Imports System.Data.OleDb
Imports System.IO
Public Class Frmfillinblanktypeques
    ''' <summary>
    ''' Twelve answer boxes built by Create_anstextbox. The array ends with one more slot that is
    ''' never filled, so loops over it stop at UBound - 1 and cover indexes 0 to 11. Slot index + 1
    ''' is the AnsSrNo stored in FillNBlankType1.
    ''' </summary>
    Dim txtansopt() As TextBox
    ''' <summary>
    ''' Numbering labels paired by index with txtansopt, showing "1.", "2." and so on beside each
    ''' visible box.
    ''' </summary>
    Dim lblansopt() As Label
    ''' <summary>
    ''' Position of the shown question in QuestIds; Previous and Next query relative to it, and 0
    ''' means no position is held.
    ''' </summary>
    Dim curqind As Short
    ''' <summary>
    ''' Position held just before a Previous or Next step; butnext_Click steps back from it when it
    ''' runs past the last question.
    ''' </summary>
    Dim IntPrevQuestionId As Short
    ''' <summary>
    ''' Number of "**" markers that validatedata or cmdAnswer_Click found in the question text;
    ''' reset_ansertextboxes and store_answer_inarray read it to know how many slots to show.
    ''' </summary>
    Dim intcountspecialchar As Short


    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a close with CloseReason.UserClosing shows Frmauthor again and disposes this form;
    ''' other close reasons skip both steps.
    ''' </summary>
    Private Sub Frmfillinblanktypeques_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Frmauthor.Show()
                Me.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' The answer boxes must exist before any call below, because clearcontrol and the populate
    ''' methods index into them. Filling the level list selects Beginner, which fires
    ''' cboLevel_SelectedIndexChanged and loads the default score.
    ''' </summary>
    Private Sub Frmfillinblanktypeques_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Create_anstextbox()
        Call fillLevel()
        Call FillCategory()
        If gstrevent = "e" Then
            ' For "e", QuestIds is rebuilt and its first position loaded, so editing opens on the
            ' lowest QId of this question type; Previous starts disabled because nothing lies
            ' before it.
            Call insertqidtable()
            Call fetchqidandindex()
            lblqid.Text = gintqid
            butprevious.Enabled = False
            Call PopulatequestionandAnswer()
        ElseIf gstrevent = "a" Then
            ' For "a", the position list is still rebuilt so Previous has something to step
            ' through, and the id shown is one past the highest QId in Questions across all types.
            Call insertqidtable()
            Call fetchqidandindex()
            clearcontrol()
            butexhibit.Text = "Add Exhibit"
            lblqid.Text = Getmaxno(True, 0)
            If rtxtquest.Visible = True And rtxtquest.Enabled = True Then rtxtquest.Focus()
        ElseIf gstrevent = "I" Then
            ' For "I", the gintqid set before the form opened is shown as the id the new question
            ' will take.
            clearcontrol()
            lblqid.Text = gintqid
            If rtxtquest.Visible = True And rtxtquest.Enabled = True Then rtxtquest.Focus()
        ElseIf gstrevent = "r" Then
            ' For "r", only the question in gintqid is loaded; QuestIds is not rebuilt, and
            ' visibilityofcontrols hides navigation.
            lblqid.Text = gintqid
            Call PopulatequestionandAnswer()

        End If
        visibilityofcontrols()
    End Sub
    ''' <summary>
    ''' Empties and hides all twelve answer slots and the question fields. Level, category and score
    ''' keep their values, so callers that need defaults refill the combos themselves.
    ''' </summary>
    Private Sub clearcontrol()
        For index As Integer = 0 To UBound(txtansopt) - 1
            txtansopt(index).Text = ""
            txtansopt(index).Visible = False
            lblansopt(index).Text = ""
            lblansopt(index).Visible = False
        Next
        rtxtquest.Text = ""
        txtexpln.Text = ""
        txtExhibitPath.Text = ""
        butexhibit.Text = "Add Exhibit"
    End Sub
    ''' <summary>
    ''' Loads the question whose Qid is gintqid and whose QType is gstrqtype; if no row matches, the
    ''' form stays cleared. The Qid is kept in rtxtquest.Tag, which InsertUpdatetables later uses as
    ''' the key of its update.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        Dim dtquest As DataTable
        Dim dtasquest As OleDbDataAdapter
        Dim drow As DataRow
        Dim strcatid As String
        clearcontrol()
        dtquest = New DataTable
        dtasquest = New OleDbDataAdapter("select * from Questions where Qid=" & gintqid & " and QType='" & gstrqtype & "'", con)
        dtasquest.Fill(dtquest)
        For Each drow In dtquest.Rows
            rtxtquest.Text = drow("QName")
            ' Blanks are stored as " ********" and shown as "**". For example, the stored "The
            ' ******** is red" shows as "The ** is red", the reverse of the replacement in the
            ' save methods.
            rtxtquest.Text = Replace(rtxtquest.Text, " ********", "**")
            rtxtquest.Tag = drow("Qid")
            txtexpln.Text = drow("Expln")
            txtExhibitPath.Text = drow("ExhibitPath")

            Select Case drow("DiffLevel")
                Case "B"
                    cboLevel.Text = "Beginner"
                Case "I"
                    cboLevel.Text = "Intermediate"
                Case "E"
                    cboLevel.Text = "Expert"
            End Select
            txtScore.Text = drow("Grade")
            strcatid = fetch_categoryname(drow("catInd"))
            cboCategory.Text = strcatid
            lblqid.Text = gintqid
            ' The save methods write "NA" when there is no exhibit, so it is shown as empty and
            ' the button offers to add one.
            If txtExhibitPath.Text = "NA" Then txtExhibitPath.Text = ""
            If txtExhibitPath.Text <> "" And txtExhibitPath.Text <> "NA" Then
                butexhibit.Text = "Remove Exhibit"
            Else : butexhibit.Text = "Add Exhibit"
            End If
            ' Answers are read by gintqid, the same id used in the question query above.
            Call populateanswers()
        Next
    End Sub
    ''' <summary>
    ''' Fills answer slots from index 0 upward with each FillNBlankType1 answer for gintqid whose
    ''' AnsCtlVisible flag is set, showing the box and a label numbered from 1. Slots past the rows
    ''' read stay hidden and empty, as clearcontrol left them.
    ''' </summary>
    Private Sub populateanswers()
        Dim cmdpopulatebylist As OleDbCommand
        Dim readerpopulatebylist As OleDbDataReader
        Dim index As Integer
        cmdpopulatebylist = New OleDbCommand("select Answer from FillNBlankType1 where QID = " & gintqid & " and AnsCtlVisible =yes", con)
        readerpopulatebylist = cmdpopulatebylist.ExecuteReader
        Do While readerpopulatebylist.Read
            txtansopt(index).Text = readerpopulatebylist.Item(0)
            txtansopt(index).Visible = True
            lblansopt(index).Visible = True
            lblansopt(index).Text = index + 1 & "."
            index += 1
        Loop
        readerpopulatebylist.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds QuestIds from scratch: every row is deleted, then each question of type gstrqtype
    ''' is added in QId order with positions counting from 1. For example, QIds 5, 9 and 12 become
    ''' positions 1, 2 and 3. The first column read from Questions is taken as the QId.
    ''' </summary>
    Private Sub insertqidtable()
        Dim cmdqueidinsert As OleDbCommand
        Dim readerqueidinsert As OleDbDataReader
        Dim count As Short
        count = 1
        cmdqueidinsert = New OleDbCommand("delete * from QuestIds", con)
        cmdqueidinsert.ExecuteNonQuery()
        cmdqueidinsert = New OleDbCommand("select * from Questions where QType='" & gstrqtype & "' order by QId", con)
        readerqueidinsert = cmdqueidinsert.ExecuteReader
        Do While readerqueidinsert.Read
            cmdqueidinsert = New OleDbCommand("insert into QuestIds([Index],QId) values(" & count & "," & readerqueidinsert.Item(0) & ")", con)
            cmdqueidinsert.ExecuteNonQuery()
            count += 1

        Loop
        readerqueidinsert.Close()
    End Sub
    ''' <summary>
    ''' Moves to the first position in QuestIds, taking the first column as the position and the
    ''' second as the question id. With an empty list, curqind and gintqid keep their values.
    ''' </summary>
    Private Sub fetchqidandindex()
        Dim cmdfetchqindid As OleDbCommand
        Dim readerfetchqindid As OleDbDataReader
        cmdfetchqindid = New OleDbCommand("select * from QuestIds order by [Index]", con)
        readerfetchqindid = cmdfetchqindid.ExecuteReader
        If readerfetchqindid.HasRows = True Then
            readerfetchqindid.Read()
            curqind = readerfetchqindid.Item(0)
            gintqid = readerfetchqindid.Item(1)
        End If
        readerfetchqindid.Close()
    End Sub
    ''' <summary>
    ''' Builds twelve multiline boxes and labels inside panelans, in two columns and six rows. Even
    ''' indexes start a row 7 pixels from the left. Odd indexes sit 10 pixels past the right edge of
    ''' the box before them. Each label sits 20 pixels left of its box: slot 0 has its label at x 7
    ''' and its box at x 27, and slot 1 has its label at x 287 (27 + 250 + 10) and its box at x 307.
    ''' </summary>
    Private Sub Create_anstextbox()
        Dim dynlbl, dynopt As Single
        dynlbl = 7
        dynopt = 8

        ' Each pass fills the last slot and then grows both arrays by one, so the loop ends with
        ' thirteen slots, the last never filled.
        ReDim txtansopt(0)
        ReDim lblansopt(0)

        For dynlbl1 As Integer = 0 To 11
            txtansopt(dynlbl1) = New TextBox
            lblansopt(dynlbl1) = New Label

            txtansopt(dynlbl1).Name = "txtans" & dynlbl1 + 1
            lblansopt(dynlbl1).Name = "lblans" & dynlbl1 + 1
            lblansopt(dynlbl1).AutoSize = True
            txtansopt(dynlbl1).Size = New Size(250, 35)
            ' The Tag holds the zero-based slot index.
            txtansopt(dynlbl1).Tag = dynlbl1
            If (dynlbl1) = 0 Then
                lblansopt(dynlbl1).Left = dynlbl
                lblansopt(dynlbl1).Top = dynopt
                txtansopt(dynlbl1).Left = lblansopt(dynlbl1).Left + 20
                txtansopt(dynlbl1).Top = lblansopt(dynlbl1).Top
            ElseIf (dynlbl1) Mod 2 = 0 Then
                ' A new row starts 10 pixels below the bottom of the box two slots back, which is
                ' the first box of the row above.
                dynopt = txtansopt(dynlbl1 - 2).Top + txtansopt(dynlbl1 - 2).Height + 10
                lblansopt(dynlbl1).Left = dynlbl
                lblansopt(dynlbl1).Top = dynopt
                txtansopt(dynlbl1).Left = lblansopt(dynlbl1).Left + 20
                txtansopt(dynlbl1).Top = lblansopt(dynlbl1).Top
            Else
                lblansopt(dynlbl1).Left = txtansopt(dynlbl1 - 1).Left + txtansopt(dynlbl1 - 1).Width + 10
                lblansopt(dynlbl1).Top = dynopt
                txtansopt(dynlbl1).Left = lblansopt(dynlbl1).Left + 20
                txtansopt(dynlbl1).Top = lblansopt(dynlbl1).Top
            End If
            ' Every box shares one handler, which rechecks all boxes for scroll bars.
            AddHandler txtansopt(dynlbl1).TextChanged, AddressOf txtansopt_TextChanged
            txtansopt(dynlbl1).Multiline = True
            txtansopt(dynlbl1).Font = New Font("Book Antiqua", 10, FontStyle.Regular)
            lblansopt(dynlbl1).Font = New Font("Book Antiqua", 10, FontStyle.Regular)
            txtansopt(dynlbl1).Visible = True
            lblansopt(dynlbl1).Visible = True
            panelans.Controls.Add(txtansopt(dynlbl1))
            panelans.Controls.Add(lblansopt(dynlbl1))
            ReDim Preserve txtansopt(UBound(txtansopt) + 1)
            ReDim Preserve lblansopt(UBound(lblansopt) + 1)
        Next

    End Sub
    ''' <summary>
    ''' Returns one more than the highest QId in Questions, or, when boolquestiontbl is False, one
    ''' more than the highest visible AnsSrNo for tmpintqid. A highest QId of 41 gives 42. An empty
    ''' table gives a NULL maximum, read as 0, so the result is 1.
    ''' </summary>
    Private Function Getmaxno(ByRef boolquestiontbl As Boolean, ByRef tmpintqid As Short) As Integer
        Dim cmdmaxans As OleDbCommand
        Dim readermaxans As OleDbDataReader
        Dim tmpstransid As Integer
        Dim intmaxnoans As Integer
        tmpstransid = 0
        If boolquestiontbl = True Then
            cmdmaxans = New OleDbCommand("select max(QId) from Questions", con)
            readermaxans = cmdmaxans.ExecuteReader
        Else
            cmdmaxans = New OleDbCommand("select max(AnsSrNo) from FillNBlankType1 where Qid =" & tmpintqid & " and AnsCtlVisible=true", con)
            readermaxans = cmdmaxans.ExecuteReader
        End If

        If readermaxans.HasRows Then
            readermaxans.Read()
            tmpstransid = IIf(IsDBNull(readermaxans.Item(0)), 0, readermaxans.Item(0))
            intmaxnoans = tmpstransid + 1
        Else : intmaxnoans = 1
        End If

        readermaxans.Close()
        Return (intmaxnoans)
    End Function
    ''' <summary>
    ''' Sets which buttons show for the current gstrevent; values other than "e", "a", "I" and "r"
    ''' change nothing.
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
        ElseIf gstrevent = "I" Then
            ' Load already filled both lists, so they are emptied before refilling to avoid
            ' duplicate entries; fillLevel's selection also resets the score to the Beginner
            ' default.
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
            butnext.Visible = False
            butprevious.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Adds each category name, the second column, to cboCategory and selects the first one. The
    ''' Tag keeps only the first column of the last row read; saving looks the id up by name through
    ''' fetch_categoryindex instead.
    ''' </summary>
    Private Sub fillcombo()
        Dim cmdctgry As OleDbCommand
        Dim readerctgry As OleDbDataReader
        cmdctgry = New OleDbCommand("select * from Categories", con)
        readerctgry = cmdctgry.ExecuteReader
        While readerctgry.Read

            cboCategory.Items.Add(readerctgry.Item(1))
            cboCategory.Tag = readerctgry.Item(0)
        End While
        readerctgry.Close()
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' Only adds the three levels, so any second call must follow a Clear to avoid duplicates.
    ''' Setting SelectedIndex fires cboLevel_SelectedIndexChanged, which loads the Beginner score.
    ''' </summary>
    Private Sub fillLevel()
        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        cboLevel.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Same steps as fillcombo, called once at load. Both only add, so callers clear the list
    ''' before calling either again.
    ''' </summary>
    Private Sub FillCategory()
        Dim cmdctgry As OleDbCommand
        Dim readerctgry As OleDbDataReader
        cmdctgry = New OleDbCommand("select * from Categories", con)
        readerctgry = cmdctgry.ExecuteReader
        While readerctgry.Read

            cboCategory.Items.Add(readerctgry.Item(1))
            cboCategory.Tag = readerctgry.Item(0)
        End While
        readerctgry.Close()
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Shows a blank question with the next free id, one past the highest QId, plus the default
    ''' level and first category. gstrevent is not changed here.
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
        clearcontrol()
        cboCategory.Items.Clear()
        cboLevel.Items.Clear()
        fillLevel()
        fillcombo()
        rtxtquest.Focus()

    End Sub

    ''' <summary>
    ''' gstrevent becomes "I" before the question is asked, and only Cancel puts the previous value
    ''' back.
    ''' </summary>
    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butinsert.Click
        Dim strprevevent As String = gstrevent
        gstrevent = "I"
        Dim strans As String
        strans = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf & "Click yes for inserting this particular question type" & vbCrLf & _
        "Click no for inserting for other question type", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
        If strans = MsgBoxResult.Yes Then
            ' Yes prepares this form for an insert at the shown id: gintqid takes the id and
            ' butins becomes the save button.
            gintqid = CShort(lblqid.Text)
            clearcontrol()
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            fillLevel()
            fillcombo()
            rtxtquest.Focus()
        ElseIf strans = MsgBoxResult.No Then
            ' No passes the shown id to frminsert through gintqid and closes this form.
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
    ''' Inserts a new question under the id in lblqid once validation passes. updatetableafterinsert
    ''' is called with gintqid already set and before the new rows are written. The question and all
    ''' twelve answer slots are written as in the "a" case of InsertUpdatetables, then QuestIds is
    ''' rebuilt and the buttons return to browsing.
    ''' </summary>
    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butins.Click
        Dim cmdQinsert As OleDbCommand
        Dim cmdAns As OleDbCommand
        Dim catidx As Short
        Dim diffcty As String
        Dim boolvisible As Boolean
        Dim stranswer As String
        Dim str As String = ""
        If validatedata() = False Then
            Exit Sub
        End If
        gintqid = CShort(lblqid.Text)
        Call updatetableafterinsert()
        diffcty = fetchdifflevel()
        ' Single quotes are doubled so the text can sit inside a SQL string literal; for example,
        ' O'Neil is sent as O''Neil.
        Dim strexpln As String = Replace(txtexpln.Text, "'", "''")
        catidx = fetch_categoryindex(cboCategory.SelectedItem)
        ' Each "**" blank is stored as " ********", which PopulatequestionandAnswer turns back
        ' into "**".
        str = Replace(rtxtquest.Text, "**", " ********")
        cmdQinsert = New OleDbCommand("INSERT into Questions (QId,QName,DiffLevel,QType,Grade,CatInd,Expln,ExhibitPath) values(" & gintqid & ",'" & Replace(str, "'", "''") & "','" & diffcty & "','" & gstrqtype & "'," & Val(txtScore.Text) & "," & catidx & ",'" & IIf(Trim(strexpln) = "", "NA", strexpln) & "','" & IIf(Trim(txtExhibitPath.Text) = "", "NA", Replace(txtExhibitPath.Text, "'", "''")) & "')", con)
        cmdQinsert.ExecuteNonQuery()


        ' Writes one row per slot, visible or not, with AnsSrNo 1 to 12, and stores a blank answer
        ' as "NA". Having all twelve rows is what lets the edit path later update rows by serial
        ' number.
        For index As Integer = 0 To UBound(txtansopt) - 1
            stranswer = IIf(Trim(txtansopt(index).Text) = "", "NA", txtansopt(index).Text)
            boolvisible = False
            boolvisible = IIf(txtansopt(index).Visible = True, True, False)
            cmdAns = New OleDbCommand("INSERT into FillNBlankType1(AnsSrNo,Answer,QID,AnsctlVisible)values(" & index + 1 & ",'" & Replace(stranswer, "'", "''") & "'," & gintqid & "," & boolvisible & ")", con)
            cmdAns.ExecuteNonQuery()

        Next
        MsgBox("Record Inserted successfully", MsgBoxStyle.Information, "New Record")

        Call insertqidtable()

        butprevious.Enabled = True
        butnext.Enabled = True
        lblqid.Text = gintqid
        butins.Visible = False
        butinsert.Visible = True
        butaddnew.Visible = True


    End Sub
    ''' <summary>
    ''' Looks up the category id, the first column, by its name; an unknown name returns 0.
    ''' </summary>
    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim cmdfetchcatid As OleDbCommand
        Dim readercatid As OleDbDataReader
        Dim intcatid As Integer

        cmdfetchcatid = New OleDbCommand("select * from Categories where CatName='" & Replace(strcatname, "'", "''") & "'", con)
        readercatid = cmdfetchcatid.ExecuteReader
        If readercatid.HasRows = True Then
            readercatid.Read()
            intcatid = readercatid.Item(0)
        End If
        readercatid.Close()
        Return intcatid
    End Function
    ''' <summary>
    ''' Turns the level text into the one-letter code stored in DiffLevel. The level list only takes
    ''' picks from its items, because its KeyPress handler drops typed keys.
    ''' </summary>
    Private Function fetchdifflevel() As String
        Dim tmpdiflevel As String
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
    ''' Returns True only when all checks pass; each early Exit Function returns the function's
    ''' default, False, after a message and a focus move. The checks run in this order: question
    ''' text, level, category, answer length, at least one visible box, at least one "**" marker,
    ''' marker count against visible box count, and finally no visible box left blank.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim blnanscount As Boolean
        Dim intanscount As Integer
        Dim strquest As String
        Dim strsChkQuestion As String = ""
        Dim Counter As Integer
        Dim boolcancel As Boolean = True
        If Trim(rtxtquest.Text) = "" Then
            MsgBox("Please enter the question", MsgBoxStyle.Critical, "Question")
            boolcancel = False
            rtxtquest.Focus()
            Exit Function

        ElseIf cboLevel.Text = "" Then
            MsgBox("Select the Level", MsgBoxStyle.Information, "Difficulty Level")
            boolcancel = False
            cboLevel.Focus()
            Exit Function

        ElseIf cboCategory.Text = "" Then
            MsgBox("Select the Category", MsgBoxStyle.Information, "Category")
            boolcancel = False
            cboCategory.Focus()
            Exit Function

        End If
        For index As Integer = 0 To UBound(txtansopt) - 1

            ' A slot with more than 100 characters stops the save, whether the slot is visible or
            ' hidden.
            If Len(txtansopt(index).Text) > 100 Then
                MsgBox("No of answer option characters should be less than 100", MsgBoxStyle.Information, "Character")
                boolcancel = False
                txtansopt(index).Focus()
                Exit Function
            End If
        Next
        For index As Integer = 0 To UBound(txtansopt) - 1
            If txtansopt(index).Visible Then
                blnanscount = True
                Exit For
            End If
        Next
        If blnanscount = False Then
            MsgBox("Please Select the controls to enter answer option", MsgBoxStyle.Information, "Control")
            boolcancel = False
            cmdAnswer.Focus()
            Exit Function
        End If
        intcountspecialchar = 0
        strsChkQuestion = rtxtquest.Text
        strquest = strsChkQuestion
        Counter = 0
        ' Counts "**" markers left to right without overlap, cutting the text just past each
        ' match. For example, "a **** b" counts 2, and "***" counts 1 because the leftover "*" no
        ' longer matches.
        While InStr(1, strquest, "**") <> 0
            Counter = InStr(1, strquest, "**", CompareMethod.Text)
            strquest = Mid(strquest, (Counter + 2))
            intcountspecialchar = intcountspecialchar + 1
        End While
        If intcountspecialchar <= 0 Then
            MsgBox("Please enter the Special character(*) for choices in the question")
            boolcancel = False
            rtxtquest.Focus()
            Exit Function
        End If
        intanscount = functiontoret_answercount()

        If intanscount = 0 Then
            MsgBox("Please enter the answers by clicking Enter Answer button")
            boolcancel = False
        ElseIf intanscount <> intcountspecialchar Then
            Call reset_ansertextboxes()
            MsgBox("The answer options and specical character(**) do not match your answers will be reset ,please re-enter the answers", MsgBoxStyle.Information)
            boolcancel = False
        ElseIf intanscount < intcountspecialchar Then
            store_answer_inarray()
            MsgBox("The answer options and specical character(**) should match , please enter the answers", MsgBoxStyle.Information)
            boolcancel = False
        Else
            ' With matching counts, a visible box holding only spaces fails the check.
            For index As Integer = 0 To UBound(txtansopt) - 1
                If txtansopt(index).Visible = True Then
                    If Trim(txtansopt(index).Text) = "" Then
                        boolcancel = False
                        Exit For
                    End If
                End If
            Next

            If boolcancel = False Then
                MsgBox("Answer fields cannot be empty", MsgBoxStyle.Information)
            Else
            End If
        End If
        Return boolcancel
    End Function
    ''' <summary>
    ''' Hides and empties every visible slot, then shows the first intcountspecialchar slots empty.
    ''' For example, a question with three markers gets slots 1 to 3.
    ''' </summary>
    Private Sub reset_ansertextboxes()
        For Index As Integer = 0 To UBound(txtansopt) - 1
            If txtansopt(Index).Visible = True Then
                txtansopt(Index).Text = ""
                txtansopt(Index).Visible = False
                lblansopt(Index).Visible = False
            End If
        Next
        ' UBound(txtansopt) is 12, so Math.Min keeps the loop within the twelve real boxes.
        For _specialchar As Integer = 0 To Math.Min(intcountspecialchar, UBound(txtansopt)) - 1
            txtansopt(_specialchar).Visible = True
            txtansopt(_specialchar).Text = ""
            lblansopt(_specialchar).Visible = True
            lblansopt(_specialchar).Text = (_specialchar + 1) & "."
        Next

    End Sub
    ''' <summary>
    ''' Packs in order the non-empty texts of visible boxes among the first slots, hides all boxes,
    ''' then shows the first intcountspecialchar boxes and refills them from the packed list.
    ''' </summary>
    Private Function store_answer_inarray()
        Dim intans As Integer

        Dim strarrayans(0) As String
        intans = functiontoret_answercount()
        For Index As Integer = 0 To intans - 1
            If txtansopt(Index).Visible = True Then
                If txtansopt(Index).Text <> "" Then
                    strarrayans(UBound(strarrayans)) = txtansopt(Index).Text
                    ReDim Preserve strarrayans(UBound(strarrayans) + 1)

                End If
            End If
        Next
        For Index As Integer = 0 To UBound(txtansopt) - 1
            If txtansopt(Index).Visible = True Then
                txtansopt(Index).Text = ""
                txtansopt(Index).Visible = False
                lblansopt(Index).Visible = False
            End If
        Next

        For _str As Integer = 0 To intcountspecialchar - 1
            txtansopt(_str).Visible = True
            txtansopt(_str).Text = strarrayans(_str)
            lblansopt(_str).Visible = True
            lblansopt(_str).Text = (_str + 1) & "."
        Next

    End Function
    ''' <summary>
    ''' Counts visible answer boxes; hidden boxes are not counted, whatever text they hold.
    ''' </summary>
    Private Function functiontoret_answercount() As Integer
        Dim _countans As Integer
        For index As Integer = 0 To UBound(txtansopt) - 1
            If txtansopt(index).Visible = True Then
                _countans = _countans + 1
            End If
        Next
        Return _countans
    End Function
    ''' <summary>
    ''' Validation must pass before any write; InsertUpdatetables then acts on gstrevent.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        If validatedata() = False Then
            Exit Sub
        Else
            InsertUpdatetables()
        End If
    End Sub
    ''' <summary>
    ''' For "a", inserts a new question and twelve answer rows; for "e" and "r", updates the
    ''' question whose id is in rtxtquest.Tag and rewrites its answers. Any other gstrevent, such as
    ''' "I", writes nothing.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Dim cmdQupdate As OleDbCommand
        Dim cmdAns As OleDbCommand
        Dim curanswer As String = ""
        Dim stranswer As String
        Dim anValue As Integer
        Dim boolvisible As Boolean
        Select Case gstrevent
            Case "a"
                Dim insquesid As Short
                Dim inscuridx As Short
                Dim catidx As Short
                Dim diffcty As String
                Dim strexpln As String
                Dim str As String
                str = ""

                ' The new id is one past the highest QId across all question types, read at save
                ' time.
                insquesid = Getmaxno(True, 0)
                catidx = fetch_categoryindex(cboCategory.SelectedItem)
                diffcty = fetchdifflevel()
                If txtexpln.Text = "" Then
                    strexpln = "NA"

                Else : strexpln = Replace(txtexpln.Text, "'", "''")
                End If
                str = Replace(rtxtquest.Text, "**", " ********")
                cmdQupdate = New OleDbCommand("INSERT into Questions (QId,QName,DiffLevel,QType,Grade,CatInd,Expln,ExhibitPath) values(" & insquesid & ",'" & Replace(str, "'", "''") & "','" & diffcty & "','" & gstrqtype & "'," & Val(txtScore.Text) & "," & catidx & ",'" & IIf(Trim(txtexpln.Text) = "", "NA", strexpln) & "','" & IIf(Trim(txtExhibitPath.Text) = "", "NA", Replace(txtExhibitPath.Text, "'", "''")) & "')", con)
                cmdQupdate.ExecuteNonQuery()

                For index As Integer = 0 To UBound(txtansopt) - 1
                    stranswer = IIf(Trim(txtansopt(index).Text) = "", "NA", txtansopt(index).Text)
                    boolvisible = False

                    boolvisible = IIf(txtansopt(index).Visible = True, True, False)
                    cmdAns = New OleDbCommand("INSERT into FillNBlankType1(AnsSrNo,Answer,QID,AnsctlVisible)values(" & index + 1 & ",'" & Replace(stranswer, "'", "''") & "'," & insquesid & "," & boolvisible & ")", con)
                    cmdAns.ExecuteNonQuery()

                Next
                MsgBox("Added successfully", MsgBoxStyle.Information, "New Record")
                ' After the insert, the position list is rebuilt, the form is cleared with the
                ' default level and first category, and the next free id is shown for another
                ' question.
                Call insertqidtable()
                clearcontrol()
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                fillLevel()
                fillcombo()
                lblqid.Text = Getmaxno(True, 0)
            Case "e", "r"
                Dim qid As Short
                Dim inscuridx As Short
                Dim catidx As Short
                Dim diffcty As String
                Dim strexpln As String
                Dim str As String
                str = ""
                ' The id comes from rtxtquest.Tag, set when the question was loaded; Val of an
                ' empty Tag gives 0, which matches no row.
                qid = Val(rtxtquest.Tag)

                catidx = fetch_categoryindex(cboCategory.SelectedItem)
                diffcty = fetchdifflevel()
                If txtexpln.Text = "" Then
                    strexpln = "NA"

                Else : strexpln = Replace(txtexpln.Text, "'", "''")
                End If
                str = Replace(rtxtquest.Text, "**", " ********")
                cmdQupdate = New OleDbCommand("Update Questions set Qname='" & Replace(str, "'", "''") & "',DiffLevel='" & diffcty & "',Grade=" & Val(txtScore.Text) & ",CatInd=" & catidx & ",Expln='" & strexpln & "', ExhibitPath='" & IIf(Trim(txtExhibitPath.Text) = "", "NA", Replace(txtExhibitPath.Text, "'", "''")) & "' where QId=" & qid, con)
                cmdQupdate.ExecuteNonQuery()
                ' Every answer row of the question is first blanked and hidden, so slots that are
                ' now empty stay hidden; then each non-blank box rewrites the row with its serial
                ' number.
                cmdQupdate = New OleDbCommand("update FillNBlankType1 set Answer= null , AnsCtlVisible = False where Qid=" & qid, con)
                cmdQupdate.ExecuteNonQuery()
                For index As Integer = 0 To UBound(txtansopt) - 1
                    If Trim(txtansopt(index).Text) <> "" Then
                        anValue = Val(txtansopt(index).Tag)
                        curanswer = IIf(Trim(txtansopt(index).Text) = "", "NA", txtansopt(index).Text)
                        boolvisible = False
                        boolvisible = IIf(Trim(txtansopt(index).Text) <> "", True, False)
                        ' Rows are matched by gintqid and AnsSrNo, so this relies on the twelve
                        ' rows created when the question was inserted; a missing row is not
                        ' created here.
                        cmdQupdate = New OleDbCommand("Update FillNBlankType1 set Answer='" & Replace(curanswer, "'", "''") & "',AnsCtlVisible=" & boolvisible & " where Qid=" & gintqid & "and AnsSrNo=" & index + 1, con)
                        cmdQupdate.ExecuteNonQuery()
                    End If
                Next
                MsgBox("Updated Successfully", MsgBoxStyle.Information, "Update")
        End Select

    End Sub
    ''' <summary>
    ''' After confirmation, deletes the question in lblqid and all its answer rows, resets the form
    ''' defaults, rebuilds QuestIds, and shows a neighbouring question. An empty or non-numeric id
    ''' gives 0 through Val, and then nothing is deleted.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        Dim cmdQanswerdelete As OleDbCommand
        Dim cmdQansdelete As OleDbCommand
        Dim readerQdelete As OleDbDataReader
        Dim readernextQdelete As OleDbDataReader



        If (MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation")) = MsgBoxResult.Yes Then
            gintqid = Val(lblqid.Text)
            If gintqid <> 0 Then
                cmdQansdelete = New OleDbCommand("DELETE * from Questions where QId = " & gintqid, con)
                cmdQansdelete.ExecuteNonQuery()
                cmdQansdelete = New OleDbCommand("DELETE * from FillNBlankType1 where QId = " & gintqid, con)
                cmdQansdelete.ExecuteNonQuery()
                MsgBox("Question  " & gintqid & " is Deleted", MsgBoxStyle.Information, "Delete")
                clearcontrol()
                lblqid.Text = ""

                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                fillLevel()
                fillcombo()
                Call updatetableafterdelete()
                Call insertqidtable()
                ' If the rebuilt list still has a row with this id, that question is shown.
                ' Otherwise the question now at position curqind is shown, which after renumbering
                ' from 1 is the one that followed the deleted question. If the deleted question
                ' was last, no row has that position and the form stays empty.
                cmdQanswerdelete = New OleDbCommand("select * from QuestIds where Qid=" & gintqid, con)
                readerQdelete = cmdQanswerdelete.ExecuteReader
                If readerQdelete.HasRows Then
                    readerQdelete.Read()
                    curqind = readerQdelete.Item(0)
                    gintqid = readerQdelete.Item(1)
                    PopulatequestionandAnswer()

                Else
                    cmdQanswerdelete = New OleDbCommand("select * from QuestIds where Index = " & curqind & " ORDER BY Index ", con)
                    readernextQdelete = cmdQanswerdelete.ExecuteReader
                    If readernextQdelete.HasRows Then
                        readernextQdelete.Read()
                        curqind = readernextQdelete.Item(0)
                        gintqid = readernextQdelete.Item(1)
                        PopulatequestionandAnswer()
                    End If
                    readernextQdelete.Close()
                End If
                readerQdelete.Close()
            End If
        Else : Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Steps to the nearest lower position in QuestIds. At the first question it disables Previous,
    ''' moves curqind up one and runs again, so the same first question is reloaded. For example,
    ''' with curqind 1 nothing lies below, curqind becomes 2, and position 1 is loaded again.
    ''' </summary>
    Private Sub butprevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprevious.Click
        Dim cmdpreviousquest As OleDbCommand
        Dim readerpreviousquest As OleDbDataReader

ListPreviousquest:
        If butnext.Enabled = False Then
            butnext.Enabled = True
        End If
        ' In "a" mode, leaving the new entry hides Save and restores the browse buttons, Add New
        ' and Insert.
        If gstrevent = "a" Then
            butsave.Visible = False
            butnext.Enabled = True
            butaddnew.Visible = True
            butins.Visible = False
            butinsert.Visible = True
        Else
        End If
        IntPrevQuestionId = curqind

        ' With no position held, or an empty list, there is nothing to step to.
        If curqind = 0 OrElse questidscount() = 0 Then
            MsgBox("No Records")
            Return
        End If
        cmdpreviousquest = New OleDbCommand("SELECT QId,Index  FROM QuestIds where Index < " & curqind & " ORDER BY Index desc", con)
        readerpreviousquest = cmdpreviousquest.ExecuteReader
        If readerpreviousquest.HasRows Then
            readerpreviousquest.Read()
            curqind = readerpreviousquest.Item(1)
            gintqid = readerpreviousquest.Item(0)
            PopulatequestionandAnswer()
        Else
            IntPrevQuestionId = curqind
            butprevious.Enabled = False
            MsgBox("You are at the first question", MsgBoxStyle.Information)
            readerpreviousquest.Close()
            curqind = curqind + 1
            GoTo ListPreviousquest
        End If
        readerpreviousquest.Close()

    End Sub

    ''' <summary>
    ''' Steps to the nearest higher position. At the last question it disables Next, sets curqind
    ''' one below and runs again, so the last question is reloaded. For example, with positions 1 to
    ''' 5 and curqind 5, curqind becomes 4 and position 5 is shown again.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        Dim cmdnextquest As OleDbCommand
        Dim readernextquest As OleDbDataReader
        If curqind = 0 OrElse questidscount() = 0 Then
            MsgBox("No Records")
        Else
ListNextquest:

            If butprevious.Enabled = False Then
                butprevious.Enabled = True
            End If
            IntPrevQuestionId = curqind

            cmdnextquest = New OleDbCommand("SELECT QId,Index FROM QuestIds where Index > " & curqind & " ORDER BY Index ", con)
            readernextquest = cmdnextquest.ExecuteReader
            If readernextquest.HasRows Then
                readernextquest.Read()
                curqind = readernextquest.Item(1)
                gintqid = readernextquest.Item(0)
                PopulatequestionandAnswer()
            Else
                IntPrevQuestionId = curqind
                butnext.Enabled = False
                MsgBox("You are at the last question", MsgBoxStyle.Information)
                readernextquest.Close()
                curqind = IntPrevQuestionId - 1
                GoTo ListNextquest
            End If
            readernextquest.Close()
        End If
    End Sub

    ''' <summary>
    ''' Counts "**" markers in the question and shows that many answer boxes from slot 0, capped at
    ''' twelve, labelled from "1.". Boxes already showing past that count stay visible, and
    ''' validatedata's count check then rejects the mismatch.
    ''' </summary>
    Private Sub cmdAnswer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnswer.Click
        Dim strquestion As String
        Dim strsChkQuestion As String = ""
        Dim intanscnt As Short
        Dim Counter As Short
        Dim intanscount As Short
        If Trim(rtxtquest.Text) = "" Then
            MsgBox("Please enter the question", MsgBoxStyle.Critical, "Question")
            rtxtquest.Focus()
            Exit Sub
        End If

        For index As Short = 0 To UBound(txtansopt) - 1
            If txtansopt(index).Visible = True Then
                intanscount = intanscount + 1
            End If
        Next
        intcountspecialchar = 0
        strquestion = rtxtquest.Text

        strsChkQuestion = strquestion
        Counter = 0
        ' Same non-overlapping count as in validatedata.
        While InStr(1, strsChkQuestion, "**") <> 0
            Counter = InStr(1, strsChkQuestion, "**", CompareMethod.Text)
            strsChkQuestion = Mid(strsChkQuestion, (Counter + 2))
            intcountspecialchar = intcountspecialchar + 1
        End While
        If intcountspecialchar <= 0 Then
            MsgBox("Please enter the Special character(*) for choices in the question")
            rtxtquest.Focus()
        Else

            For intanscnt = 0 To Math.Min(intcountspecialchar, UBound(txtansopt)) - 1
                txtansopt(intanscnt).Visible = True
                lblansopt(intanscnt).Visible = True
                lblansopt(intanscnt).Text = intanscnt + 1 & "."
                txtansopt(0).Focus()
            Next
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when every character is an ASCII digit, codes 48 to 57, consuming the text
    ''' one character from the left per pass. An empty string returns False, and "12a" returns False
    ''' at the "a".
    ''' </summary>
    Private Function condtocheck_numeric(ByVal cmdval As String) As Boolean
        Dim cmdnumval As String
        Dim intasccode As Integer
        condtocheck_numeric = False
        For index As Integer = 1 To Len(cmdval)
            cmdnumval = Strings.Left(cmdval, 1)
            intasccode = Asc(cmdnumval)
            If intasccode >= 48 And intasccode <= 57 Then
                condtocheck_numeric = True
            Else
                condtocheck_numeric = False
                Exit For
            End If
            cmdval = Strings.Right(cmdval, Len(cmdval) - 1)
        Next
    End Function

    ''' <summary>
    ''' Dropping each key press keeps the level text to one of the list items, which fetchdifflevel
    ''' depends on.
    ''' </summary>
    Private Sub cboLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLevel.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The score comes from the AdminDef defaults for the chosen level, since txtScore is read-only;
    ''' a loaded question's Grade is set after its level. If AdminDef has no rows, the score becomes
    ''' 0. fillLevel's SelectedIndex = 0 triggers this and sets the Beginner default.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim curbeginscore As Short
        Dim curintscore As Short
        Dim curexpscore As Short
        Dim cmdscore As OleDbCommand
        Dim readerscore As OleDbDataReader
        cmdscore = New OleDbCommand("SELECT BeginScoreDef,IntScoreDef,ExpScoreDef FROM AdminDef", con)
        readerscore = cmdscore.ExecuteReader
        If readerscore.HasRows Then
            readerscore.Read()
            curbeginscore = readerscore.Item(0)
            curintscore = readerscore.Item(1)
            curexpscore = readerscore.Item(2)
        End If
        readerscore.Close()
        ' A level text matching none of the three leaves txtScore as it was.
        If cboLevel.Text = "Beginner" Then
            txtScore.Text = curbeginscore
        ElseIf cboLevel.Text = "Intermediate" Then
            txtScore.Text = curintscore
        ElseIf cboLevel.Text = "Expert" Then
            txtScore.Text = curexpscore
        End If
    End Sub

    ''' <summary>
    ''' Typed keys are dropped, so the category is picked from the list rather than typed.
    ''' </summary>
    Private Sub cboCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCategory.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Add Exhibit asks for an image, keeps only its file name in txtExhibitPath and copies the
    ''' file into the exhibit folder. Remove Exhibit only clears the name, and the question row
    ''' changes when it is next saved.
    ''' </summary>
    Private Sub butexhibit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexhibit.Click
        Dim open As OpenFileDialog = New OpenFileDialog()
        Dim imagepath As String = ""
        Dim imagepath1 As String

        If butexhibit.Text = "Add Exhibit" Then


            open.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            open.DefaultExt = ".jpg"

            open.InitialDirectory = App_path() & "\" & gfoldername
            If open.ShowDialog() = Windows.Forms.DialogResult.OK Then
                imagepath = open.FileName
                ' The full path is replaced by the bare file name on the next line; only the name
                ' is saved, so the image must sit in the exhibit folder.
                txtExhibitPath.Text = open.FileName
                txtExhibitPath.Text = Path.GetFileName(imagepath)
                imagepath1 = Path.GetFileName(imagepath)
                copy_thefiles(imagepath, imagepath1)
                butexhibit.Text = "Remove Exhibit"
            Else
                butexhibit.Text = "Add Exhibit"
            End If
        ElseIf butexhibit.Text = "Remove Exhibit" Then
            txtExhibitPath.Text = ""
            butexhibit.Text = "Add Exhibit"
        End If
    End Sub
    ''' <summary>
    ''' Writes the exhibit name, or "NA" when it is empty, to the question whose id is in lblqid.
    ''' </summary>
    Private Sub update_ques_tablefor_exhibit()
        Dim cmdupdate_exhibit As OleDbCommand
        cmdupdate_exhibit = New OleDbCommand("update Questions set ExhibitPath='" & IIf(Trim(txtExhibitPath.Text) = "", "NA", Replace(txtExhibitPath.Text, "'", "''")) & "' where QId=" & lblqid.Text, con)
        cmdupdate_exhibit.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Copies the chosen file into the exhibit folder under its own name. If a file of that name
    ''' already exists there, the existing file is kept and the chosen one is not copied.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strappath As String
        strappath = App_path() & "\" & gfoldername & "\" & strfilename1
        If System.IO.File.Exists(App_path() & "\" & gfoldername & "\" & strfilename1) = False Then
            System.IO.File.Copy(strfilename, strappath)
        End If
    End Sub

    Private Sub txtansopt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call adding_textscrollbar()
    End Sub
    ''' <summary>
    ''' Measures each box's text wrapped at the box width with no height limit, and shows a vertical
    ''' scroll bar only when the text is taller than the box. Slots holding no control are skipped.
    ''' Any exception from setting ScrollBars is ignored, leaving that box as it was.
    ''' </summary>
    Private Sub adding_textscrollbar()

        For index As Integer = 0 To UBound(txtansopt) - 1

            If Not txtansopt(index) Is Nothing Then
                Dim textSize As Size = TextRenderer.MeasureText(txtansopt(index).Text, txtansopt(index).Font, _
                                                            New Size(txtansopt(index).Width, Int32.MaxValue), _
                                                            TextFormatFlags.WordBreak Or TextFormatFlags.TextBoxControl)
                Try
                    txtansopt(index).ScrollBars = If(textSize.Height > txtansopt(index).Height, ScrollBars.Vertical, ScrollBars.None)


                Catch ex As Exception

                End Try
            End If
        Next
    End Sub
End Class

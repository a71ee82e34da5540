' Lets an author add, edit, insert, browse and delete drag-and-drop matching questions stored
' through OleDb in the Questions and DragNDrop1 tables. It uses twelve question boxes and twelve
' answer boxes created at run time in two columns. The global gstrevent ("e", "a", "I" or "r")
' decides on load which record is shown and which buttons appear, and saving reads it again to
' choose between INSERT and UPDATE. Navigation walks QuestIds, which insertqidtable rebuilds as a
' 1-based sequence of the current type's QIds; curqind holds the current position and gintqid the
' QId shown. Each save or insert stores all twelve box pairs by position, writing "NA" for blanks,
' and loading skips "NA" values.
Imports System.Data.OleDb

Public Class frmdragndropmatchtype2

    ''' <summary>
    ''' curqind is the current Index position in QuestIds and stays 0 until a row has been fetched;
    ''' IntPrevQuestionId keeps the position held before a Next or Previous step, not a QId.
    ''' </summary>
    Dim curqind, IntPrevQuestionId As Short
    ''' <summary>
    ''' Filled in Load; each array ends with one empty trailing slot, so loops over them stop at
    ''' UBound - 1.
    ''' </summary>
    Private txtans() As TextBox
    Private txtques() As TextBox

    ''' <summary>
    ''' Adds more visible question and answer boxes: the count typed in each prompt is added to the
    ''' boxes already showing, and the total is capped at twelve.
    ''' </summary>
    Private Sub butenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butenter.Click
        Dim i, intcnt, intcnt1 As Short
        Dim strval, strval1 As String
        strval = ""
        intcnt = 0
        intcnt1 = 0
        'finding out the number of controls used earlier for question
        For i = 0 To UBound(txtques) - 1
            If txtques(i).Visible = True Then
                intcnt = intcnt + 1
            End If
        Next
        'finding out the number of controls used earlier for answers
        For i = 0 To UBound(txtans) - 1
            If txtans(i).Visible = True Then
                intcnt1 = intcnt1 + 1
            End If
        Next
        ' Cancel in InputBox returns an empty string and leaves the form unchanged; accepting the
        ' default single space, or text whose Val is outside 2..12 (non-numeric text gives 0),
        ' shows a message and asks again.
        Do While True
            strval = InputBox("Enter the number of controls required to enter the question" & " " & "minimum 2 maximum 12", "Enter Controls", " ", 150, 150)
            If Val(strval) <= 12 And Val(strval) > 1 Then
                Exit Do
            Else
                If strval = "" Then
                    Exit Sub
                ElseIf strval = " " Then
                    MsgBox("Enter valid input")
                Else
                    If Val(strval) < 2 Then
                        MsgBox("Minimum number of controls required to enter questions is 2 ")
                    ElseIf Val(strval) > 12 Then
                        MsgBox("Maximum number of controls required to enter questions is 12")
                    End If
                End If
            End If
        Loop
        'strval is the total number of question controls
        Dim intnoofcont As Short = Val(strval) + intcnt
        ' Same prompt rules as above, applied to the answer column, which is sized independently
        ' of the question column.
        Do While True
            strval1 = InputBox("Enter the number of controls required to enter the answer" & " " & "minimum 2 maximum 12", "Enter Controls", " ", 150, 150)
            If Val(strval1) <= 12 And Val(strval1) > 1 Then
                Exit Do
            Else
                If strval1 = "" Then
                    Exit Sub
                ElseIf strval1 = " " Then
                    MsgBox("Enter valid input")
                Else
                    If Val(strval1) < 2 Then
                        MsgBox("Minimum number of controls required to enter answer is 2 ")
                    ElseIf Val(strval1) > 12 Then
                        MsgBox("Maximum number of controls required to enter answer is 12")
                    End If
                End If
            End If
        Loop
        'strval1 is the total number of answer controls
        Dim intnoofcont1 As Short = Val(strval1) + intcnt1
        'display of question textboxes
        For i = 0 To Math.Min(intnoofcont, UBound(txtques)) - 1
            ' Boxes are shown from the top, so boxes already visible stay visible and the extra
            ' ones follow below them; Math.Min with UBound (12) keeps the index inside the twelve
            ' real boxes.
            txtques(i).Visible = True
            txtques(0).Focus()
        Next
        lblquestions.Visible = True

        'display of answer textboxes
        For i = 0 To Math.Min(intnoofcont1, UBound(txtans)) - 1
            txtans(i).Visible = True
        Next
        lblanswers.Visible = True
        ' Disabled so the count is chosen once per question; validatedata also disables it, and a
        ' successful add re-enables it.
        butenter.Enabled = False
    End Sub
    ''' <summary>
    ''' When the user closes the window, the author form is opened in its place and this form is
    ''' disposed; closes for other reasons skip this.
    ''' </summary>
    Private Sub frmdragndropmatchtype2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = e.Cancel
        Dim reason As CloseReason = e.CloseReason
        Select Case (reason)
            Case CloseReason.UserClosing
                Dim f As New Frmauthor
                f.Show()
                Me.Dispose()
                ' e.Cancel is set back to the value it had on entry, so the close itself goes
                ' ahead as requested.
                e.Cancel = Cancel
        End Select
    End Sub
    ''' <summary>
    ''' The question boxes must exist before the answer boxes, whose first box is positioned from
    ''' txtques(0); the combos are filled before any record is loaded so cboLevel.Text and
    ''' cboCategory.Text can match list items.
    ''' </summary>
    Private Sub frmdragndropmatchtype2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        create_questextboxes()
        create_anstextboxes()
        fillcombo()
        filllevel()
        ' Edit mode rebuilds the QuestIds sequence and opens on its first question, so Previous
        ' starts disabled.
        If gstrevent = "e" Then
            insertqidtable()
            fetchqidandindex()
            lblqid.Text = gintqid
            butprevious.Enabled = False
            PopulatequestionandAnswer()
        ElseIf gstrevent = "a" Then
            ' Add mode rebuilds the sequence for navigation but shows an empty form labelled with
            ' the next free QId, the highest QId plus one.
            insertqidtable()
            fetchqidandindex()
            clearcontrols()
            lblqid.Text = Getmaxno(True, Nothing)
            If txtquestion.Visible = True And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If
            lblquestions.Visible = False
            lblanswers.Visible = False
            butexhibit.Text = "Add Exhibit"
        ElseIf gstrevent = "I" Then
            ' Insert mode keeps the QId already chosen in gintqid and shows it on an empty form.
            clearcontrols()
            lblqid.Text = gintqid
            If txtquestion.Visible = True And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If
        ElseIf gstrevent = "r" Then
            ' Review mode loads gintqid directly and leaves QuestIds as it is.
            lblqid.Text = gintqid
            PopulatequestionandAnswer()
        End If
        ' Runs last so the button layout for the mode overrides anything the loading steps
        ' changed.
        visibilityofcontrols()
    End Sub
    ''' <summary>
    ''' Resets the form to an empty question: only controls whose type is exactly TextBox or
    ''' CheckBox are cleared, and panel textboxes also lose their Tag; all twelve dynamic boxes in
    ''' each column are hidden.
    ''' </summary>
    Private Sub clearcontrols()
        Dim obj As Control
        For Each obj In panelquesans.Controls
            If obj.GetType() Is GetType(TextBox) Then
                Dim t As TextBox = obj
                t.Text = ""
                t.Tag = ""
            End If
            If obj.GetType() Is GetType(CheckBox) Then
                Dim c As CheckBox = obj
                c.CheckState = CheckState.Unchecked
            End If
        Next
        For Each obj In TableLayoutPanel6.Controls
            If obj.GetType() Is GetType(TextBox) Then
                Dim t As TextBox = obj
                t.Text = ""
                t.Tag = ""
            End If
        Next
        txtquestion.Text = ""
        Dim i, j As Integer
        For i = 0 To UBound(txtans) - 1
            txtans(i).Visible = False
        Next
        For j = 0 To UBound(txtques) - 1
            txtques(j).Visible = False
        Next
        ' butaddnew, butinsert and the add branch of InsertUpdatetables refill cboLevel after this
        ' call, so there the AdminDef default score replaces this 1; in Load's add mode filllevel
        ' runs first, so the 1 stays.
        txtScore.Text = 1
        butexhibit.Text = "Add Exhibit"
    End Sub
    ''' <summary>
    ''' Rebuilds QuestIds as a gap-free, 1-based position list of every question of the current type
    ''' in QId order, so Next and Previous can step by Index. Example: questions with QIds 4, 7 and
    ''' 9 become rows (1,4), (2,7), (3,9).
    ''' </summary>
    Private Sub insertqidtable()
        Dim ind As Short = 1
        Dim cmd1 As OleDbCommand
        ' Old rows are removed first so positions never mix with those of an earlier rebuild or
        ' another question type.
        cmd1 = New OleDbCommand("delete * from QuestIds", con)
        cmd1.ExecuteNonQuery()
        cmd1 = New OleDbCommand("select * from Questions where QType=? order by QId", con)
        ' If(gstrqtype, "") sends an empty string instead of Nothing as the parameter value.
        cmd1.Parameters.AddWithValue("@QType", If(gstrqtype, ""))
        Dim rs As OleDbDataReader
        rs = cmd1.ExecuteReader()
        Do While rs.Read()
            ' rs(0) is the first column of Questions, the QId, which the INSERT statements on this
            ' form write first.
            cmd1 = New OleDbCommand("insert into QuestIds([Index],QId) values(" & "" & ind & "" & "," & rs(0) & ")", con)
            cmd1.ExecuteNonQuery()
            ind = ind + 1
        Loop
        rs.Close()
    End Sub
    ''' <summary>
    ''' Positions the form on the lowest Index in QuestIds, setting curqind and gintqid; if the
    ''' table is empty both keep their previous values.
    ''' </summary>
    Private Sub fetchqidandindex()
        Dim rs As OleDbDataReader
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("select * from QuestIds order by [Index]", con)
        rs = cmd.ExecuteReader
        If rs.HasRows Then
            rs.Read()
            curqind = rs(0)
            gintqid = rs(1)
        End If
        rs.Close()
    End Sub
    ''' <summary>
    ''' Setting SelectedIndex to 0 on a freshly filled list raises SelectedIndexChanged, which loads
    ''' the Beginner default score into txtScore.
    ''' </summary>
    Private Sub filllevel()
        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        cboLevel.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Lists category names from the second column of Categories; the numeric index is looked up
    ''' again by name in fetch_categoryindex when saving.
    ''' </summary>
    Private Sub fillcombo()
        Dim cmd As OleDbCommand
        Dim rscategory As OleDbDataReader
        cmd = New OleDbCommand("select * from Categories", con)
        rscategory = cmd.ExecuteReader
        Do While rscategory.Read
            cboCategory.Items.Add(rscategory(1))
            cboCategory.Tag = rscategory(0)
        Loop
        rscategory.Close()
        ' An empty Categories table leaves the combo empty, and validatedata then refuses to save.
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Builds the twelve answer boxes in a column to the right of the question boxes, so
    ''' create_questextboxes must run first. Example: the first answer box sits at Left 29 + 150 +
    ''' 20 = 199, level with the first question box, and each next one is 40 + 10 = 50 pixels lower.
    ''' </summary>
    Private Sub create_anstextboxes()
        Dim i As Integer
        ' The array grows by one after each box, so after the loop it has 13 slots and the last is
        ' Nothing; loops elsewhere use UBound - 1 (11) for that reason.
        ReDim txtans(0)
        For i = 0 To 11
            txtans(i) = New TextBox
            txtans(i).Name = "txtans" & CStr(i + 1)
            txtans(i).Visible = False
            txtans(i).Size = New Size(150, 40)
            ' Tag holds the zero-based slot number until clearcontrols sets it to an empty string.
            txtans(i).Tag = i
            If i = 0 Then
                txtans(i).Left = txtques(i).Left + txtques(i).Width + 20
                txtans(i).Top = txtques(i).Top
            Else
                'CODE FOR LOCATING THE NEXT TEXTBOX
                txtans(i).Left = txtans(i - 1).Left
                txtans(i).Top = txtans(i - 1).Top + txtans(i - 1).Height + 10
            End If
            txtans(i).Font = New Font("Book Antiqua", 10, FontStyle.Regular)
            txtans(i).Multiline = True
            txtans(i).ScrollBars = ScrollBars.Both
            panelquesans.Controls.Add(txtans(i))
            ReDim Preserve txtans(UBound(txtans) + 1)
        Next
    End Sub
    ''' <summary>
    ''' Builds the left column of twelve question boxes at x 29, starting 10 pixels under
    ''' lblquestions and 50 pixels apart, with the same empty trailing slot as the answer array.
    ''' </summary>
    Private Sub create_questextboxes()
        Dim i As Integer
        Dim x1 As Single = 29
        Dim y1 As Single = lblquestions.Top + lblquestions.Height + 10
        ReDim txtques(0)
        For i = 0 To 11
            txtques(i) = New TextBox
            txtques(i).Name = "txtans" & CStr(i + 1)
            txtques(i).Visible = False
            txtques(i).Size = New Size(150, 40)
            txtques(i).Tag = i
            If i = 0 Then
                txtques(i).Left = x1
                txtques(i).Top = y1
            Else
                'CODE FOR LOCATING THE NEXT TEXTBOX
                txtques(i).Left = x1
                txtques(i).Top = txtques(i - 1).Top + txtques(i - 1).Height + 10
            End If
            txtques(i).Font = New Font("Book Antiqua", 10, FontStyle.Regular)
            txtques(i).Multiline = True
            txtques(i).ScrollBars = ScrollBars.Both
            panelquesans.Controls.Add(txtques(i))
            ReDim Preserve txtques(UBound(txtques) + 1)
        Next
    End Sub
    ''' <summary>
    ''' Sets the button layout for the current gstrevent: "e" and "r" show Delete and an "&amp;Edit"
    ''' save button and "r" also hides navigation, while "I" shows butins, hides save, insert and
    ''' add-new, and disables navigation.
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
            lblquestions.Visible = False
            lblanswers.Visible = False
        ElseIf gstrevent = "I" Then
            ' Clearing before refilling keeps filllevel and fillcombo, already run in Load, from
            ' listing every item twice.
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
            butnext.Visible = False
            butprevious.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Returns the next free QId, one above the highest in Questions; an empty table gives a single
    ''' NULL row, read as 0, so the result is 1. Example: highest QId 41 gives 42. With
    ''' boolquestiontbl False it returns 0.
    ''' </summary>
    Private Function Getmaxno(ByRef boolquestiontbl As Boolean, ByRef tmpintqid As Short) As Integer
        Dim rs As OleDbDataReader
        Dim cmd As OleDbCommand
        Dim intmaxqid, intnextqid As Integer
        If boolquestiontbl = True Then
            cmd = New OleDbCommand("select max(QId) from Questions", con)
            rs = cmd.ExecuteReader
            If rs.HasRows Then
                rs.Read()
                intmaxqid = IIf(IsDBNull(rs(0)), 0, rs(0))
                intnextqid = intmaxqid + 1
            Else
                intnextqid = 1
            End If
            rs.Close()
        End If
        Return intnextqid
    End Function
    ''' <summary>
    ''' Loads the question whose QId is gintqid and whose type is gstrqtype, clearing the form
    ''' first; if no row matches the form stays empty. txtquestion.Tag keeps the QId, which the edit
    ''' branch of InsertUpdatetables reads back.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        Dim drow As DataRow
        Dim table As New DataTable
        clearcontrols()
        Dim adapter As New OleDbDataAdapter("select * from Questions where Qid=" & gintqid & " and QType=?", con)
        adapter.SelectCommand.Parameters.AddWithValue("@QType", If(gstrqtype, ""))
        adapter.Fill(table)
        For Each drow In table.Rows
            txtquestion.Text = CStr(drow("QName"))
            txtquestion.Tag = drow("Qid")
            txtExhibitPath.Text = CStr(drow("ExhibitPath"))
            txtexpln.Text = CStr(drow("Expln"))
            ' Stored one-letter levels map back to the list texts; fetchdifflevel does the reverse
            ' when saving.
            Select Case drow("DiffLevel")
                Case "B"
                    cboLevel.Text = "Beginner"
                Case "I"
                    cboLevel.Text = "Intermediate"
                Case "E"
                    cboLevel.Text = "Expert"
            End Select
            txtScore.Text = CStr(drow("Grade"))
            cboCategory.Text = fetch_categoryname(drow("catInd"))
            lblqid.Text = CStr(drow("Qid"))
            ' "NA" is the stored marker for no exhibit and is shown as an empty box, so the button
            ' offers to add one.
            If txtExhibitPath.Text = "NA" Then
                txtExhibitPath.Text = ""
            End If
            If txtExhibitPath.Text <> "" And txtExhibitPath.Text <> "NA" Then
                butexhibit.Text = "Remove Exhibit"
            Else
                butexhibit.Text = "Add Exhibit"
            End If
            PopulateAnswers(drow("Qid"))
        Next
    End Sub
    ''' <summary>
    ''' Shows and fills boxes from DragNDrop1 in AnsInd order, skipping "NA" values; the two columns
    ''' keep separate counters, so each fills from the top without gaps. Example: rows (Q1,A1),
    ''' (Q2,NA), (NA,A3) put Q1 and Q2 in the first two question boxes and A1 and A3 in the first
    ''' two answer boxes.
    ''' </summary>
    Private Sub PopulateAnswers(ByRef intqid As Short)
        Dim rs As OleDbDataReader
        Dim cmd As OleDbCommand
        Dim strques, strans As String
        Dim intq, inta As Short
        intq = 0
        inta = 0
        cmd = New OleDbCommand("select * from DragNDrop1 where Qid=" & intqid & " order by AnsInd", con)
        rs = cmd.ExecuteReader()
        While rs.Read
            strques = rs(1)
            strans = rs(2)
            If strques <> "NA" Then
                txtques(intq).Visible = True
                txtques(intq).Text = strques
                intq = intq + 1
            End If
            If strans <> "NA" Then
                txtans(inta).Visible = True
                txtans(inta).Text = strans
                inta = inta + 1
            End If
        End While
        rs.Close()
    End Sub
    ''' <summary>
    ''' Switches to entering a new question: the label shows the next free QId, Save and navigation
    ''' become available, and the combos are rebuilt so the Beginner default score is loaded.
    ''' </summary>
    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        lblqid.Text = Getmaxno(True, Nothing)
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
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Deletes the shown question and its DragNDrop1 rows, rebuilds QuestIds, then shows a
    ''' neighbouring question. Example: positions 1..3 hold QIds 4, 7, 9 and 7 is deleted at
    ''' position 2; after the rebuild position 2 holds 9, which is loaded.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        Dim tmpintqid As Short
        Dim rs As OleDbDataReader
        Dim cmd As OleDbCommand
        If MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
            tmpintqid = Val(lblqid.Text)
            ' A blank or non-numeric label gives 0, and nothing is deleted.
            If tmpintqid <> 0 Then
                Dim cmd1 As OleDbCommand
                cmd1 = New OleDbCommand("DELETE * from Questions where QId = " & tmpintqid, con)
                cmd1.ExecuteNonQuery()
                cmd1 = New OleDbCommand("DELETE * from DragNDrop1 where QId = " & tmpintqid, con)
                cmd1.ExecuteNonQuery()
                MsgBox("Question " & " " & "" & tmpintqid & "" & " " & "is Deleted", MsgBoxStyle.Information, "Delete")
                clearcontrols()
                lblqid.Text = ""
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                filllevel()
                fillcombo()
                updatetableafterdelete()
                insertqidtable()
                'Fetch record after deletion from the qidindex table
                cmd = New OleDbCommand("select * from QuestIds where Qid=" & tmpintqid, con)
                rs = cmd.ExecuteReader
                If rs.HasRows Then
                    rs.Read()
                    curqind = rs(0)
                    tmpintqid = rs(1)
                    gintqid = rs(1)
                    PopulatequestionandAnswer()
                Else
                    rs.Close()
                    ' When the deleted QId is no longer listed, the question now at the old
                    ' position curqind is loaded; if the deleted one was last, no row exists and
                    ' the cleared form stays empty.
                    cmd = New OleDbCommand("select * from QuestIds where Index = " & curqind & " ORDER BY Index ", con)
                    rs = cmd.ExecuteReader
                    If rs.HasRows Then
                        rs.Read()
                        curqind = rs(0)
                        tmpintqid = rs(1)
                        gintqid = rs(1)
                        PopulatequestionandAnswer()
                    End If
                End If
                rs.Close()
            Else
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' The button caption doubles as its state: Add picks a picture, stores only its file name in
    ''' txtExhibitPath and copies it into the exhibit folder; Remove only blanks the path, leaving
    ''' the copied file in place.
    ''' </summary>
    Private Sub butexhibit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexhibit.Click
        Dim fildlg As New OpenFileDialog
        Dim path As String = ""
        If butexhibit.Text = "Add Exhibit" Then
            fildlg.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            fildlg.DefaultExt = ".jpg"
            fildlg.InitialDirectory = App_path() & "\" & gfoldername
            If fildlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                path = fildlg.FileName
                txtExhibitPath.Text = fildlg.FileName
                txtExhibitPath.Text = System.IO.Path.GetFileName(path)
                Dim strexhibitname As String = System.IO.Path.GetFileName(path)
                copy_thefiles(path, strexhibitname)
                butexhibit.Text = "Remove Exhibit"
            Else
                ' Cancelling the dialog keeps the add caption and leaves the path unchanged.
                butexhibit.Text = "Add Exhibit"
            End If
        ElseIf butexhibit.Text = "Remove Exhibit" Then
            txtExhibitPath.Text = ""
            butexhibit.Text = "Add Exhibit"
        End If
    End Sub
    ''' <summary>
    ''' Copies the chosen picture into App_path()\gfoldername under its own file name; when a file
    ''' of that name is already there it is kept and nothing is copied, so the stored name then
    ''' refers to the existing file.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strdestpath As String = App_path() & "\" & gfoldername & "\" & strfilename1
        If System.IO.File.Exists(App_path() & "\" & gfoldername & "\" & strfilename1) = False Then
            System.IO.File.Copy(strfilename, strdestpath)
        End If
    End Sub
    ''' <summary>
    ''' Saves the form as a new question under the QId shown in lblqid, set earlier by the insert
    ''' flow, once validatedata passes; afterwards QuestIds is rebuilt and the browse buttons come
    ''' back.
    ''' </summary>
    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butins.Click
        Dim strtext, strtext1, difflevel As String
        Dim intqid As Short
        Dim cmd As OleDbCommand
        Dim catind, i As Short
        If validatedata() = False Then
            Exit Sub
        End If
        ' lblqid must hold a number here; converting empty or non-numeric text to Short throws.
        intqid = lblqid.Text
        gintqid = CShort(lblqid.Text)
        updatetableafterinsert()
        difflevel = fetchdifflevel()
        ' Single quotes are doubled because the text is placed inside a quoted SQL literal.
        Dim strexpln As String = Replace(txtexpln.Text, "'", "''")
        catind = fetch_categoryindex(cboCategory.SelectedItem)
        ' Values go in the table's column order: QId, question text, level code, type, exhibit
        ' path, score, category index, explanation; a blank exhibit or explanation is stored as
        ' "NA".
        cmd = New OleDbCommand("Insert into Questions values (" & intqid & ",'" & Replace(txtquestion.Text, "'", "''") & "','" & difflevel & "','" & Replace(gstrqtype, "'", "''") & "','" & IIf(Trim(txtExhibitPath.Text) = "", "NA", Replace(txtExhibitPath.Text, "'", "''")) & "'," & Val(txtScore.Text) & "," & catind & ",'" & IIf(Trim(strexpln) = "", "NA", strexpln) & "')", con)
        cmd.ExecuteNonQuery()
        ' UBound - 1 is 11, so twelve rows with AnsInd 1 to 12 are written every time, hidden or
        ' blank boxes included as "NA"; the edit path later updates these same twelve rows.
        For i = 0 To UBound(txtques) - 1
            strtext = IIf(Trim(txtques(i).Text) = "", "NA", txtques(i).Text)
            strtext1 = IIf(Trim(txtans(i).Text) = "", "NA", txtans(i).Text)
            cmd = New OleDbCommand("INSERT into DragNDrop1(AnsInd,Question,Answer,Qid)values(" & i + 1 & ",'" & Replace(strtext, "'", "''") & "'," & "'" & Replace(strtext1, "'", "''") & "'," & intqid & ")", con)
            cmd.ExecuteNonQuery()
        Next
        MsgBox("Record Inserted successfully", MsgBoxStyle.Information, "New Record")
        ' Rebuilt so the new QId gets a position for Next and Previous.
        insertqidtable()
        butprevious.Enabled = True
        butnext.Enabled = True
        lblqid.Text = gintqid
        butins.Visible = False
        butinsert.Visible = True
        butaddnew.Visible = True
    End Sub
    ''' <summary>
    ''' Any text other than the three list items yields Nothing; the KeyPress handler blocks typing,
    ''' so the text comes from the list.
    ''' </summary>
    Private Function fetchdifflevel() As String
        Select Case cboLevel.Text
            Case "Beginner"
                Return "B"
            Case "Intermediate"
                Return "I"
            Case "Expert"
                Return "E"
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the first column of the first Categories row with this name, or 0 when none matches.
    ''' </summary>
    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim rs As OleDbDataReader
        Dim cmd As OleDbCommand
        Dim catind As Integer
        cmd = New OleDbCommand("select * from Categories where CatName=?", con)
        cmd.Parameters.AddWithValue("@CatName", If(strcatname, ""))
        rs = cmd.ExecuteReader
        If rs.HasRows Then
            rs.Read()
            catind = rs(0)
        End If
        rs.Close()
        Return catind
    End Function
    ''' <summary>
    ''' Checks in order question text, category, level, then every visible question box and every
    ''' visible answer box, stopping at the first failure with a message; hidden boxes are not
    ''' checked. The function name doubles as the result variable, and success also disables the
    ''' count button.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim i As Short
        validatedata = True
        If txtquestion.Text = "" Then
            MsgBox("Please enter the question", MsgBoxStyle.Information, "Simulator Question")
            validatedata = False
            txtquestion.Focus()
        ElseIf cboCategory.Text = "" Then
            MsgBox("select the category", MsgBoxStyle.Information, "Category")
            validatedata = False
            cboCategory.Focus()
        ElseIf cboLevel.Text = "" Then
            MsgBox("Select the Level", MsgBoxStyle.Information, "Difficulty Level")
            validatedata = False
            cboLevel.Focus()
        Else
            For i = 0 To UBound(txtques) - 1
                If txtques(i).Visible = True Then
                    If Trim(txtques(i).Text) = "" Then
                        validatedata = False
                        Exit For
                    End If
                End If
            Next
            If validatedata = False Then
                MsgBox("Answer option field cannot be empty")
            Else
                For i = 0 To UBound(txtans) - 1
                    If txtans(i).Visible = True Then
                        If Trim(txtans(i).Text) = "" Then
                            validatedata = False
                            Exit For
                        End If
                    End If
                Next
                If validatedata = False Then
                    MsgBox("Answer field cannot be empty")
                Else
                    validatedata = True
                    butenter.Enabled = False
                End If
            End If
        End If
        Return validatedata
    End Function
    ''' <summary>
    ''' Starts insert mode: Yes prepares this form for a new question of this type under the current
    ''' QId, No hands the QId to frminsert and closes this form, Cancel restores the previous
    ''' gstrevent.
    ''' </summary>
    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butinsert.Click
        Dim intInputAns As String
        Dim frm1 As frminsert
        Dim strprevevent As String = gstrevent
        ' gstrevent is set before asking so either insert path sees "I"; only Cancel undoes it.
        gstrevent = "I"
        intInputAns = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf & "Click yes for inserting this particular question type" & vbCrLf & "Click no for inserting for other question type", vbYesNoCancel + vbQuestion)
        If intInputAns = vbYes Then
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
        ElseIf intInputAns = vbNo Then
            gintqid = CShort(lblqid.Text)
            frm1 = New frminsert
            frm1.Show()
            Me.Dispose()
        ElseIf intInputAns = vbCancel Then
            gstrevent = strprevevent
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Moves to the smallest Index above curqind. At the last position it disables Next, steps
    ''' curqind back by one and loops, so the query finds the current position again and reloads the
    ''' question that clearcontrols wiped. Example: at Index 3 of 3, curqind becomes 2 and the next
    ''' pass loads Index 3 again.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        ' curqind is 0 until a position has been fetched, since QuestIds indexes start at 1.
        If curqind = 0 OrElse questidscount() = 0 Then
            MsgBox("No Records")
            Exit Sub
        End If
        Dim rs As OleDbDataReader
        Dim cmd As OleDbCommand
        Do While True
            If butprevious.Enabled = False Then
                butprevious.Enabled = True
            End If
            clearcontrols()
            IntPrevQuestionId = curqind
            'fetching ID and index to move to next index
            cmd = New OleDbCommand("SELECT QId,Index FROM QuestIds where Index > " & curqind & " ORDER BY Index ", con)
            rs = cmd.ExecuteReader
            If rs.HasRows = True Then
                rs.Read()
                curqind = rs(1)
                gintqid = rs(0)
                PopulatequestionandAnswer()
                Exit Do
            Else
                IntPrevQuestionId = curqind
                butnext.Enabled = False
                MsgBox("You are at the last question", MsgBoxStyle.Information)
                curqind = IntPrevQuestionId - 1
            End If
            rs.Close()
        Loop
        ' Closes the reader that Exit Do left open.
        rs.Close()
    End Sub
    ''' <summary>
    ''' Mirror of butnext: steps to the largest Index below curqind; at the first position it adds
    ''' one to curqind and loops, so Index &lt; curqind + 1 finds and reloads the current question.
    ''' Example: at Index 1, curqind becomes 2 and Index 1 is loaded again.
    ''' </summary>
    Private Sub butprevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprevious.Click
        If curqind = 0 OrElse questidscount() = 0 Then
            MsgBox("No Records")
            Exit Sub
        End If
        clearcontrols()
        Dim rs As OleDbDataReader
        Dim cmd As OleDbCommand
        Do While True
            If butnext.Enabled = False Then
                butnext.Enabled = True
            End If
            ' Browsing back from add mode switches the buttons to the browse layout, offering Add
            ' New and Insert.
            If gstrevent = "a" Then
                butsave.Visible = False
                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True
            End If
            IntPrevQuestionId = curqind
            'fetching ID and index to move to previous index
            cmd = New OleDbCommand("SELECT QId,Index  FROM QuestIds where Index < " & curqind & " ORDER BY Index desc", con)
            rs = cmd.ExecuteReader
            If rs.HasRows = True Then
                rs.Read()
                curqind = rs(1)
                gintqid = rs(0)
                PopulatequestionandAnswer()
                Exit Do
            Else
                IntPrevQuestionId = curqind
                butprevious.Enabled = False
                MsgBox("You are at the first question", MsgBoxStyle.Information)
                curqind = curqind + 1
            End If
            rs.Close()
        Loop
        rs.Close()
    End Sub
    ''' <summary>
    ''' Saves only when validatedata passes; InsertUpdatetables then inserts or updates depending on
    ''' gstrevent and does nothing in "I" mode.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        If validatedata() = False Then
            Exit Sub
        End If
        InsertUpdatetables()
    End Sub
    ''' <summary>
    ''' Add mode writes a new question; edit and review modes update the existing one identified by
    ''' txtquestion.Tag.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Dim cmd As OleDbCommand
        Dim txtexp As String
        Dim intqid, catind, i As Short
        Dim strqs, strans, difflevel As String
        Select Case gstrevent
            Case "a"
                ' The new QId is recomputed as highest plus one rather than read from lblqid, so
                ' it follows any rows saved since the label was set.
                intqid = Getmaxno(True, Nothing)
                catind = fetch_categoryindex(cboCategory.SelectedItem)
                difflevel = fetchdifflevel()
                If txtexpln.Text = "" Then
                    txtexp = "NA"
                Else
                    txtexp = Replace(txtexpln.Text, "'", "''")
                End If
                cmd = New OleDbCommand("Insert into Questions values (" & intqid & ",'" & Replace(txtquestion.Text, "'", "''") & "','" & difflevel & "','" & Replace(gstrqtype, "'", "''") & "','" & IIf(Trim(txtExhibitPath.Text) = "", "NA", Replace(txtExhibitPath.Text, "'", "''")) & "'," & Val(txtScore.Text) & "," & catind & ",'" & txtexp & "')", con)
                cmd.ExecuteNonQuery()
                For i = 0 To UBound(txtques) - 1
                    strqs = IIf(Trim(txtques(i).Text) = "", "NA", txtques(i).Text)
                    strans = IIf(Trim(txtans(i).Text) = "", "NA", txtans(i).Text)
                    cmd = New OleDbCommand("INSERT into DragNDrop1(AnsInd,Question,Answer,Qid)values(" & i + 1 & ",'" & Replace(strqs, "'", "''") & "'," & "'" & Replace(strans, "'", "''") & "'," & intqid & ")", con)
                    cmd.ExecuteNonQuery()
                Next
                MsgBox("Added successfully", MsgBoxStyle.Information, "Simulator")
                ' After saving, QuestIds is rebuilt, the form is emptied for the next question,
                ' the count button is re-enabled and the label shows the following free QId.
                insertqidtable()
                clearcontrols()
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                filllevel()
                fillcombo()
                butenter.Enabled = True
                lblqid.Text = Getmaxno(True, Nothing)
            Case "e", "r"
                ' Tag holds the QId that PopulatequestionandAnswer stored when the question was
                ' loaded.
                intqid = Val(txtquestion.Tag)
                catind = fetch_categoryindex(cboCategory.SelectedItem)
                difflevel = fetchdifflevel()
                If txtexpln.Text = "" Then
                    txtexp = "NA"
                Else
                    txtexp = Replace(txtexpln.Text, "'", "''")
                End If
                cmd = New OleDbCommand("Update Questions set Qname='" & Replace(txtquestion.Text, "'", "''") & "',DiffLevel='" & difflevel & "',ExhibitPath='" & IIf(Trim(txtExhibitPath.Text) = "", "NA", Replace(txtExhibitPath.Text, "'", "''")) & "',Grade=" & Val(txtScore.Text) & ",CatInd=" & catind & ",Expln='" & txtexp & "'" & " where QId=" & intqid, con)
                cmd.ExecuteNonQuery()
                ' Each of the twelve positions updates the row with the same AnsInd, so the layout
                ' written by an insert is overwritten in place; an UPDATE with no matching row
                ' changes nothing.
                For i = 0 To UBound(txtques) - 1
                    strqs = IIf(Trim(txtques(i).Text) = "", "NA", txtques(i).Text)
                    strans = IIf(Trim(txtans(i).Text) = "", "NA", txtans(i).Text)
                    cmd = New OleDbCommand("update DragNDrop1 set Question='" & Replace(strqs, "'", "''") & "',Answer='" & Replace(strans, "'", "''") & "' where Qid=" & intqid & " and AnsInd=" & i + 1, con)
                    cmd.ExecuteNonQuery()
                Next
                MsgBox("Updated successfully", MsgBoxStyle.Information, "Drag and Drop")
        End Select
    End Sub
    ''' <summary>
    ''' Swallowing every key stops typing into the level list, so its text comes from the three
    ''' items fetchdifflevel maps.
    ''' </summary>
    Private Sub cboLevel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLevel.KeyPress
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Copies the level's default score from the first AdminDef row into txtScore; an empty
    ''' AdminDef leaves all three defaults at 0, so the score becomes 0.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim rs As OleDbDataReader
        Dim beginscoredef, intscoredef, expscoredef As Short
        Dim cmd As OleDbCommand
        'Begin:Fetching the score
        cmd = New OleDbCommand("SELECT BeginScoreDef,IntScoreDef,ExpScoreDef FROM AdminDef", con)
        rs = cmd.ExecuteReader
        If rs.HasRows Then
            rs.Read()
            beginscoredef = rs(0)
            intscoredef = rs(1)
            expscoredef = rs(2)
        End If
        rs.Close()
        If cboLevel.Text = "Beginner" Then
            txtScore.Text = beginscoredef
        ElseIf cboLevel.Text = "Intermediate" Then
            txtScore.Text = intscoredef
        ElseIf cboLevel.Text = "Expert" Then
            txtScore.Text = expscoredef
        End If
        'End:Fetching the score
    End Sub
    ''' <summary>
    ''' As with the level list, the category can only be picked, so fetch_categoryindex receives a
    ''' listed name.
    ''' </summary>
    Private Sub cboCategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCategory.KeyPress
        e.Handled = True
    End Sub
End Class

' Authors image drag-and-drop questions. Twelve draggable labels are created on top of the picture
' box and twelve answer text boxes in a panel. The author chooses how many of each to show, drags
' the labels to spots on the image and types answers, which are mirrored into the labels of the
' same index. Saving writes the question to Questions, the answers to DragDropType1, label and
' picture box positions to Coordinates, and the image file name with the typed question to
' Type1ImagePath; loading reads those tables back. Navigation walks QuestIds, a table rebuilt here
' that numbers the current type's questions 1, 2, 3 in QId order, with curqind as the position and
' the shared gintqid as the question on screen; gstrevent picks the mode, the buttons and the save
' path.
Imports System.IO
Imports System.Data.OleDb

Public Class frmimagedragndrop
    ''' <summary>
    ''' Holds only the file name of the picture, never a folder; pictures are reloaded from
    ''' App_path\gfoldername joined with this name.
    ''' </summary>
    Dim strmainimgpath As String = ""
    ''' <summary>
    ''' After create_labelonimage this holds 13 slots, 0 to 12, with the last one empty, which is
    ''' why every loop over it stops at UBound - 1. Slot i is the label paired with txtans(i).
    ''' </summary>
    Dim lblimgtyp() As Label
    ''' <summary>
    ''' Built the same way as lblimgtyp: twelve text boxes in slots 0 to 11 and an empty slot 12.
    ''' </summary>
    Dim txtans() As TextBox
    ''' <summary>
    ''' Drag state shared by all twelve labels, with a single press point kept for whichever label
    ''' is under the mouse.
    ''' </summary>
    Dim dragging As Boolean
    Dim beginX As Integer
    Dim beginY As Integer
    ''' <summary>
    ''' Index value in QuestIds of the question on screen; 0 means no position has been read, which
    ''' Next and Previous report as no records.
    ''' </summary>
    Dim curqind As Short
    ''' <summary>
    ''' Holds curqind as it was when navigation ran past either end of the list.
    ''' </summary>
    Dim IntPrevQuestionId As Short
    Private Sub butbrowsepic_Click(sender As Object, e As EventArgs) Handles butbrowsepic.Click
        Dim strFileName As String
        Dim obj As New OpenFileDialog
        strFileName = ""
        obj.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib|GIF Images (*.gif)|*.gif|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
        obj.DefaultExt = ".jpg"
        obj.InitialDirectory = Modcon.App_path & "\" & gfoldername
        If obj.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strFileName = obj.FileName
            picmainimage.Load(obj.FileName)
            ' Only the name is kept and written to txtExhibitPath, which is what gets saved;
            ' copy_thefiles puts the file where populateimage will later look for that name.
            strmainimgpath = Path.GetFileName(strFileName)
            txtExhibitPath.Text = strmainimgpath
            copy_thefiles(strFileName, strmainimgpath)
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Copies the chosen picture into App_path\gfoldername under its own name. When a file of that
    ''' name is already there the copy is skipped, so File.Copy never meets an existing target and
    ''' the file already in the folder stays.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strfilenamecopy As String = Modcon.App_path & "\" & gfoldername & "\" & strfilename1
        If Not File.Exists(Modcon.App_path & "\" & gfoldername & "\" & strfilename1) Then
            File.Copy(strfilename, strfilenamecopy)
        End If
    End Sub
    ''' <summary>
    ''' Asks twice: how many labels to show on the image (1 to 12), then how many answer boxes to
    ''' show (2 to 12). Showing controls is all it does; the Visible flags it sets are what
    ''' validation and saving read later.
    ''' </summary>
    Private Sub butenter_Click(sender As Object, e As EventArgs) Handles butenter.Click
        Dim answeroptions As String = ""
        Dim no_controls As Integer = 0
        Dim strctlprompt As String
        Dim stranswerprompt As String
        Dim newval As String = ""
        strctlprompt = "Enter the number of controls required to place on the image Minimum 1 maximum 12"
        ' The prompt's default reply is a single space, so pressing OK untouched lands in the
        ' space branch, while Cancel returns an empty string and leaves the method with nothing
        ' shown. Acceptance uses Val, which reads the leading number.
        Do While 1
            newval = InputBox(strctlprompt, "Components", " ", 150, 150)
            If Val(newval) <= 12 And Val(newval) > 0 Then
                Exit Do
            Else
                If newval = "" Then
                    Exit Sub
                ElseIf newval = " " Then
                    MsgBox("Enter valid input")
                Else
                    ' Replies such as "-1" or "abc" are caught here. Digit-only replies outside
                    ' the range, such as 0 or 13, reach the CDbl checks below.
                    If Not condtocheck_numeric(newval) Then
                        MsgBox("Enter valid input")
                    ElseIf CDbl(newval) < 1 Then
                        MsgBox("Minimum number of controls must be placed on image is 1")
                    ElseIf CDbl(newval) > 12 Then
                        MsgBox("Maximum number of controls must be placed on image is 12")
                    End If
                End If
            End If
        Loop
        ' Example: an accepted reply of "4" gives 4 and shows labels 0 to 3.
        no_controls = CInt(Val(newval))
        For i As Integer = 0 To no_controls - 1
            lblimgtyp(i).Visible = True
        Next
        stranswerprompt = "Enter the number of controls required to enter the answer option minimum 2 maximum 12"
        ' An empty reply, Cancel included, fails condtocheck_numeric, so unlike the first prompt
        ' this loop only ends on a value from 2 to 12.
        Do While 1
            answeroptions = InputBox(stranswerprompt, "Answer Options", " ", 150, 150)
            If Val(answeroptions) <= 12 And Val(answeroptions) >= 2 Then
                Exit Do
            Else
                If answeroptions = " " Then
                    MsgBox("Enter valid input")
                ElseIf Not condtocheck_numeric(answeroptions) Then
                    MsgBox("Enter valid input")
                ElseIf answeroptions = "" Then
                    MsgBox("Enter valid input")
                ElseIf CDbl(answeroptions) < 2 Then
                    MsgBox("Minimum number of controls required to enter answer option is 2")
                ElseIf CDbl(answeroptions) > 12 Then
                    MsgBox("Maximum number of controls required to enter answer option is 12")
                End If
            End If
        Loop
        no_controls = CInt(Val(answeroptions))
        For i As Integer = 0 To no_controls - 1
            txtans(i).Visible = True
        Next
    End Sub
    ''' <summary>
    ''' Returns True only when the string is non-empty and every character has a code from 48 to 57,
    ''' the digits 0 to 9. Each pass takes the first character of what remains and then drops it;
    ''' the first non-digit sets False and stops. An empty string skips the loop and keeps the
    ''' initial False, so "12" gives True while "", " 3" and "1.5" give False.
    ''' </summary>
    Private Function condtocheck_numeric(ByVal cmdval As String) As Boolean
        condtocheck_numeric = False
        Dim strletter As String
        Dim intletterval As Integer
        Dim strremaining As String = cmdval
        For introcheck As Integer = 1 To Len(cmdval)
            strletter = Strings.Left(strremaining, 1)
            intletterval = Asc(strletter)
            If intletterval >= 48 And intletterval <= 57 Then
                condtocheck_numeric = True
            Else
                condtocheck_numeric = False
                Exit For
            End If
            strremaining = Strings.Right(strremaining, Len(strremaining) - 1)
        Next introcheck
    End Function
    ''' <summary>
    ''' Creates the twelve labels inside picmainimage, so their Top and Left are relative to the
    ''' picture box and are the values stored in Coordinates. They start hidden and stacked at Top
    ''' 10, 30, 50 and so on, up to 230 for the twelfth. The names lblimgtyp1 to lblimgtyp12 matter:
    ''' procto_updatecoordtable finds each label's row by that name.
    ''' </summary>
    Private Sub create_labelonimage()
        ReDim lblimgtyp(0)
        For i As Integer = 0 To 11
            lblimgtyp(i) = New Label
            lblimgtyp(i).Name = "lblimgtyp" & (i + 1).ToString
            lblimgtyp(i).BackColor = Color.Aqua
            lblimgtyp(i).Visible = False
            lblimgtyp(i).AutoSize = True
            lblimgtyp(i).Size = New Size(101, 20)
            lblimgtyp(i).BorderStyle = BorderStyle.FixedSingle
            lblimgtyp(i).Tag = i
            lblimgtyp(i).TabStop = False
            lblimgtyp(i).Cursor = Cursors.Hand
            If i = 0 Then
                lblimgtyp(i).Top = 10
            Else
                lblimgtyp(i).Top = lblimgtyp(i - 1).Top + 20
            End If
            lblimgtyp(i).Font = New Font("Book Antiqua", 10, FontStyle.Regular)
            picmainimage.Controls.Add(lblimgtyp(i))
            ' Growing after each fill leaves one spare slot at the end; after the last pass the
            ' array runs 0 to 12 with slot 12 empty.
            ReDim Preserve lblimgtyp(UBound(lblimgtyp) + 1)
            ' All three handlers are shared and act on the label passed as sender.
            AddHandler lblimgtyp(i).MouseMove, AddressOf lblimgtyp_MouseMove
            AddHandler lblimgtyp(i).MouseDown, AddressOf lblimgtyp_MouseDown
            AddHandler lblimgtyp(i).MouseUp, AddressOf lblimgtyp_MouseUp
        Next
    End Sub
    ''' <summary>
    ''' Records the press point in the label's own coordinates; MouseMove measures the drag against
    ''' it.
    ''' </summary>
    Private Sub lblimgtyp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        dragging = True
        beginX = e.X
        beginY = e.Y
    End Sub
    Private Sub lblimgtyp_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If dragging Then
            ' e.X and e.Y are relative to the label, so moving the label by the pointer's offset
            ' from the press point keeps the press point under the pointer. Example: pressed at
            ' (5, 4) with the pointer now at (12, 4), the label moves 7 pixels right, after which
            ' the pointer is again at (5, 4) inside it.
            sender.Location = New Point(sender.Location.X + e.X - beginX, sender.Location.Y + e.Y - beginY)
            Me.Refresh()
        End If
    End Sub
    Private Sub lblimgtyp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        dragging = False
    End Sub
    ''' <summary>
    ''' Lays out twelve hidden text boxes in panelansopt as four rows of three. Columns sit at Left
    ''' 8, 188 and 368, each box 150 wide plus a 30 gap. A box whose index is a multiple of 3 starts
    ''' a new row 20 pixels under the bottom of the box three places earlier; the others share that
    ''' row's top. Tag holds the index so txtans_TextChanged can find the matching label.
    ''' </summary>
    Private Sub create_ansopttextbox()
        Dim xcoord As Single
        Dim ycoord As Single
        xcoord = 8
        ycoord = 3
        ReDim txtans(0)
        For i As Integer = 0 To 11
            txtans(i) = New TextBox
            txtans(i).Name = "txtans" & (i + 1).ToString
            txtans(i).Visible = False
            txtans(i).Size = New Size(150, 40)
            txtans(i).Tag = i
            If i = 0 Then
                txtans(i).Left = CInt(xcoord)
                txtans(i).Top = CInt(ycoord)
            Else
                If i Mod 3 = 0 Then
                    txtans(i).Left = CInt(xcoord)
                    ycoord = txtans(i - 3).Top + txtans(i - 3).Height + 20
                    txtans(i).Top = CInt(ycoord)
                Else
                    txtans(i).Left = txtans(i - 1).Left + txtans(i - 1).Width + 30
                    txtans(i).Top = CInt(ycoord)
                End If
            End If
            txtans(i).Font = New Font("Book Antiqua", 10, FontStyle.Regular)
            panelansopt.Controls.Add(txtans(i))
            ReDim Preserve txtans(UBound(txtans) + 1)
            AddHandler txtans(i).TextChanged, AddressOf txtans_TextChanged
        Next
    End Sub
    ''' <summary>
    ''' Mirrors each answer box into the label with the same index while that label is shown, so
    ''' with 3 labels and 5 boxes, boxes 3 and 4 update no label. This is why the load path makes
    ''' labels visible before the answer texts are set.
    ''' </summary>
    Private Sub txtans_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmptxtbox As TextBox
        tmptxtbox = DirectCast(sender, TextBox)
        Dim intarrind As Integer = tmptxtbox.Tag
        If lblimgtyp(intarrind).Visible Then
            lblimgtyp(intarrind).Text = txtans(intarrind).Text
        End If
    End Sub
    ''' <summary>
    ''' Only a close by the user reopens the author form: a new Frmauthor is shown and this form is
    ''' disposed. Other close reasons pass through with no extra step. e.Cancel is written back with
    ''' the value it had on entry, so the close is not cancelled here.
    ''' </summary>
    Private Sub frmimagedragndrop_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim boolcancel As Boolean = e.Cancel
        Dim objfrmauthor As Frmauthor
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                objfrmauthor = New Frmauthor
                objfrmauthor.Show()
                Dispose()
                e.Cancel = boolcancel
                Exit Select
        End Select
    End Sub
    ''' <summary>
    ''' The two create calls must come first, since clearcontrols and the populate methods index the
    ''' arrays. filllevel ends by selecting Beginner, which raises cboLevel_SelectedIndexChanged and
    ''' fills txtScore with that default. Mode "e" rebuilds QuestIds and shows its first question,
    ''' and "a" rebuilds it and shows a blank form under the next free QId. Mode "I" shows a blank
    ''' form under the QId in gintqid, and "r" shows the question in gintqid without rebuilding
    ''' QuestIds.
    ''' </summary>
    Private Sub frmimagedragndrop_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call create_ansopttextbox()
        Call create_labelonimage()
        fillcombo()
        Call filllevel()
        If gstrevent = "e" Then
            Call insertqidtable()
            Call fetchqidandindex()
            lblqid.Text = gintqid
            ' fetchqidandindex has just positioned on the lowest Index, which has no predecessor,
            ' so Previous starts disabled.
            butprevious.Enabled = False
            PopulatequestionandAnswer()
        ElseIf gstrevent = "a" Then
            Call insertqidtable()
            Call fetchqidandindex()
            Call clearcontrols()
            lblqid.Text = Getmaxno(True)
            If txtquestion.Visible And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If
        ElseIf gstrevent = "I" Then
            Call clearcontrols()
            lblqid.Text = gintqid
            If txtquestion.Visible And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If
        ElseIf gstrevent = "r" Then
            lblqid.Text = gintqid
            PopulatequestionandAnswer()
        End If
        visibilityofcontrols()
    End Sub
    ''' <summary>
    ''' Returns one more than the highest QId in Questions across all question types, so a new id
    ''' never collides with another type's. An empty table makes MAX return DBNull, read as 0,
    ''' giving 1; a highest QId of 17 gives 18. With a False first argument nothing runs and the
    ''' function returns 0.
    ''' </summary>
    Private Function Getmaxno(ByRef boolquestiontbl As Boolean, Optional ByRef tmpintqid As Short = 0) As Integer
        'On true maxno=question tbl maxid or if maxno=0 then maxno=1
        If boolquestiontbl = True Then
            Dim objcmd As New OleDbCommand("select max(QId) from Questions", con)
            Dim reader As OleDbDataReader
            Dim maxno As Integer

            reader = objcmd.ExecuteReader
            If reader.HasRows = True Then
                reader.Read()
                maxno = IIf(IsDBNull(reader.Item(0)), 0, reader.Item(0))
                Getmaxno = maxno + 1
            Else
                Getmaxno = 1
            End If
            reader.Close()
        End If
    End Function
    ''' <summary>
    ''' Empties and hides the twelve labels and boxes plus the question, explanation, exhibit path
    ''' and picture; the level, category and score are left for callers to reset. It needs the
    ''' arrays built, since it reads every slot up to UBound - 1.
    ''' </summary>
    Private Sub clearcontrols()
        For i As Integer = 0 To UBound(lblimgtyp) - 1
            lblimgtyp(i).Text = ""
            lblimgtyp(i).Visible = False
        Next
        For i As Integer = 0 To UBound(txtans) - 1
            txtans(i).Text = ""
            txtans(i).Visible = False
        Next
        txtquestion.Text = ""
        txtexpln.Text = ""
        txtExhibitPath.Text = ""
        picmainimage.Image = Nothing
    End Sub
    ''' <summary>
    ''' Rebuilds QuestIds from scratch as a gap-free list of the current type's questions. Every row
    ''' is deleted, then each Questions row with QType gstrqtype, in QId order, gets the next Index
    ''' from 1. Example: QIds 4, 9 and 12 become Index 1, 2 and 3. Next and Previous step by Index,
    ''' so this runs after questions are added or removed; a Nothing gstrqtype is sent as an empty
    ''' string.
    ''' </summary>
    Private Sub insertqidtable()
        Dim tmpqid As Short
        Dim reader As OleDbDataReader
        Dim objcmd As OleDbCommand
        tmpqid = 1
        objcmd = New OleDbCommand("delete * from QuestIds", con)
        objcmd.ExecuteNonQuery()
        objcmd = New OleDbCommand("select * from Questions where QType=? order by QId", con)
        objcmd.Parameters.AddWithValue("@QType", If(gstrqtype, ""))
        reader = objcmd.ExecuteReader
        While reader.Read
            ' The first column of each Questions row is taken as the QId.
            objcmd = New OleDbCommand("insert into QuestIds([Index],QId) values(" & CInt(tmpqid) & "," & reader(0) & ")", con)
            objcmd.ExecuteNonQuery()
            tmpqid += 1
        End While
        reader.Close()
    End Sub
    ''' <summary>
    ''' Sets which buttons show for the mode in gstrevent. Edit and review modes turn Save into Edit
    ''' and show Delete, and review mode also hides Next and Previous. Add mode hides Delete and
    ''' both insert buttons. Insert mode shows only butins among the save buttons and disables
    ''' navigation.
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
            ' Load has already filled both combos, so they are cleared first or their items would
            ' appear twice.
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            Call filllevel()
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
    ''' Positions on the lowest Index in QuestIds, reading column 0 as the Index and column 1 as the
    ''' QId. When QuestIds is empty, neither curqind nor gintqid changes, so curqind can stay 0 and
    ''' the navigation buttons then report no records.
    ''' </summary>
    Private Sub fetchqidandindex()
        Dim objcmd As OleDbCommand
        Dim reader As OleDbDataReader
        objcmd = New OleDbCommand("select * from QuestIds order by [Index]", con)
        reader = objcmd.ExecuteReader
        If reader.HasRows Then
            reader.Read()
            curqind = reader.Item(0)
            gintqid = reader.Item(1)
        End If
        reader.Close()
    End Sub
    ''' <summary>
    ''' Appends the three levels, so callers clear cboLevel first when it may already hold them.
    ''' Setting SelectedIndex to 0 on a cleared combo changes the index, which raises
    ''' cboLevel_SelectedIndexChanged and loads the Beginner default score.
    ''' </summary>
    Private Sub filllevel()
        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        cboLevel.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Lists category names from column 1 of Categories. The Tag is overwritten on every row and
    ''' ends holding column 0 of the last row read; saving looks the id up by name through
    ''' fetch_categoryindex instead. With no categories nothing is selected, and validatedata later
    ''' stops on the empty category.
    ''' </summary>
    Private Sub fillcombo()
        Dim objcmd As OleDbCommand
        Dim reader As OleDbDataReader
        objcmd = New OleDbCommand("select * from Categories", con)
        reader = objcmd.ExecuteReader
        While reader.Read
            cboCategory.Items.Add(reader(1))
            cboCategory.Tag = reader(0)
        End While

        reader.Close()
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Fills the form for the question in gintqid, matching both its QId and the current QType;
    ''' when no row matches, the form stays as clearcontrols left it. The Questions row supplies
    ''' explanation, level, score and category, but its QName holds the fixed instruction text, so
    ''' populateimage then replaces txtquestion with the author's question stored in Type1ImagePath.
    ''' txtquestion.Tag keeps the QId that procto_update_tables writes back to.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        clearcontrols()
        Dim da As OleDbDataAdapter
        Dim tbl As New DataTable
        da = New OleDbDataAdapter("select * from Questions where Qid=" & gintqid & " and QType=?", con)
        da.SelectCommand.Parameters.AddWithValue("@QType", If(gstrqtype, ""))
        da.Fill(tbl)
        Dim rw As DataRow
        Dim cat_name As String
        For Each rw In tbl.Rows
            txtquestion.Text = rw("QName")
            txtquestion.Tag = rw("Qid")
            txtExhibitPath.Text = rw("ExhibitPath")
            txtexpln.Text = rw("Expln")
            ' Setting cboLevel.Text can change the selected index and raise
            ' cboLevel_SelectedIndexChanged, which writes the AdminDef default into txtScore, so
            ' the stored Grade is set after it.
            Select Case rw("DiffLevel")
                Case "B"
                    cboLevel.Text = "Beginner"
                Case "I"
                    cboLevel.Text = "Intermediate"
                Case "E"
                    cboLevel.Text = "Expert"
            End Select
            txtScore.Text = rw("Grade")
            cat_name = fetch_categoryname(rw("catInd"))
            cboCategory.Text = cat_name
            lblqid.Text = gintqid
            populateimage()
            ansoptioncontrolsonimage()
        Next
    End Sub
    ''' <summary>
    ''' Loads the picture named in Type1ImagePath from App_path\gfoldername, the folder
    ''' butbrowsepic_Click copies into, and puts back the author's question text. The order of the
    ''' calls after the reader closes matters: labels are made visible and placed first, so that
    ''' when dispansoptions sets the answer texts the TextChanged handler copies them into the
    ''' labels.
    ''' </summary>
    Private Sub populateimage()
        Dim objcmd As OleDbCommand = New OleDbCommand("select ImgPathType1,QName,conf_filepath from Type1ImagePath where Qid=" & gintqid, con)
        Dim reader As OleDbDataReader = objcmd.ExecuteReader
        If reader.HasRows Then
            reader.Read()
            ' PictureBox.Load throws if the file is no longer in that folder.
            picmainimage.Load(App_path & "\" & gfoldername & "\" & reader(0))
            strmainimgpath = reader(0)
            txtExhibitPath.Text = strmainimgpath
            txtquestion.Text = reader(1)
            Dim strConfig As String = reader(2)
        End If
        reader.Close()
        Call ansoptioncontrolsonimage()
        Call dispansoptions()
        Call dispansoptions()
    End Sub
    ''' <summary>
    ''' Shows one label per visible Label row in Coordinates for this question, filling from
    ''' lblimgtyp(0) in the order the rows come back rather than by CtlName. Column 1 is read as the
    ''' top and column 2 as the left, so this depends on the table's column order.
    ''' </summary>
    Private Sub ansoptioncontrolsonimage()
        Dim i As Integer = 0
        Dim objcmd As OleDbCommand = New OleDbCommand("select * from Coordinates where Qid=" & gintqid & " and CtlType='Label' And CtlVisible = Yes", con)
        Dim reader As OleDbDataReader = objcmd.ExecuteReader
        While reader.Read
            lblimgtyp(i).Visible = True
            lblimgtyp(i).Left = reader(2)
            lblimgtyp(i).Top = reader(1)
            i = i + 1
        End While
        reader.Close()
    End Sub
    ''' <summary>
    ''' Shows one answer box per DragDropType1 row flagged visible, filling from txtans(0) in row
    ''' order with column 2 as the text. Setting Text fires txtans_TextChanged, which copies the
    ''' answer into the label with the same index if that label is shown.
    ''' </summary>
    Private Sub dispansoptions()
        Dim i As Integer = 0
        Dim objcmd As OleDbCommand = New OleDbCommand("select * from DragDropType1 where Qid=" & gintqid & " and AnsCtlVisible=Yes", con)
        Dim reader As OleDbDataReader = objcmd.ExecuteReader
        While reader.Read
            txtans(i).Visible = True
            txtans(i).Text = reader(2)
            i = i + 1
        End While
        reader.Close()
    End Sub
    ''' <summary>
    ''' Switches the screen to a blank question under the next free QId. The level and category
    ''' combos are cleared and refilled, which also resets the score to the Beginner default. The
    ''' QId shown here is for display only; procto_insert_tables computes its own when saving.
    ''' </summary>
    Private Sub butaddnew_Click(sender As Object, e As EventArgs) Handles butaddnew.Click
        lblqid.Text = Getmaxno(True)
        butaddnew.Visible = False
        butsave.Visible = True
        butsave.Enabled = True
        butprevious.Visible = True
        butnext.Visible = True
        butnext.Enabled = True
        butinsert.Visible = False
        butins.Visible = False
        Call clearcontrols()
        cboCategory.Items.Clear()
        cboLevel.Items.Clear()
        Call filllevel()
        fillcombo()
        txtquestion.Focus()
    End Sub
    ''' <summary>
    ''' Form.Close raises FormClosing with the user-closing reason, so this also reopens the author
    ''' form.
    ''' </summary>
    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' After confirmation, removes the question whose QId is in lblqid from Questions,
    ''' DragDropType1, Coordinates, Type1ImagePath and tblhtmlfilepath. An empty or non-numeric
    ''' label gives Val 0, and nothing is deleted. QuestIds is then rebuilt so its Index values have
    ''' no gap, and the form moves to a remaining question.
    ''' </summary>
    Private Sub butdelete_Click(sender As Object, e As EventArgs) Handles butdelete.Click
        Dim objcmd As OleDbCommand
        Dim reader As OleDbDataReader
        If MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
            gintqid = Val(lblqid.Text)
            If gintqid <> 0 Then
                objcmd = New OleDbCommand("DELETE * from Questions where QId = " & gintqid, con)
                objcmd.ExecuteNonQuery()
                objcmd = New OleDbCommand("DELETE * from DragDropType1 where QId = " & gintqid, con)
                objcmd.ExecuteNonQuery()
                objcmd = New OleDbCommand("DELETE from Coordinates where QId = " & gintqid, con)
                objcmd.ExecuteNonQuery()
                objcmd = New OleDbCommand("DELETE from Type1ImagePath where QId = " & gintqid, con)
                objcmd.ExecuteNonQuery()
                objcmd = New OleDbCommand("delete from tblhtmlfilepath where Qid= " & gintqid, con)
                objcmd.ExecuteNonQuery()
                MsgBox("Question  " & gintqid & " is Deleted", MsgBoxStyle.Information, "Delete")
                Call clearcontrols()
                lblqid.Text = ""
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                filllevel()
                fillcombo()
                Call updatetableafterdelete()
                Call insertqidtable()
                ' First looks for the same QId in the rebuilt list; failing that, it takes the
                ' entry now at the old Index. With five questions of this type and the third
                ' removed, Index 3 exists again after renumbering. With the last one removed there
                ' is no entry at that Index, and the form stays blank.
                objcmd = New OleDbCommand("select * from QuestIds where Qid=" & gintqid, con)
                reader = objcmd.ExecuteReader
                If reader.HasRows Then
                    reader.Read()
                    curqind = reader.Item(0)
                    gintqid = reader.Item(1)
                    PopulatequestionandAnswer()
                Else
                    reader.Close()
                    objcmd = New OleDbCommand("select * from QuestIds where Index = " & CInt(curqind) & " ORDER BY Index ", con)
                    reader = objcmd.ExecuteReader()
                    If reader.HasRows Then
                        reader.Read()
                        curqind = reader.Item(0)
                        gintqid = reader.Item(1)
                        PopulatequestionandAnswer()
                    End If
                End If
                reader.Close()
            End If
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Saves a new question in insert mode under the QId already in lblqid, not the next free one,
    ''' and runs updatetableafterinsert before writing the new rows. The score is converted before
    ''' validatedata, so txtScore must already hold a number in Short range. Questions gets the
    ''' fixed instruction text as QName, while the typed question goes to Type1ImagePath through
    ''' procto_insertcoordtable. OLE DB placeholders are positional, so the four AddWithValue calls
    ''' must stay in the order of the question marks.
    ''' </summary>
    Private Sub butins_Click(sender As Object, e As EventArgs) Handles butins.Click
        Dim objcmd As OleDbCommand
        Dim strquestion As String
        Dim intqid As Short
        Dim scores As Short
        scores = CShort(txtScore.Text)
        Dim strdifflevel As String
        Dim strexplanation As String
        Dim ques_category As Short
        If txtexpln.Text = "" Then
            strexplanation = "NA"
        Else
            strexplanation = txtexpln.Text
        End If
        strquestion = "Please click on the Drag and Drop button to view the question and proceed with answering the question."
        If Not validatedata() Then
            Exit Sub
        End If
        intqid = CShort(lblqid.Text)
        gintqid = intqid
        Call updatetableafterinsert()
        strdifflevel = fetchdifflevel()
        txtexpln.Text = Replace(txtexpln.Text, "'", "''")
        ques_category = fetch_categoryindex(cboCategory.SelectedItem)
        objcmd = New OleDbCommand("insert into Questions(Qid,QName,DiffLevel,QType,Grade,CatInd,Expln) values(" & CInt(intqid) & ", ?, ?, ?," & CInt(scores) & "," & CInt(ques_category) & " , ?)", con)
        objcmd.Parameters.AddWithValue("@QName", strquestion)
        objcmd.Parameters.AddWithValue("@DiffLevel", If(strdifflevel, ""))
        objcmd.Parameters.AddWithValue("@QType", If(gstrqtype, ""))
        objcmd.Parameters.AddWithValue("@Expln", strexplanation)
        objcmd.ExecuteNonQuery()
        Call procto_insertanstable()
        Call procto_insertcoordtable()
        MsgBox("Record Inserted successfully", MsgBoxStyle.Information, "New Record")
        clearcontrols()
        butprevious.Enabled = True
        butnext.Enabled = True
        ' After saving, Add New and Insert are offered again and navigation is re-enabled, while
        ' lblqid keeps the QId just used.
        lblqid.Text = CInt(intqid)
        butins.Visible = False
        butinsert.Visible = True
        butaddnew.Visible = True
    End Sub
    ''' <summary>
    ''' Writes twelve DragDropType1 rows numbered 1 to 12, one per answer box whether shown or not,
    ''' with the box's text and its Visible state; the Boolean is concatenated into the SQL as True
    ''' or False. It then counts the visible labels and gives rows 1 to n a Dispcoranssrno of 1 to
    ''' n, pairing answer k with label k. Example: three labels shown sets rows 1, 2 and 3, and rows
    ''' 4 to 12 are not updated.
    ''' </summary>
    Private Sub procto_insertanstable()
        'this procedure is used to insert data in DragNDrop table (option table)
        Dim objcmd As OleDbCommand
        Dim i As Short
        Dim ans As String
        Dim boolval As Boolean
        Dim coordansrno As Short
        For i = 0 To UBound(txtans) - 1
            boolval = False
            ans = IIf(IsDBNull(txtans(i).Text), "", txtans(i).Text)
            boolval = IIf(txtans(i).Visible = True, True, False)
            objcmd = New OleDbCommand("insert into DragDropType1(Anssrno,AnsCtlVisible,Answer,Qid) " & "values(" & (i + 1) & "," & boolval & ",?," & gintqid & ")", con)
            objcmd.Parameters.AddWithValue("@Answer", ans)
            objcmd.ExecuteNonQuery()
        Next
        For i = 0 To UBound(lblimgtyp) - 1
            If lblimgtyp(i).Visible Then
                coordansrno = coordansrno + 1
            End If
        Next
        For i = 0 To coordansrno - 1
            objcmd = New OleDbCommand("update DragDropType1 set Dispcoranssrno = " & (i + 1) & " where Qid= " & gintqid & "and AnsSrNo=" & (i + 1), con)
            objcmd.ExecuteNonQuery()
        Next
    End Sub
    ''' <summary>
    ''' Writes one Coordinates row per label, shown or hidden, under the names lblimgtyp1 to
    ''' lblimgtyp12, with position and size relative to the picture box, then one row for
    ''' picmainimage itself. Last it writes Type1ImagePath with the exhibit file name, the question
    ''' as typed in txtquestion, and NA as the configuration path; this is where the author's
    ''' question text is kept.
    ''' </summary>
    Private Sub procto_insertcoordtable()
        Dim boolvisibl As Boolean = False
        Dim ctlwidth, ctlheight As Single
        Dim objcmd As OleDbCommand
        Dim i As Integer = 0
        Dim ctlname, ctltype As String
        Dim ctltop, ctlleft As Single
        Dim strconffile As String = "NA"
        Dim strquestion As String = txtquestion.Text
        Dim strexhibitpath As String = txtExhibitPath.Text
        For i = 0 To UBound(lblimgtyp) - 1
            ctlname = lblimgtyp(i).Name
            ctltype = "Label"
            ctltop = lblimgtyp(i).Top
            ctlleft = lblimgtyp(i).Left
            ctlwidth = lblimgtyp(i).Width
            ctlheight = lblimgtyp(i).Height
            boolvisibl = IIf(lblimgtyp(i).Visible, True, False)
            objcmd = New OleDbCommand("insert into Coordinates(CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid) values('" & ctlname & "'," & ctltop & "," & ctlleft & ",'" & ctltype & "'," & boolvisibl & "," & ctlwidth & "," & ctlheight & "," & gintqid & ")", con)
            objcmd.ExecuteNonQuery()
        Next
        ctlname = "picmainimage"
        ctltype = "Picturebox"
        ctltop = picmainimage.Top
        ctlleft = picmainimage.Left
        ctlwidth = picmainimage.Width
        ctlheight = picmainimage.Height
        objcmd = New OleDbCommand("insert into Coordinates(CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid) values('" & ctlname & "'," & ctltop & "," & ctlleft & ",'" & ctltype & "'," & boolvisibl & "," & ctlwidth & "," & ctlheight & "," & gintqid & ")", con)
        objcmd.ExecuteNonQuery()
        objcmd = New OleDbCommand("insert into Type1ImagePath(ImgPathType1,qid,QName,conf_filepath) " & "values(?," & gintqid & ",?,?)", con)
        objcmd.Parameters.AddWithValue("@ImgPathType1", strexhibitpath)
        objcmd.Parameters.AddWithValue("@QName", strquestion)
        objcmd.Parameters.AddWithValue("@conf_filepath", strconffile)
        objcmd.ExecuteNonQuery()
    End Sub
    Private Function fetchdifflevel() As String
        Select Case cboLevel.Text
            Case "Beginner"
                fetchdifflevel = "B"
            Case "Intermediate"
                fetchdifflevel = "I"
            Case "Expert"
                fetchdifflevel = "E"
        End Select
    End Function
    ''' <summary>
    ''' Looks the category up by name and returns column 0 of the first match; with no match the
    ''' function returns 0. A Nothing name, as when no item is selected, is searched as an empty
    ''' string.
    ''' </summary>
    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim objcmd As New OleDbCommand("select * from Categories where CatName=?", con)
        objcmd.Parameters.AddWithValue("@CatName", If(strcatname, ""))
        Dim reader As OleDbDataReader
        reader = objcmd.ExecuteReader
        If reader.HasRows = True Then
            reader.Read()
            fetch_categoryindex = reader(0)
        End If
        reader.Close()
    End Function
    ''' <summary>
    ''' Checks the question, level, category, picture and score in that order, stopping at the first
    ''' failure with a message and focus on that field. The score test uses CDbl, so the score must
    ''' parse as a number. Next, at least one answer box must be shown, and every shown box must
    ''' hold more than spaces. Example: four boxes shown with the third blank returns False with the
    ''' empty-answer message.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim i As Short
        If txtquestion.Text = "" Then
            MsgBox("Please enter the question", MsgBoxStyle.Critical, "Question")
            validatedata = False
            txtquestion.Focus()
            Exit Function
        End If
        If cboLevel.Text = "" Then
            MsgBox("Select the Level", MsgBoxStyle.Information, "Difficulty Level")
            validatedata = False
            cboLevel.Focus()
            Exit Function
        End If
        If cboCategory.Text = "" Then
            MsgBox("Select the Category", MsgBoxStyle.Information, "Category")
            validatedata = False
            cboCategory.Focus()
            Exit Function
        End If
        If txtExhibitPath.Text = "" Then
            MsgBox("Select the picture using BrowsePicture button")
            validatedata = False
            butbrowsepic.Focus()
            Exit Function
        End If
        If CDbl(txtScore.Text) = 0 Then
            MsgBox("Score cannot be zero", MsgBoxStyle.Information, "Score")
            txtScore.Text = ""
            validatedata = False
            txtScore.Focus()
            Exit Function
        End If
        validatedata = False
        For i = 0 To UBound(txtans) - 1
            If txtans(i).Visible = True Then
                validatedata = True
                Exit For
            End If
        Next
        If validatedata = False Then
            MsgBox("Please Select the controls to enter answer option", MsgBoxStyle.Information, "Control")
            butenter.Focus()
            Exit Function
        Else
            validatedata = True
            For i = 0 To UBound(txtans) - 1
                If txtans(i).Visible Then
                    If Trim(txtans(i).Text) = "" Then
                        validatedata = False
                        Exit For
                    End If
                End If
            Next
            If validatedata = False Then
                MsgBox("Answer fields cannot be empty", MsgBoxStyle.Information)
            Else
                validatedata = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Switches to insert mode to place a new question at the current QId. Yes keeps this form and
    ''' readies a blank question under lblqid, with only butins offered for saving. No opens
    ''' frminsert with that QId in gintqid and disposes this form. Cancel restores the earlier mode.
    ''' </summary>
    Private Sub butinsert_Click(sender As Object, e As EventArgs) Handles butinsert.Click
        Dim Msg As String
        Dim strprevevent As String = gstrevent
        gstrevent = "I"
        ' The style flags give 2 Or 32 Or 1 = 35, which is YesNoCancel with the question icon. The
        ' replies come back as 6 (Yes), 7 (No) and 2 (Cancel).
        Msg = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf & "Click yes for inserting this particular question type" & vbCrLf & "Click no for inserting for other question type", MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question Or MsgBoxStyle.OkCancel)
        Dim objinsertform As frminsert
        Select Case Msg
            Case 6
                gintqid = CShort(lblqid.Text)
                clearcontrols()
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                butinsert.Visible = False
                butsave.Visible = False
                butaddnew.Visible = False
                butins.Visible = True
                Call filllevel()
                fillcombo()
                txtquestion.Focus()
            Case 7
                gintqid = CShort(lblqid.Text)
                objinsertform = New frminsert
                objinsertform.Show()
                Me.Dispose()
            Case 2
                gstrevent = strprevevent
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Moves to the lowest Index above curqind. At the end the query finds nothing, so curqind
    ''' drops by one and the loop runs again, finding the last question itself and showing it once
    ''' more. Example: with five questions at Index 5 there is no row, curqind becomes 4, and the
    ''' second pass reloads Index 5 with Next disabled.
    ''' </summary>
    Private Sub butnext_Click(sender As Object, e As EventArgs) Handles butnext.Click
        Dim objcmd As OleDbCommand
        Dim reader As OleDbDataReader
        If curqind = 0 OrElse questidscount() = 0 Then
            MsgBox("No records")
            Exit Sub
        End If
        Me.clearcontrols()
        If butprevious.Enabled = False Then
            butprevious.Enabled = True
        End If
        Do While 1
            objcmd = New OleDbCommand("SELECT Index,Qid FROM QuestIds where Index > " & CInt(curqind) & " ORDER BY Index", con)
            reader = objcmd.ExecuteReader
            If reader.HasRows Then
                reader.Read()
                curqind = reader.Item(0)
                gintqid = reader.Item(1)
                lblqid.Text = gintqid
                Call PopulatequestionandAnswer()
                Exit Do
            Else
                IntPrevQuestionId = curqind
                butnext.Enabled = False
                butprevious.Enabled = True
                MsgBox("You are at the last question", MsgBoxStyle.Information)
                curqind = IntPrevQuestionId - 1
            End If
            reader.Close()
        Loop
        ' Exit Do leaves the reader from the successful pass open, and this Close releases it;
        ' each failed pass closes its own reader inside the loop.
        reader.Close()
    End Sub
    ''' <summary>
    ''' Mirrors Next by moving to the highest Index below curqind. At the start curqind is raised by
    ''' one, so the second pass finds Index 1 again and reshows it. In add mode it also swaps Save
    ''' for Add New and Insert on every pass.
    ''' </summary>
    Private Sub butprevious_Click(sender As Object, e As EventArgs) Handles butprevious.Click
        Dim objcmd As OleDbCommand
        Dim reader As OleDbDataReader
        If curqind = 0 OrElse questidscount() = 0 Then
            MsgBox("No records")
            Exit Sub
        End If
        Call clearcontrols()
        Do While 1
            objcmd = New OleDbCommand("SELECT Index,QID FROM QuestIds where Index < " & CInt(curqind) & " ORDER BY Index desc", con)
            reader = objcmd.ExecuteReader
            If gstrevent = "a" Then
                butsave.Visible = False
                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True
            End If
            If reader.HasRows Then
                reader.Read()
                curqind = reader.Item(0)
                gintqid = reader.Item(1)
                lblqid.Text = gintqid
                Call PopulatequestionandAnswer()
                Exit Do
            Else
                IntPrevQuestionId = curqind
                butnext.Enabled = True
                butprevious.Enabled = False
                MsgBox("You are at the first question", MsgBoxStyle.Information)
                curqind = curqind + 1
            End If
            reader.Close()
        Loop
        reader.Close()
    End Sub
    Private Sub butsave_Click(sender As Object, e As EventArgs) Handles butsave.Click
        If Not validatedata() Then
            Exit Sub
        Else
            InsertUpdatetables()
        End If
    End Sub
    ''' <summary>
    ''' Chooses insert for add mode and update for edit and review modes; any other mode, such as I,
    ''' matches no case and writes nothing, since insert mode saves through butins.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Select Case gstrevent
            Case "a"
                Call procto_insert_tables()
            Case "e", "r"
                Call procto_update_tables()
        End Select
    End Sub
    ''' <summary>
    ''' Saves a new question under the next free QId from Getmaxno, not the one shown in lblqid.
    ''' After the Questions row, procto_insertanstable and procto_insertcoordtable write the
    ''' answers, positions and image record. QuestIds is then rebuilt so the new question can be
    ''' reached with Next and Previous, and the form is reset with an empty lblqid.
    ''' </summary>
    Private Sub procto_insert_tables()
        Dim objcmd As OleDbCommand
        Dim strquestion As String
        Dim intqid As Short
        Dim strexplanation As String
        Dim ques_category As Short
        Dim scores As Short
        scores = CShort(txtScore.Text)
        Dim strdifflevel As String
        strquestion = "Please click on the Drag and Drop button to view the question and proceed with answering the question."
        intqid = Me.Getmaxno(True)
        gintqid = intqid
        ques_category = fetch_categoryindex(cboCategory.SelectedItem)
        strdifflevel = fetchdifflevel()
        If txtexpln.Text = "" Then
            strexplanation = "NA"
        Else
            strexplanation = txtexpln.Text
        End If
        objcmd = New OleDbCommand("insert into Questions(Qid,QName,DiffLevel,QType,Grade,CatInd,Expln) values(" & CInt(intqid) & ", ?, ?, ?," & CInt(scores) & "," & CInt(ques_category) & " , ?)", con)
        objcmd.Parameters.AddWithValue("@QName", strquestion)
        objcmd.Parameters.AddWithValue("@DiffLevel", If(strdifflevel, ""))
        objcmd.Parameters.AddWithValue("@QType", If(gstrqtype, ""))
        objcmd.Parameters.AddWithValue("@Expln", strexplanation)
        objcmd.ExecuteNonQuery()
        Call procto_insertanstable()
        Call procto_insertcoordtable()
        MsgBox("Added successfully", MsgBoxStyle.Information, "Simulator")
        Call insertqidtable()
        clearcontrols()
        cboLevel.Items.Clear()
        cboCategory.Items.Clear()
        filllevel()
        fillcombo()
        butnext.Enabled = True
        butprevious.Enabled = True
        lblqid.Text = ""
        butenter.Enabled = True
    End Sub
    ''' <summary>
    ''' Updates in place the question whose QId PopulatequestionandAnswer left in txtquestion.Tag.
    ''' It issues only updates, so the answer, coordinate and image rows must already exist from an
    ''' earlier insert. As with the insert, the parameters must follow the order of the question
    ''' marks.
    ''' </summary>
    Private Sub procto_update_tables()
        Dim objcmd As OleDbCommand
        Dim strquestion As String
        Dim intqid As Short
        Dim scores As Short
        Dim strexplanation As String
        Dim ques_category As Short
        Dim strdifflevel As String
        strquestion = "Please click on the Drag and Drop button to view the question and proceed with answering the question."
        scores = CShort(txtScore.Text)
        intqid = Val(txtquestion.Tag)
        gintqid = intqid
        ques_category = fetch_categoryindex(cboCategory.SelectedItem)
        strdifflevel = fetchdifflevel()
        If txtexpln.Text = "" Then
            strexplanation = "NA"
        Else
            strexplanation = txtexpln.Text
        End If
        objcmd = New OleDbCommand("update Questions set QName=?, DiffLevel=?, QType=?,Grade=" & CInt(scores) & ", CatInd=" & CInt(ques_category) & ",Expln=? where Qid=" & CInt(intqid), con)
        objcmd.Parameters.AddWithValue("@QName", strquestion)
        objcmd.Parameters.AddWithValue("@DiffLevel", If(strdifflevel, ""))
        objcmd.Parameters.AddWithValue("@QType", If(gstrqtype, ""))
        objcmd.Parameters.AddWithValue("@Expln", strexplanation)
        objcmd.ExecuteNonQuery()
        Call procto_updateanstable()
        Call procto_updatecoordtable()
        MsgBox("Updated successfully")
    End Sub
    ''' <summary>
    ''' Rewrites rows AnsSrNo 1 to 12 with each box's text. Here the visible flag is True when the
    ''' box holds non-blank text, whereas the insert path stores the box's Visible state. The
    ''' Dispcoranssrno step then numbers rows 1 to n by the count of visible labels, as on insert.
    ''' </summary>
    Private Sub procto_updateanstable()
        Dim objcmd As OleDbCommand
        Dim i As Short
        Dim coordansrno As Short
        Dim ans As String
        Dim boolval As Boolean
        For i = 0 To UBound(txtans) - 1
            boolval = False
            ans = IIf(IsDBNull(txtans(i).Text), "", txtans(i).Text)
            boolval = IIf(Trim(txtans(i).Text) <> "", True, False)
            objcmd = New OleDbCommand("Update DragDropType1 set Answer=?,AnsCtlVisible=" & boolval & " where Qid=" & gintqid & "and AnsSrNo=" & (i + 1), con)
            objcmd.Parameters.AddWithValue("@Answer", ans)
            objcmd.ExecuteNonQuery()
        Next
        For i = 0 To UBound(lblimgtyp) - 1
            If lblimgtyp(i).Visible Then
                coordansrno = coordansrno + 1
            End If
        Next
        For i = 0 To coordansrno - 1
            objcmd = New OleDbCommand("update DragDropType1 set Dispcoranssrno = " & (i + 1) & " where Qid= " & gintqid & "and AnsSrNo=" & (i + 1), con)
            objcmd.ExecuteNonQuery()
        Next
    End Sub
    ''' <summary>
    ''' Updates each label's Coordinates row found by QId, type Label and name, so the names set in
    ''' create_labelonimage must match those written on insert. Position, size and visibility come
    ''' from the current label. The Type1ImagePath row takes the current exhibit name and question
    ''' text, and the picture box row is matched the same way under picmainimage.
    ''' </summary>
    Private Sub procto_updatecoordtable()
        Dim boolvisibl As Boolean = False
        Dim ctlwidth, ctlheight As Single
        Dim objcmd As OleDbCommand
        Dim i As Integer = 0
        Dim ctlname, ctltype As String
        Dim ctltop, ctlleft As Single
        Dim strconffile As String = "NA"
        Dim strquestion As String = txtquestion.Text
        Dim strexhibitpath As String = txtExhibitPath.Text
        For i = 0 To UBound(lblimgtyp) - 1
            ctlname = lblimgtyp(i).Name
            ctltype = "Label"
            ctltop = lblimgtyp(i).Top
            ctlleft = lblimgtyp(i).Left
            ctlwidth = lblimgtyp(i).Width
            ctlheight = lblimgtyp(i).Height
            boolvisibl = IIf(lblimgtyp(i).Visible, True, False)
            objcmd = New OleDbCommand("update Coordinates set CtlTop=" & ctltop & ",CtlLeft=" & ctlleft & ",CtlVisible=" & boolvisibl & ",CtlWidth=" & ctlwidth & ",CtlHeight= " & ctlheight & " where Qid=" & gintqid & " and CtlType='" & ctltype & "' and CtlName='" & ctlname & "'", con)
            objcmd.ExecuteNonQuery()
        Next
        objcmd = New OleDbCommand("update Type1ImagePath set ImgPathType1=?,QName=?,conf_filepath=? where Qid=" & gintqid, con)
        objcmd.Parameters.AddWithValue("@ImgPathType1", strexhibitpath)
        objcmd.Parameters.AddWithValue("@QName", strquestion)
        objcmd.Parameters.AddWithValue("@conf_filepath", strconffile)
        objcmd.ExecuteNonQuery()
        ctlname = "picmainimage"
        ctltype = "Picturebox"
        ctltop = picmainimage.Top
        ctlleft = picmainimage.Left
        ctlwidth = picmainimage.Width
        ctlheight = picmainimage.Height
        objcmd = New OleDbCommand("update Coordinates set CtlTop=" & ctltop & ",CtlLeft=" & ctlleft & ",CtlVisible=" & boolvisibl & ",CtlWidth=" & ctlwidth & ",CtlHeight= " & ctlheight & " where Qid=" & gintqid & " and CtlType='" & ctltype & "' and CtlName='" & ctlname & "'", con)
        objcmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Puts the default score for the chosen level into txtScore, read from the first AdminDef row.
    ''' With no row, all three defaults stay 0, and validatedata rejects a zero score until the
    ''' author enters one. Text other than the three level names leaves txtScore as it was.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim obj As New OleDbCommand("SELECT BeginScoreDef,IntScoreDef,ExpScoreDef FROM AdminDef", con)
        Dim reader As OleDbDataReader
        Dim beginscore, intermediatescore, expertscore As Short
        reader = obj.ExecuteReader
        If reader.HasRows = True Then
            reader.Read()
            beginscore = CShort(reader(0))
            intermediatescore = CShort(reader(1))
            expertscore = CShort(reader(2))
        End If
        reader.Close()
        If cboLevel.Text = "Beginner" Then
            txtScore.Text = CInt(beginscore)
        ElseIf cboLevel.Text = "Intermediate" Then
            txtScore.Text = CInt(intermediatescore)
        ElseIf cboLevel.Text = "Expert" Then
            txtScore.Text = CInt(expertscore)
        End If
    End Sub
    Private Sub butselconf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strconfpath As String
        Dim obj As New OpenFileDialog
        Dim strconffile As String = ""
        Dim strfilename() As String
        Dim strjpgfile As String
        obj.Filter = "Configuration Files (*.con)|*.con|Exp Files (*.exp)|*.exp|All Files (*.*)|*.*"
        obj.InitialDirectory = My.Application.Info.DirectoryPath + "\user"
        If obj.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strconffile = obj.FileName
        Else
            Exit Sub
        End If
        strconfpath = obj.FileName
        strfilename = Split(strconfpath, ".")
        strjpgfile = strfilename(0) & ".jpg"
        txtExhibitPath.Text = strjpgfile
    End Sub

End Class

' Builds one row of input controls per exam section inside panelsectitle, handles each row's
' sub-question checkbox and select button, validates the section title and question count, and
' fills the dgqus grid with questions from dtqus. Each control in a row is tied to its section by
' a Tag holding the zero-based index and by a Name ending in index + 1, and the handlers find a
' row's controls again by scanning the panel with those two keys. The select button's caption acts
' as its mode: the checkbox switches it between "Select ques" and "Select sub ques", and the click
' handler branches on that text. butselqus_click records the chosen section in gstrtag, and a
' click in column 3 of dgbitqus then sets intrindex from the current row; the cell readers depend
' on both values, so those two steps must come first. A question's tick in dgqus comes from
' matching it against the rows of dtsecbit.
Imports System.Data.OleDb
Partial Public Class frmpaperconf
    Inherits System.Windows.Forms.Form

    'Declare the textbox and label:
    'variable declaration for table object
    ''' <summary>
    ''' Creates one row of controls per section. Each array starts with one slot, and that slot is
    ''' filled before the array grows by one, so slot i always exists when iteration i runs. After
    ''' the loop, every array has intsec + 1 slots.
    ''' </summary>
    Private Sub create_sectextbox(intsec As Integer)
        txtsec = New TextBox(0) {}
        lblsec = New Label(0) {}
        lblnumques = New Label(0) {}
        txtnumques = New TextBox(0) {}
        butselqus = New Button(0) {}
        chkbitsenabled = New CheckBox(0) {}
        For i = 0 To intsec - 1
            'Create the textbox for both Section and no. of questions:
            txtsec(i) = New TextBox()
            txtnumques(i) = New TextBox()
            lblsec(i) = New Label()
            lblnumques(i) = New Label()

            butselqus(i) = New Button()
            chkbitsenabled(i) = New CheckBox()

            ' Names use index + 1 while Tags use the index itself, so row 0 gets Tag 0 and names
            ' such as "butselqus1"; the handlers below rebuild names as "butselqus" & (tag + 1),
            ' so both schemes must stay in step.
            txtsec(i).Name = "txtsec" & i + 1
            txtnumques(i).Name = "txtnumques" & i + 1
            lblsec(i).Name = "lblsec" & i + 1
            lblnumques(i).Name = "lblnumques" & i + 1
            butselqus(i).Name = "butselqus" & i + 1
            chkbitsenabled(i).Name = "chkbitsenabled" & i + 1
            chkbitsenabled(i).Text = "Enable sub ques"

            'Set the Tag of new control to same as index:
            txtsec(i).Tag = i
            txtnumques(i).Tag = i
            lblsec(i).Tag = i
            lblnumques(i).Tag = i
            butselqus(i).Tag = i
            chkbitsenabled(i).Tag = i


            'Assign font to textbox:
            'Assign font to textbox and label:
            txtsec(i).Font = New System.Drawing.Font("sego ui", 11, System.Drawing.FontStyle.Regular)
            lblsec(i).Font = New System.Drawing.Font("sego ui", 11, System.Drawing.FontStyle.Regular)
            txtnumques(i).Font = New System.Drawing.Font("sego ui", 11, System.Drawing.FontStyle.Regular)
            lblnumques(i).Font = New System.Drawing.Font("sego ui", 11, System.Drawing.FontStyle.Regular)
            butselqus(i).Font = New System.Drawing.Font("sego ui", 11, System.Drawing.FontStyle.Regular)
            chkbitsenabled(i).Font = New System.Drawing.Font("sego ui", 11, System.Drawing.FontStyle.Regular)
            lblsec(i).AutoSize = True
            lblnumques(i).AutoSize = True
            chkbitsenabled(i).AutoSize = True
            lblsec(i).Text = "Sec" & i + 1 & "Titile"
            lblnumques(i).Text = "No.of Questions"

            butselqus(i).Text = "Select ques"
            butselqus(i).Size = New System.Drawing.Size(123, 27)
            txtnumques(i).Size = New System.Drawing.Size(180, 24)
            'Specify the position of the textbox and label text:
            If i = 0 Then
                lblsec(i).Left = lblnumsections.Left
                lblsec(i).Top = lblnumsections.Top + lblnumsections.Height + 10

                txtsec(i).Top = lblsec(i).Top
                txtsec(i).Left = lblsec(i).Left + lblsec(i).Width + 2

                lblnumques(i).Top = lblsec(i).Top
                lblnumques(i).Left = txtsec(i).Left + txtsec(i).Width + 10

                txtnumques(i).Top = lblsec(i).Top
                txtnumques(i).Left = lblnumques(i).Left + lblnumques(i).Width + 15

                chkbitsenabled(i).Top = txtnumques(i).Top
                chkbitsenabled(i).Left = txtnumques(i).Left + txtnumques(i).Width + 10

                butselqus(i).Left = chkbitsenabled(i).Left + chkbitsenabled(i).Width + 15
                butselqus(i).Top = txtnumques(i).Top

            Else
                ' Later rows copy each column's Left from the row above and step Top down from
                ' that control: 16 pixels for labels, 15 for the checkbox and 10 for textboxes and
                ' the button.
                lblsec(i).Left = lblsec(i - 1).Left
                lblsec(i).Top = lblsec(i - 1).Top + lblsec(i - 1).Height + 16

                txtsec(i).Left = txtsec(i - 1).Left
                txtsec(i).Top = txtsec(i - 1).Top + txtsec(i - 1).Height + 10

                lblnumques(i).Left = lblnumques(i - 1).Left
                lblnumques(i).Top = lblnumques(i - 1).Top + lblnumques(i - 1).Height + 16

                txtnumques(i).Left = txtnumques(i - 1).Left
                txtnumques(i).Top = txtnumques(i - 1).Top + txtnumques(i - 1).Height + 10

                chkbitsenabled(i).Left = chkbitsenabled(i - 1).Left
                chkbitsenabled(i).Top = chkbitsenabled(i - 1).Top + chkbitsenabled(i - 1).Height + 15

                butselqus(i).Left = butselqus(i - 1).Left
                butselqus(i).Top = butselqus(i - 1).Top + butselqus(i - 1).Height + 10


            End If
            txtsec(i).BackColor = Color.FromKnownColor(KnownColor.Window)
            txtsec(i).Visible = True
            lblsec(i).Visible = True
            lblnumques(i).Visible = True
            txtnumques(i).Visible = True
            butselqus(i).Visible = True
            butselqus(i).Enabled = True
            chkbitsenabled(i).Visible = True
            ' The tooltips are set on array slot i, so this call must come after the row's
            ' controls are created.
            procto_add_tooltip(i)


            'Add the control to the form:
            panelsectitle.Controls.Add(txtsec(i))
            panelsectitle.Controls.Add(lblsec(i))
            panelsectitle.Controls.Add(lblnumques(i))
            panelsectitle.Controls.Add(txtnumques(i))
            panelsectitle.Controls.Add(butselqus(i))
            panelsectitle.Controls.Add(chkbitsenabled(i))


            ' increase the length of array by 1
            ReDim Preserve txtsec(UBound(txtsec) + 1)
            ReDim Preserve lblsec(UBound(lblsec) + 1)
            ReDim Preserve lblnumques(UBound(lblnumques) + 1)
            ReDim Preserve txtnumques(UBound(txtnumques) + 1)
            ReDim Preserve butselqus(UBound(butselqus) + 1)
            ReDim Preserve chkbitsenabled(UBound(chkbitsenabled) + 1)

            ' Add event handler for the textbox numques:
            AddHandler txtnumques(i).KeyPress, AddressOf txtnumques_keypress
            AddHandler txtnumques(i).TextChanged, AddressOf txtnumques_textchanged
            AddHandler butselqus(i).Click, AddressOf butselqus_click
            AddHandler chkbitsenabled(i).CheckedChanged, AddressOf chkbitsenabled_click
            create_datagrid_forbits()
        Next
    End Sub
    ''' <summary>
    ''' Sets hover text on the row's title box, count box, checkbox and button, with the section
    ''' number shown as index + 1.
    ''' </summary>
    Private Sub procto_add_tooltip(i As Integer)
        Dim stooltip As String = ""

        stooltip = "Click this to add section " & i + 1 & " Title"
        Me.ToolTip1.SetToolTip(txtsec(i), stooltip)

        stooltip = "Click this to add " + vbCrLf + "no. of questions in section " & i + 1
        Me.ToolTip1.SetToolTip(txtnumques(i), stooltip)

        stooltip = "Click this to enable " + vbCrLf + "sub question in section " & i + 1
        Me.ToolTip1.SetToolTip(chkbitsenabled(i), stooltip)

        stooltip = "Click this to enable " + vbCrLf + "sub question in section " & i + 1
        Me.ToolTip1.SetToolTip(chkbitsenabled(i), stooltip)

        stooltip = "Click this to add " + vbCrLf + "question to section " & i + 1
        Me.ToolTip1.SetToolTip(butselqus(i), stooltip)


    End Sub
    ''' <summary>
    ''' Hides the question grid, its title and the save button, then sets the row's button caption
    ''' to match the checkbox; unticking also hides that row's sub-question grid through
    ''' visible_invisible_bitquesgrid with "f".
    ''' </summary>
    Private Sub chkbitsenabled_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim chk As CheckBox = DirectCast(sender, CheckBox)
        Dim strtag As String = chk.Tag.ToString()
        For Each crtlchk As Control In panelsectitle.Controls
            If TypeOf crtlchk Is CheckBox Then
                ' The tag comparison is done on strings, so an index Tag of 2 matches "2"; only
                ' checkboxes are tested, so textboxes and buttons sharing the tag are skipped.
                If crtlchk.Tag.ToString() = strtag Then
                    'make the datagrid invisible in the panel
                    dgqus.Visible = False
                    lblgrdtitle.Visible = False
                    butsavequs.Visible = False
                    Dim chkval As CheckBox
                    chkval = CType(crtlchk, CheckBox)
                    If chkval.Checked = True Then
                        enable_bitques_button(strtag)
                    ElseIf chkval.Checked = False Then
                        disable_bitques_button(strtag)
                        visible_invisible_bitquesgrid(strtag, "f")
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Turns the row's button into sub-question mode by changing its caption, which butselqus_click
    ''' later reads to choose display_bitques_grid.
    ''' </summary>
    Private Sub enable_bitques_button(tempstrtag As String)
        Dim inttag As Integer = CInt(tempstrtag)
        Dim btnname As String = "butselqus" & (inttag + 1)
        Dim stooltip As String = "Click this to add no. of " + vbCrLf + "sub ques in a section " & inttag + 1

        For Each btn As Control In panelsectitle.Controls
            If TypeOf btn Is Button Then
                ' The loop stops at the first button carrying the tag; its caption and tooltip
                ' change only if its name also matches.
                If btn.Tag.ToString() = tempstrtag Then
                    If btn.Name = btnname Then
                        btn.Text = "Select sub ques"
                        Me.ToolTip1.SetToolTip(btn, stooltip)
                    End If
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts the row's button back into plain question mode with the caption "Select ques", the
    ''' value butselqus_click compares against.
    ''' </summary>
    Private Sub disable_bitques_button(tempstrtag As String)
        Dim inttag As Integer = CInt(tempstrtag)
        Dim btnname As String = "butselqus" & (inttag + 1)
        Dim stooltip As String = "Click this to add no. of " & vbCrLf & "question in a section " & inttag + 1

        For Each btn As Control In panelsectitle.Controls
            If TypeOf btn Is Button Then
                If btn.Tag.ToString() = tempstrtag Then
                    If btn.Name = btnname Then
                        btn.Text = "Select ques"
                        Me.ToolTip1.SetToolTip(btn, stooltip)
                    End If
                    Exit For
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns False and moves focus to the first empty textbox whose Tag matches; both the title
    ''' box and the count box of a row carry that tag, so either one being empty gives the message.
    ''' </summary>
    Private Function check_validate_numques(tempstrtag As String) As Boolean
        check_validate_numques = True
        For Each ctrl As Control In panelsectitle.Controls
            If TypeOf ctrl Is TextBox Then
                If ctrl.Tag.ToString() = tempstrtag Then
                    If ctrl.Text = "" Then
                        MsgBox("Please Enter number of questions", MsgBoxStyle.Information, "No.of questions")
                        check_validate_numques = False
                        ctrl.Focus()

                        Exit For
                    End If
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Attaches TextBox_keyPress to the editing textbox only while a cell in column 1 of dgbitqus
    ''' is being edited, and detaches it for column 2.
    ''' </summary>
    Private Sub dgbitqus_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim total_count As Integer = CInt(cbonumofsections.Text)
        Dim i As Integer
        For i = 0 To total_count - 1

            If dgbitqus.CurrentCell IsNot Nothing Then
                If (dgbitqus.CurrentCell.ColumnIndex = 1) Then
                    ' Removing the handler before adding it keeps at most one subscription, since
                    ' the grid may reuse the same editing control each time a cell is edited.
                    RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf TextBox_keyPress
                    AddHandler CType(e.Control, TextBox).KeyPress, AddressOf TextBox_keyPress
                ElseIf (dgbitqus.CurrentCell.ColumnIndex = 2) Then
                    RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf TextBox_keyPress
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Handles a click in column 3 of dgbitqus: it reads the row's serial number and its count of
    ''' sub-questions, checks them, then shows dgqus for section gstrtag below the last section row.
    ''' </summary>
    Private Sub dgbitqus_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim intttlnumsques As Integer = fetch_totalques()
        Dim strtotsec As String = cbonumofsections.Text
        If e.ColumnIndex = 3 Then
            ' intrindex must be set before functoret_grdcellvalue runs, because that reader takes
            ' its row from this field.
            intrindex = functoret_grdrowindex()
            If validate_selectques(gstrtag) = False Then
                Exit Sub
            End If
            Dim intslno, intnumsubques As Integer
            intslno = functoret_grdcellvalue(0)
            intnumsubques = functoret_grdcellvalue(1)

            ' A blank count cell reaches here as 0 through Val, so an empty entry is caught by
            ' this check.
            If intnumsubques = 0 Then
                MsgBox("Please enter no of sub ques for Sl.no " & intslno)
                Exit Sub
            End If
            If intnumsubques > intttlnumsques Then
                MsgBox("No of sub ques selected for Sl.No" & intslno & " greater than total question available")
                Exit Sub
            End If
            lblgrdtitle.Visible = True
            butsavequs.Visible = True
            lblgrdtitle.Text = "Section " & functoret_sectitle(gstrtag)
            lblgrdtitle.Tag = gintind
            lblgrdtitle.Left = lblsecconf.Left
            ' strtotsec is the section count as text and is converted to a number for the index,
            ' so with 3 sections the title goes 25 pixels below lblsec(2), the last row.
            lblgrdtitle.Top = lblsec(strtotsec - 1).Top + lblsec(strtotsec - 1).Height + 25

            dgqus.Visible = True
            dgqus.Left = lblsecconf.Left
            dgqus.Top = lblgrdtitle.Top + lblgrdtitle.Height + 15
            dgqus.Size = New System.Drawing.Size(387, 204)
            display_qus_ongrid(gstrtag, intslno)


        End If

    End Sub

    ''' <summary>
    ''' Returns the current row index of the panel's control named "dgbitqus", or 0 when no such
    ''' grid is found.
    ''' </summary>
    Private Function functoret_grdrowindex() As Integer
        Dim intrindex As Integer
        Dim inttempid As Integer = CInt(gstrtag)
        Dim dgtmp As DataGridView
        Dim sdgname As String = "dgbitqus"
        For Each ctrl As Control In panelsectitle.Controls
            If TypeOf ctrl Is DataGridView Then
                If ctrl.Name = sdgname Then
                    dgtmp = CType(ctrl, DataGridView)

                    intrindex = dgtmp.CurrentRow.Index
                    Exit For
                End If
            End If
        Next
        Return intrindex
    End Function
    ''' <summary>
    ''' Reads column intcellno of row intrindex from dgbitqus and converts it with Val, so blank
    ''' text gives 0 and "12abc" gives 12.
    ''' </summary>
    Private Function functoret_grdcellvalue(intcellno As Integer) As Integer
        Dim intvalue As Integer
        Dim inttempid As Integer = CInt(gstrtag)
        Dim dgtmp As DataGridView
        Dim sdgname As String = "dgbitqus"
        For Each ctrl As Control In panelsectitle.Controls
            If TypeOf ctrl Is DataGridView Then
                If ctrl.Name = sdgname Then
                    dgtmp = CType(ctrl, DataGridView)

                    intvalue = Val(dgtmp.Rows(intrindex).Cells(intcellno).Value)
                    Exit For
                End If
            End If
        Next
        Return intvalue
    End Function
    ''' <summary>
    ''' Same lookup as functoret_grdcellvalue but returns the cell's raw value as a string with no
    ''' numeric conversion.
    ''' </summary>
    Private Function functoret_grdcellvalue1(intcellno As Integer) As String
        Dim strabbr As String
        Dim inttempid As Integer = CInt(gstrtag)
        Dim dgtmp As DataGridView
        Dim sdgname As String = "dgbitqus"
        For Each ctrl As Control In panelsectitle.Controls
            If TypeOf ctrl Is DataGridView Then
                If ctrl.Name = sdgname Then
                    dgtmp = CType(ctrl, DataGridView)

                    strabbr = dgtmp.Rows(intrindex).Cells(intcellno).Value
                    Exit For
                End If
            End If
        Next
        Return strabbr
    End Function
    ''' <summary>
    ''' Every button carrying the row's tag hides the shared grid, its title, the save button and
    ''' the row's sub-question grid, so only one grid is on show at a time; only the button whose
    ''' name matches then opens a view.
    ''' </summary>
    Private Sub butselqus_click(ByVal sender As Object, e As System.EventArgs)
        Dim btn As Button = DirectCast(sender, Button)
        Dim strtag As String = btn.Tag.ToString()
        Dim inttag As Integer
        ' gstrtag keeps the chosen section for the later grid-cell click and the functoret_*
        ' readers, which take their section from this field and not from a parameter.
        gstrtag = strtag

        inttag = CInt(strtag)
        Dim btnname As String = "butselqus" & (inttag + 1)
        For Each crtlbtn As Control In panelsectitle.Controls
            If TypeOf crtlbtn Is Button Then
                If crtlbtn.Tag.ToString() = strtag Then     ' to make datagrid visible from only one button
                    dgqus.Visible = False
                    lblgrdtitle.Visible = False
                    butsavequs.Visible = False
                    visible_invisible_bitquesgrid(strtag, "f")
                    If crtlbtn.Name = btnname Then  ' the perticular btn was clicked
                        ' The caption set by enable_bitques_button or disable_bitques_button
                        ' decides the view: "Select ques" lists questions with display_qus_ongrid1
                        ' and "Select sub ques" opens display_bitques_grid, both only after
                        ' validate_selectques passes.
                        If crtlbtn.Text = "Select ques" Then
                            If validate_selectques(strtag) = False Then
                                Exit Sub
                            End If
                            display_qus_ongrid1(strtag)
                        ElseIf crtlbtn.Text = "Select sub ques" Then
                            If validate_selectques(strtag) = False Then
                                Exit Sub
                            End If
                            display_bitques_grid(strtag)
                        End If

                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Checks the section row given by the tag and stops at the first failure, showing a message,
    ''' moving focus and returning False; if no control fails it returns True.
    ''' </summary>
    Private Function validate_selectques(tempstrtag As String) As Boolean
        Dim inttempid As Integer = CInt(tempstrtag)
        ' These local strings hide the txtsec and txtnumques control arrays inside this function;
        ' here they hold the names to match, such as "txtsec3" for tag "2".
        Dim txtsec As String = "txtsec" & (inttempid + 1)
        Dim txtnumques As String = "txtnumques" & (inttempid + 1)
        Dim intttlnumsques As Integer = fetch_totalques()

        validate_selectques = True
        For Each ctrl As Control In panelsectitle.Controls
            If TypeOf ctrl Is TextBox Then
                If ctrl.Tag.ToString() = tempstrtag Then
                    If ctrl.Name = txtsec Then
                        If ctrl.Text = "" Then
                            MsgBox("Enter section title")
                            ctrl.Focus()
                            validate_selectques = False
                            Exit Function
                        End If
                        If validate_title(ctrl.Text) = False Then
                            MsgBox("Invalid section title,Alphanumeric,hyphen,underscore and space allowed", MsgBoxStyle.Information, "Section Title")
                            ctrl.Focus()
                            validate_selectques = False
                            Exit Function
                        ElseIf Len(ctrl.Text) > 80 Then
                            MsgBox("Section title name cannot be more than 80 characters", MsgBoxStyle.Information, "Section Title")
                            ctrl.Focus()
                            validate_selectques = False
                            Exit Function
                        End If
                    End If

                    If ctrl.Name = txtnumques Then

                        If ctrl.Text = "" Then
                            MsgBox("Please Enter number of questions", MsgBoxStyle.Information, "No.of questions")
                            ctrl.Focus()
                            validate_selectques = False
                            Exit Function
                        End If
                        ' The count is compared with fetch_totalques(); with a total of 50, an
                        ' entry of "60" is rejected while "50" passes.
                        If Val(ctrl.Text) > intttlnumsques Then
                            MsgBox("Number of questions per section cannot be greater than total number of exam questions", MsgBoxStyle.Information, "No.of questions")
                            ctrl.Focus()
                            validate_selectques = False
                            Exit Function
                        End If
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Rebuilds dgqus from dtqus for one section and one serial number, ticking each question that
    ''' dtsecbit already holds for that pair.
    ''' </summary>
    Private Sub display_qus_ongrid(tempstrtag As String, intslno As Integer)
        'procdedure : if question is available in bit questions table then checkbox will be checked
        'if not checkbox will be unchecked
        procto_add_grdtitle(tempstrtag)

        'Display all the questions in the grid coditionally:
        'first clear items from datagridview
        dgqus.Rows.Clear()
        'declare variables for question_id and counter index
        Dim intqid, intcnt As Integer
        Dim strsectitle As String
        strsectitle = functoret_sectitle(tempstrtag)
        'declare variable to store value of value exists
        Dim strcheckvalue As String
        For Each drow As DataRow In dtqus.Rows
            'Get the value of question_id column
            intqid = CInt(drow("qid"))

            strcheckvalue = check_question_exists_inbittable(intqid, strsectitle, intslno)
            ' "yy" adds a ticked row and "nn" an unticked one; "yn", returned for a question held
            ' under another section or serial number, adds no row, so that question is left out of
            ' this list.
            If strcheckvalue = "yy" Then
                ' Rows are cleared above and each Add appends one row, so intcnt always equals the
                ' index of the row just added.
                dgqus.Rows.Add()
                dgqus.Rows.Item(intcnt).Cells(0).Value = drow("qid")
                dgqus.Rows.Item(intcnt).Cells(1).Value = drow("qname")
                dgqus.Rows.Item(intcnt).Cells(2).Value = True
                intcnt = intcnt + 1
            ElseIf strcheckvalue = "nn" Then
                dgqus.Rows.Add()
                dgqus.Rows.Item(intcnt).Cells(0).Value = drow("qid")
                dgqus.Rows.Item(intcnt).Cells(1).Value = drow("qname")
                dgqus.Rows.Item(intcnt).Cells(2).Value = False
                intcnt = intcnt + 1
            End If

        Next
    End Sub
    ''' <summary>
    ''' Builds the same kind of list as display_qus_ongrid but asks
    ''' check_question_exists_inbittable1, which takes only the section title; any result other than
    ''' "yy" or "nn" adds no row.
    ''' </summary>
    Private Sub display_qus_ongrid1(tempstrtag As String)
        'procdedure : if question is available in bit questions table then checkbox will be checked
        'if not checkbox will be unchecked
        procto_add_grdtitle(tempstrtag)

        'Display all the questions in the grid coditionally:
        'first clear items from datagridview
        dgqus.Rows.Clear()
        'declare variables for question_id and counter index
        Dim intqid, intcnt As Integer
        Dim strsectitle As String
        strsectitle = functoret_sectitle(tempstrtag)
        'declare variable to store value of value exists
        Dim strcheckvalue As String
        For Each drow As DataRow In dtqus.Rows
            'Get the value of question_id column
            intqid = CInt(drow("qid"))

            ' The result is matched as a string code, so only the exact values "yy" and "nn"
            ' produce a row.
            strcheckvalue = check_question_exists_inbittable1(intqid, strsectitle)
            If strcheckvalue = "yy" Then
                dgqus.Rows.Add()
                dgqus.Rows.Item(intcnt).Cells(0).Value = drow("qid")
                dgqus.Rows.Item(intcnt).Cells(1).Value = drow("qname")
                dgqus.Rows.Item(intcnt).Cells(2).Value = True
                intcnt = intcnt + 1
            ElseIf strcheckvalue = "nn" Then
                dgqus.Rows.Add()
                dgqus.Rows.Item(intcnt).Cells(0).Value = drow("qid")
                dgqus.Rows.Item(intcnt).Cells(1).Value = drow("qname")
                dgqus.Rows.Item(intcnt).Cells(2).Value = False
                intcnt = intcnt + 1
            End If

        Next
    End Sub
    ''' <summary>
    ''' Returns "yy" when the first dtsecbit row holding this question has the same section title
    ''' and serial number, "yn" when it differs in either, and "nn" when no row holds the question.
    ''' </summary>
    Private Function check_question_exists_inbittable(inttempqid As Integer, strsectitle As String, intslno As Integer) As String
        Dim strtempsecname As String = ""
        Dim intqid, intsecslno As Integer
        Dim strretcheckval As String = "nn"
        ' To check the question exist in bittable then create a checkbox and set the value to true

        For Each drow As DataRow In dtsecbit.Rows
            ' A null qid is read as 0, and 0 is treated as no question stored in that row.
            intqid = IIf(IsDBNull(drow("qid")), 0, drow("qid"))
            If intqid <> 0 Then
                strtempsecname = CStr(drow("secname"))
                intsecslno = CInt(drow("secslno"))
                If intqid = inttempqid Then
                    ' With question 7 stored under section "A" serial 2, asking for "A" serial 2
                    ' gives "yy", while asking for "A" serial 1 or "B" serial 2 gives "yn".
                    If strsectitle = strtempsecname And intsecslno = intslno Then
                        strretcheckval = "yy"
                        Exit For
                    ElseIf strsectitle = strtempsecname And intsecslno <> intslno Then
                        strretcheckval = "yn"
                        Exit For
                    Else
                        strretcheckval = "yn"
                        Exit For
                    End If

                End If
            Else
                ' Rows that hold a question but not this one leave the result unchanged, and any
                ' match leaves the loop at once, so the function returns "nn" unless some row
                ' holds this question.
                strretcheckval = "nn"
            End If

        Next
        Return strretcheckval
    End Function

End Class

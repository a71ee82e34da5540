' Builds and resets the on-screen controls for fill-in-the-blank, drag-and-drop, hotspot and
' simulator questions on the exam form. It reads question data through the form's shared OleDb
' connection, keyed by gintqid. Fill-in text is laid out word by word onto panelques. Form-level
' cursor fields ctrlleft, ctrltop and ctrlheight carry over between calls, so each new control
' continues from where the last one ended. Drag questions use ten question labels that are created
' hidden and shown only when filled, then sized to one common size and stacked in two columns.
' Reset routines clear typed answers or delete stored hotspot icon rows so the question can be
' attempted again.
Imports System.Data.oledb
Imports System.IO.Compression

Partial Public Class frmExam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows strques in answer label i and colors it green, but only when the text isn't "NA" and
    ''' the correctness flag is exactly "1". Every branch does the same thing for its own index, and
    ''' an index outside 0 to 5 changes nothing.
    ''' </summary>
    Private Sub display_show_answer(ByVal i As Integer, ByVal strques As String, ByVal stranscor As String)

        If i = 0 Then
            If strques <> "NA" And stranscor = "1" Then
                lbldragtype2ans(0).Visible = True
                lbldragtype2ans(0).Text = strques
                lbldragtype2ans(0).BackColor = Color.PaleGreen
            End If
        ElseIf i = 1 Then
            If strques <> "NA" And stranscor = "1" Then
                lbldragtype2ans(1).Visible = True
                lbldragtype2ans(1).Text = strques
                lbldragtype2ans(1).BackColor = Color.PaleGreen
            End If
        ElseIf i = 2 Then
            If strques <> "NA" And stranscor = "1" Then
                lbldragtype2ans(2).Visible = True
                lbldragtype2ans(2).Text = strques
                lbldragtype2ans(2).BackColor = Color.PaleGreen
            End If

        ElseIf i = 3 Then
            If strques <> "NA" And stranscor = "1" Then
                lbldragtype2ans(3).Visible = True
                lbldragtype2ans(3).Text = strques
                lbldragtype2ans(3).BackColor = Color.PaleGreen
            End If

        ElseIf i = 4 Then
            If strques <> "NA" And stranscor = "1" Then
                lbldragtype2ans(4).Visible = True
                lbldragtype2ans(4).Text = strques
                lbldragtype2ans(4).BackColor = Color.PaleGreen
            End If

        ElseIf i = 5 Then
            If strques <> "NA" And stranscor = "1" Then
                lbldragtype2ans(5).Visible = True
                lbldragtype2ans(5).Text = strques
                lbldragtype2ans(5).BackColor = Color.PaleGreen
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills answer labels in reader order starting at index 0 with every answer of the current
    ''' question that isn't "NA", coloring each one green. The number of returned rows must stay
    ''' within the size of the label array.
    ''' </summary>
    Private Sub show_dragtype3ans()

        Dim cmdanssel As OleDbCommand
        Dim drans As OleDbDataReader
        Dim i As Integer = 0


        cmdanssel = New OleDbCommand("select Answer from DragNDrop1 where Qid=? and Answer<>'NA'", con)
        cmdanssel.Parameters.AddWithValue("?", gintqid)
        drans = cmdanssel.ExecuteReader
        While drans.Read
            lbldragtype2ans(i).Text = drans.Item(0)
            lbldragtype2ans(i).BackColor = Color.PaleGreen
            i = i + 1
        End While
        drans.Close()

    End Sub

    ''' <summary>
    ''' Reads the first Panel coordinate row for the question and lays picdragdropcorans1 over the
    ''' exhibit picture at that spot as a bordered outline. It then detaches and hides
    ''' picdragdropcorans whether or not a row was found.
    ''' </summary>
    Private Sub show_hotspotquesans()
        Dim hscmd As OleDbCommand
        Dim hsdr As OleDbDataReader
        Dim tp, lf, ht, wt As Single
        hscmd = New OleDbCommand("select * from HSImgCoord where QID=? and CtlType='Panel'", con)
        hscmd.Parameters.AddWithValue("?", gintqid)
        hsdr = hscmd.ExecuteReader


        If hsdr.HasRows Then

            hsdr.Read()
            lf = hsdr.Item("CtlLeft")
            tp = hsdr.Item("CtlTop")
            ht = hsdr.Item("CtlHeight")
            wt = hsdr.Item("CtlWidth")


            ' Parenting to the exhibit picture makes Top and Left relative to the picture, and the
            ' Transparent back color then shows the picture through the box.
            picdragdropcorans1.Parent = pictestletques
            picdragdropcorans1.BringToFront()
            picdragdropcorans1.Top = tp
            picdragdropcorans1.Left = lf
            ' CtlHeight and CtlWidth are treated as the bottom and right edges, so the size is the
            ' difference: a top of 40 with a CtlHeight of 140 gives a box 100 pixels high.
            picdragdropcorans1.Height = ht - tp
            picdragdropcorans1.Width = wt - lf
            picdragdropcorans1.Visible = True
            picdragdropcorans1.SizeMode = PictureBoxSizeMode.Normal
            picdragdropcorans1.BackColor = Color.Transparent
            picdragdropcorans1.BorderStyle = BorderStyle.FixedSingle

        End If
        hsdr.Close()


        picdragdropcorans.Parent = Nothing
        picdragdropcorans.Visible = False

    End Sub


    ''' <summary>
    ''' Measures each blank's text wrapped to the box width with unlimited height, and shows a
    ''' vertical scroll bar only when the wrapped text is taller than the box. For example, text
    ''' that wraps onto a second line in a 20-pixel-high blank gets a scroll bar.
    ''' </summary>
    Private Sub adding_textscrollbar()
        For i As Integer = 0 To UBound(txtfillans)
            Dim textsize As Size = TextRenderer.MeasureText(txtfillans(i).Text, txtfillans(i).Font, New Size(txtfillans(i).Width, Int32.MaxValue), TextFormatFlags.WordBreak Or TextFormatFlags.TextBoxControl)
            ' A failure on one box is swallowed so the remaining boxes are still checked.
            Try
                If (textsize.Height > txtfillans(i).Height) Then
                    txtfillans(i).ScrollBars = ScrollBars.Vertical
                Else
                    txtfillans(i).ScrollBars = ScrollBars.None
                End If

            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Wired to every blank in displaythestring, so an edit in any one blank rechecks all of them.
    ''' </summary>
    Private Sub txtfillans_TextChanged(sender As Object, e As EventArgs)
        adding_textscrollbar()
    End Sub

    ''' <summary>
    ''' Turns one line of question text into controls on panelques. Each word holding the
    ''' eight-asterisk marker becomes a blank text box, counted by IntDragNo, and other words become
    ''' auto-sized labels, counted by intlblcnt. Controls are placed at the shared cursor and wrap
    ''' when they would pass the panel width minus 50. When ctrlindex is above zero, the first
    ''' control of the line starts a new row, and k makes sure this happens once per call.
    ''' </summary>
    Private Sub displaythestring(ByRef strline As String, ByRef ctrlindex As Short)
        Dim strstp1 As String
        Dim strstp2 As String
        Dim arrstresult() As String
        Dim j As Integer
        Dim i As Integer
        j = 0
        Dim k As Integer
        k = 0

        strstp1 = strline
        ' Line breaks are stripped because row changes are driven by ctrlindex and by width
        ' wrapping, not by characters in the text.
        strstp1 = strstp1.Replace(vbCr, "")
        strstp1 = strstp1.Replace(vbLf, "")
        ' Each marker is set apart as its own word, so text around it becomes separate words.
        strstp1 = strstp1.Replace("********", " ******** ")

        ' The two trailing spaces make Split return at least three elements, so a one-word or
        ' empty line still passes the check below. Empty elements create nothing.
        strstp1 &= Space(2)
        arrstresult = Split(strstp1, " ")


        If UBound(arrstresult) > 0 Then
            For i = 0 To UBound(arrstresult)
                strstp2 = arrstresult(i)
                j = InStr(strstp2, "********")
                If j > 0 Then

                    ' Because markers were padded with spaces, such a word is normally exactly the
                    ' marker. One box is made, strstp2 becomes empty, and the label step below is
                    ' skipped.
                    Do While (j > 0)
                        ReDim Preserve txtfillans(IntDragNo)
                        txtfillans(IntDragNo) = New derivedTextBox
                        panelques.Controls.Add(txtfillans(IntDragNo))
                        txtfillans(IntDragNo).Width = 250
                        txtfillans(IntDragNo).Height = 20
                        txtfillans(IntDragNo).Visible = True
                        txtfillans(IntDragNo).Text = ""
                        ' Example: with a panel 800 wide and ctrlleft at 520, the sum 250 + 520 =
                        ' 770 reaches 750, so the box moves to a new row at the caption left plus
                        ' 10.
                        If txtfillans(IntDragNo).Width + ctrlleft >= panelques.Width - 50 Then

                            ctrlleft = lblcaption.Left + 10
                            ctrltop += ctrlheight + 25

                        Else
                            ' On any line after the first, the first control placed drops to a new
                            ' row even when it would fit on the current one.
                            If ctrlindex > 0 And k = 0 Then


                                ctrlleft = lblcaption.Left
                                ctrltop += ctrlheight + 25
                                k = k + 1

                            End If
                        End If
                        txtfillans(IntDragNo).Left = ctrlleft
                        txtfillans(IntDragNo).Top = ctrltop
                        ' The cursor moves past the box with a 10-pixel gap. ctrlheight keeps the
                        ' last control's height so the next row drop uses it.
                        ctrlleft += txtfillans(IntDragNo).Width + 10
                        ctrlheight = txtfillans(IntDragNo).Height
                        txtfillans(IntDragNo).BackColor = Color.White
                        txtfillans(IntDragNo).Multiline = True
                        txtfillans(IntDragNo).TextAlign = HorizontalAlignment.Center
                        txtfillans(IntDragNo).ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                        txtfillans(IntDragNo).BorderStyle = BorderStyle.None
                        txtfillans(IntDragNo).Font = New Font("Segoe UI", 11, FontStyle.Regular)
                        AddHandler txtfillans(IntDragNo).TextChanged, AddressOf txtfillans_TextChanged
                        txtfillans(IntDragNo).BringToFront()

                        ' Skips the eight marker characters; any text after them stays for the
                        ' next pass of the loop.
                        strstp2 = Mid(strstp2, j + 8)
                        IntDragNo += 1
                        j = InStr(strstp2, "********")
                        If j > 0 Then
                            strstp2 = Mid(strstp2, j + 8)
                        Else
                            Exit Do
                        End If
                    Loop
                End If
                ' Whatever is left of the word becomes its own label, so each plain word gets a
                ' separate label.
                If strstp2 <> "" Then
                    ReDim Preserve lblfilltypeques(intlblcnt)
                    lblfilltypeques(intlblcnt) = New Label

                    panelques.Controls.Add(lblfilltypeques(intlblcnt))
                    lblfilltypeques(intlblcnt).Visible = True
                    lblfilltypeques(intlblcnt).AutoSize = True
                    ' Both branches give the whole word, since Mid from position 1 returns the
                    ' full string.
                    lblfilltypeques(intlblcnt).Text &= IIf(ctrlindex = 0, strstp2, Mid(strstp2, 1))
                    ' A maximum height of 0 leaves the height unlimited while capping the width,
                    ' so a long word wraps inside the panel.
                    lblfilltypeques(intlblcnt).MaximumSize = New Size(panelques.Width - 50, 0)
                    lblfilltypeques(intlblcnt).Font = New Font("Segoe UI", 11, FontStyle.Regular)

                    ' Labels wrap only when they would pass the limit (a strict greater-than), and
                    ' they return to the caption left with no 10-pixel offset, unlike boxes.
                    If lblfilltypeques(intlblcnt).Width + ctrlleft > panelques.Width - 50 Then
                        ctrlleft = lblcaption.Left
                        ctrltop += ctrlheight + 25
                    Else
                        If ctrlindex > 0 And k = 0 Then
                            ctrlleft = lblcaption.Left
                            ctrltop += ctrlheight + 25
                            k = k + 1
                        End If
                    End If
                    lblfilltypeques(intlblcnt).Left = ctrlleft
                    lblfilltypeques(intlblcnt).Top = ctrltop
                    ' No gap is added after a label, unlike the 10 pixels added after a blank.
                    ctrlleft += lblfilltypeques(intlblcnt).Width
                    ctrlheight = lblfilltypeques(intlblcnt).Height
                    intlblcnt = intlblcnt + 1
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' When the exhibit path isn't "NA", the part after the first dot decides the action. For "swf"
    ''' the simulator button is shown. Otherwise the file is downloaded, loaded into the picture box
    ''' and placed below the text. Any failure while loading or placing hides the picture.
    ''' </summary>
    Private Sub fetchexhibitforfillinblanktypeques()
        If strexhibitpath <> "NA" Then
            Dim arrstrexpath() As String
            arrstrexpath = Split(strexhibitpath, ".")

            If arrstrexpath(1) = "swf" Then
                butsimulator.Visible = True
            Else
                pictestletques.Visible = True
                proctodownload_examquesfiles(strexhibitpath)

                Try
                    add_imgeto_picbox(strexhibitpath)
                    pictestletques.SizeMode = PictureBoxSizeMode.AutoSize
                    setlocationforexhibitfor_fillinblanktypeques()

                Catch ex As Exception
                    pictestletques.Visible = False
                End Try
            End If
        Else
            pictestletques.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Must run after the question text is laid out, because it places the picture 25 pixels below
    ''' the last row recorded in ctrltop and ctrlheight.
    ''' </summary>
    Private Sub setlocationforexhibitfor_fillinblanktypeques()
        pictestletques.Left = lblcaption.Left
        pictestletques.Top = ctrltop + ctrlheight + 25
    End Sub

    ''' <summary>
    ''' Clearing a blank raises TextChanged only when its text actually changes, so the final call
    ''' also covers blanks that were already empty.
    ''' </summary>
    Private Sub dispdefansfor_fillinblanktypeques()
        Dim i As Integer
        For i = 0 To UBound(txtfillans)
            txtfillans(i).Text = ""

        Next
        adding_textscrollbar()
    End Sub
    ''' <summary>
    ''' Passes Answer1 to Answer6 of each row in dtques to slots 0 to 5. If there are several rows,
    ''' later rows write over the same slots.
    ''' </summary>
    Private Sub dispdefaultansfor_dragtype2ques()
        Dim strtempanswer As String
        For Each row As DataRow In dtques.Rows
            strtempanswer = row("Answer1")
            display_ans(0, strtempanswer)
            strtempanswer = row("Answer2")
            display_ans(1, strtempanswer)
            strtempanswer = row("Answer3")
            display_ans(2, strtempanswer)
            strtempanswer = row("Answer4")
            display_ans(3, strtempanswer)
            strtempanswer = row("Answer5")
            display_ans(4, strtempanswer)
            strtempanswer = row("Answer6")
            display_ans(5, strtempanswer)
        Next

    End Sub

    ''' <summary>
    ''' Only visible answer labels among the first ten are emptied and greyed; hidden ones are left
    ''' as they are.
    ''' </summary>
    Private Sub dispdefaultansfor_dragtype3ques()
        Dim ans As Integer
        For ans = 0 To 9

            If lbldragtype2ans(ans).Visible = True Then
                lbldragtype2ans(ans).Text = ""
                lbldragtype2ans(ans).BackColor = Color.LightGray

            End If

        Next
    End Sub

    ''' <summary>
    ''' Deletes every stored icon placement for the question from HsIconCoord, so the hotspot starts
    ''' empty, and hides both the answer overlay and the outline box.
    ''' </summary>
    Private Sub dispdefansfor_hotspottypequestion()
        picdragdropcorans.Parent = Nothing
        picdragdropcorans.Visible = False
        Dim cmdhs As OleDbCommand
        cmdhs = New OleDbCommand("delete from HsIconCoord where QID=?", con)
        cmdhs.Parameters.AddWithValue("?", gintqid)
        cmdhs.ExecuteNonQuery()
        picdragdropcorans.Parent = Nothing
        picdragdropcorans.Visible = False
        picdragdropcorans1.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the question name as the title label at 17,19, then applies the table panel layout.
    ''' The data reader stays open until the end of the method.
    ''' </summary>
    Private Sub populatesimulatorques()
        panelques.Visible = True
        Dim strname As String
        Dim intlen As Short
        Dim cmdcatname As OleDbCommand
        Dim drcatname As OleDbDataReader
        cmdcatname = New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = ?", con)
        cmdcatname.Parameters.AddWithValue("?", gintqid)
        drcatname = cmdcatname.ExecuteReader
        ' A matching question row is expected; Item(1) is the QName column of the join, not the
        ' category name.
        drcatname.Read()
        strname = drcatname.Item(1)
        intlen = Len(strname)

        lblmcsaques = New Label
        lblmcsaques.Location = New Point(17, 19)
        lblmcsaques.Size = New Size(intlen, intlen)
        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        lblmcsaques.Text = ""


        proctoset_tablepanellayoutdef()

        ' The title text is assigned only after the layout routine has run.
        lblmcsaques.Text = drcatname.Item(1)

        panelques.Controls.Add(lblmcsaques)
        drcatname.Close()

    End Sub

    ''' <summary>
    ''' Shows the question name as the title label, then builds the question and answer labels. Only
    ''' after that does the common sizing pass run, because that pass reads which labels are
    ''' visible.
    ''' </summary>
    Private Sub populate_dragtype3ques()
        panelques.Visible = True
        Dim strname As String
        Dim intlen As Short
        Dim cmdcatname As OleDbCommand
        Dim drcatname As OleDbDataReader
        cmdcatname = New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = ?", con)
        cmdcatname.Parameters.AddWithValue("?", gintqid)
        drcatname = cmdcatname.ExecuteReader
        drcatname.Read()
        strname = drcatname.Item(1)
        intlen = Len(strname)

        lblmcsaques = New Label
        lblmcsaques.Location = New Point(15, 19)
        lblmcsaques.Size = New Size(intlen, intlen)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        lblmcsaques.Text = ""
        lblmcsaques.Text = drcatname.Item(1)
        panelques.Controls.Add(lblmcsaques)
        drcatname.Close()

        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)

        proctoset_tablepanellayoutdef()
        dispdragtype3ques()
        dispdragtype3ans()

        assignwidthandheight_todragtype2ctls()
    End Sub

    ''' <summary>
    ''' Uses the given text as the title, then adds the exhibit, the question labels and the answer
    ''' controls in that order. The sizing pass runs next because question 0 is placed below the
    ''' exhibit when the exhibit is visible.
    ''' </summary>
    Private Sub populatedragndropquesans(ByVal strquest As String)

        panelques.Visible = True

        Dim strname As String
        Dim intlen As Short

        strname = strquest
        intlen = Len(strname)

        lblmcsaques = New Label
        lblmcsaques.Location = New Point(15, 19)
        lblmcsaques.Size = New Size(intlen, intlen)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        lblmcsaques.Text = ""
        lblmcsaques.Text = strname
        panelques.Controls.Add(lblmcsaques)

        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)

        fetchexhibitforsandmques()

        create_labelctlfor_dragtype2ques()

        create_ctlfordragtype2ansoption()

        assignwidthandheight_todragtype2ctls()

        proctoset_tablepanellayoutdef()
    End Sub

    ''' <summary>
    ''' Collects the largest label sizes through the length checks (answers only for DT2) and merges
    ''' them into mxquswt and mxqusht. It then gives every visible label that one size. Questions
    ''' stack under the exhibit or the title with 10-pixel gaps, and answers form a column 100
    ''' pixels to their right.
    ''' </summary>
    Private Sub assignwidthandheight_todragtype2ctls()
        Dim intcnt As Integer = 0
        Dim intanscnt As Integer

        For intcnt = 0 To 9
            If lbldragtype2qus(intcnt).Visible Then
                checkfordragtype2quslen(intcnt)
                intanscnt += 1
            End If
        Next
        Dim intcnt1 As Integer
        If strQuestType = "DT2" Then
            For intcnt = 0 To 9
                If lbldragtype2ans(intcnt).Visible Then
                    checkfordragtype2anslen(intcnt)
                    intcnt1 += 1
                End If
            Next
        End If

        ' The larger of each pair wins: a question width of 180 and an answer width of 220 make
        ' every label 220 wide.
        If mxquswt > mxanswt Then
            mxquswt = mxquswt
        Else
            mxquswt = mxanswt
        End If
        If mxansht > mxqusht Then
            mxqusht = mxansht

        Else
            mxqusht = mxqusht
        End If
        For intcnt = 0 To 9
            If lbldragtype2qus(intcnt).Visible Then
                lbldragtype2qus(intcnt).AutoSize = False

                lbldragtype2qus(intcnt).Size = New Size(mxquswt, mxqusht)
                If intcnt = 0 Then
                    If pictestletques.Visible Then
                        lbldragtype2qus(intcnt).Left = lblmcsaques.Left
                        lbldragtype2qus(intcnt).Top = pictestletques.Top + pictestletques.Height + 10
                    Else
                        lbldragtype2qus(intcnt).Left = lblmcsaques.Left
                        lbldragtype2qus(intcnt).Top = lblmcsaques.Top + lblmcsaques.Height + 20
                    End If
                Else
                    lbldragtype2qus(intcnt).Left = lbldragtype2qus(intcnt - 1).Left
                    lbldragtype2qus(intcnt).Top = lbldragtype2qus(intcnt - 1).Top + lbldragtype2qus(intcnt - 1).Height + 10
                End If
            End If
        Next

        For intcnt = 0 To 9
            If lbldragtype2ans(intcnt).Visible Then
                lbldragtype2ans(intcnt).AutoSize = False

                lbldragtype2ans(intcnt).Size = New Size(mxquswt, mxqusht)
                ' An answer sits beside its matching question, or beside question 0 when that slot
                ' has no question. With a question at left 15 and width 220, the answer goes to
                ' left 335.
                If lbldragtype2qus(intcnt).Visible Then
                    lbldragtype2ans(intcnt).Left = lbldragtype2qus(intcnt).Left + lbldragtype2qus(intcnt).Width + 100
                Else
                    lbldragtype2ans(intcnt).Left = lbldragtype2qus(0).Left + lbldragtype2qus(0).Width + 100
                End If
                ' Answer 0 lines up with question 0, and each later answer stacks 10 pixels below
                ' the previous answer label.
                If intcnt = 0 Then
                    lbldragtype2ans(intcnt).Top = lbldragtype2qus(0).Top
                Else
                    lbldragtype2ans(intcnt).Top = lbldragtype2ans(intcnt - 1).Top + lbldragtype2ans(intcnt - 1).Height + 10
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Reads the lowest and highest AnsSrno of the visible rows. If the first row's AnsRand is null
    ''' or 0, it draws a random order with no repeats and writes value j into the row whose AnsSrno
    ''' is j+1. The serial numbers are therefore taken to run from 1 to the maximum. The question
    ''' labels are rebuilt afterward.
    ''' </summary>
    Private Sub randomizedragtype2_questionoptions()
        Dim i As Short
        Dim j As Short
        Dim arrAns(12) As Short
        Dim lowerbound As Short
        Dim upperbound As Short
        Dim cmdques As OleDbCommand
        Dim drques As OleDbDataReader

        cmdques = New OleDbCommand("select min(AnsSrno),max(AnsSrno) from DragNDrop where QID=? and Quesctlvisible=yes", con)
        cmdques.Parameters.AddWithValue("?", gintqid)
        drques = cmdques.ExecuteReader
        drques.Read()
        lowerbound = drques.Item(0)
        upperbound = drques.Item(1)
        drques.Close()

        cmdques = New OleDbCommand("select * from DragNDrop where QID=? and Quesctlvisible=yes", con)
        cmdques.Parameters.AddWithValue("?", gintqid)
        drques = cmdques.ExecuteReader

        If drques.HasRows Then
            drques.Read()

            ' A non-zero AnsRand on the first row means the order was already drawn, so later
            ' loads keep the same order.
            If IIf(IsDBNull(drques("AnsRand")), 0, drques("AnsRand")) = 0 Then

                For j = 0 To upperbound - 1
Redo:
                    Randomize()
                    ' With a lowest value of 1 and a highest of 4, Rnd in [0,1) times 4 plus 1,
                    ' truncated by Int, gives a value from 1 to 4.
                    i = Int((upperbound - lowerbound + 1) * Rnd() + lowerbound)
                    ' Unfilled slots still hold 0, which never matches a drawn value when the
                    ' lowest serial is at least 1. A repeat jumps back to Redo and draws again.
                    For k As Short = 0 To upperbound - 1
                        If i = arrAns(k) Then
                            GoTo Redo
                        End If
                    Next
                    arrAns(j) = i

                    ' A failed update shows a message and the loop goes on to the next serial.
                    Try
                        cmdques = New OleDbCommand("Update DragNDrop set AnsRand =? where QID=? and AnsSrno=? and Quesctlvisible=yes", con)
                        cmdques.Parameters.AddWithValue("?", CInt(arrAns(j)))
                        cmdques.Parameters.AddWithValue("?", gintqid)
                        cmdques.Parameters.AddWithValue("?", j + 1)
                        cmdques.ExecuteNonQuery()

                    Catch ex As Exception
                        MsgBox("Error in opening the recorset objct")
                    End Try
                Next
            End If

        End If
        drques.Close()

        create_labelctlfor_dragtype2ques()

    End Sub

    ''' <summary>
    ''' Rebuilds the ten hidden question labels, then takes Question1 to Question6 of each row in
    ''' dtques and fills the next slot. Text already shown on a label is skipped for DT2 questions.
    ''' An "NA" value still uses up a slot index, which leaves that label hidden.
    ''' </summary>
    Private Sub create_labelctlfor_dragtype2ques()

        Dim intcnt As Short
        Dim strques As String

        create_labeltodispques()

        intcnt = 0

        For Each row As DataRow In dtques.Rows
            strques = row("Question1")
            If Not checkforcaption(strques) Then
                display_ques(intcnt, strques)
                intcnt = intcnt + 1
            End If
            strques = row("Question2")
            If Not checkforcaption(strques) Then
                display_ques(intcnt, strques)
                intcnt = intcnt + 1
            End If

            strques = row("Question3")
            If Not checkforcaption(strques) Then
                display_ques(intcnt, strques)
                intcnt = intcnt + 1
            End If

            strques = row("Question4")
            If Not checkforcaption(strques) Then
                display_ques(intcnt, strques)
                intcnt = intcnt + 1
            End If
            strques = row("Question5")
            If Not checkforcaption(strques) Then
                display_ques(intcnt, strques)
                intcnt = intcnt + 1
            End If

            strques = row("Question6")
            If Not checkforcaption(strques) Then
                display_ques(intcnt, strques)
                intcnt = intcnt + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Tag 1 marks the label as holding a question; "NA" leaves the label hidden with its old tag.
    ''' </summary>
    Private Sub display_ques(ByVal i As Integer, ByVal strques As String)

        If strques <> "NA" Then
            lbldragtype2qus(i).Visible = True
            lbldragtype2qus(i).Text = strques
            lbldragtype2qus(i).Tag = 1
        End If

    End Sub

    Private Sub create_labeltodispques()
        ' Bound 10 gives indexes 0 to 10, but only 0 to 9 receive labels, so the last element
        ' stays Nothing.
        ReDim lbldragtype2qus(10)


        For ctl As Integer = 0 To 9
            lbldragtype2qus(ctl) = New Label
            ' Names are numbered from 1, so label 0 is named lbldragtype2qus1.
            lbldragtype2qus(ctl).Name = "lbldragtype2qus" & ctl + 1
            lbldragtype2qus(ctl).Visible = False
            lbldragtype2qus(ctl).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2qus(ctl).AutoSize = True


            lbldragtype2qus(ctl).Font = New Font("Segoe UI", 11, FontStyle.Regular)
            lbldragtype2qus(ctl).BackColor = Color.LightGray

            panelques.Controls.Add(lbldragtype2qus(ctl))
        Next

    End Sub

    ''' <summary>
    ''' For DT2 questions, returns True when the trimmed text of any label from 0 to 9 equals the
    ''' caption. For example, "Apple" on a label causes a later "Apple" to be skipped. The loop
    ''' stops at UBound minus 1, which avoids the empty last slot. Other question types return the
    ''' default False. The caption itself isn't trimmed, so " Apple" wouldn't match.
    ''' </summary>
    Private Function checkforcaption(ByRef strcaption As String) As Boolean
        If strQuestType = "DT2" Then
            Dim strcaptionfirst As String
            Dim intcnt As Short
            strcaptionfirst = lbldragtype2qus(0).Text
            checkforcaption = False

            For intcnt = 0 To UBound(lbldragtype2qus) - 1
                If Trim(lbldragtype2qus(intcnt).Text) = strcaption Then
                    checkforcaption = True
                    Exit For

                End If
            Next
        End If

    End Function
End Class

' Shows an exam preview one question at a time. It reads question text, options and answer keys
' over the OLE DB connection con and builds the on-screen controls at run time into arrays held by
' Modcon. On load it shows the question with the lowest QuestIds.Index. Next and Prev first take
' the current type's controls off the panels with remove_controls, then call
' procto_dispquesandansoption, which resets the screen and dispatches on the question's QType code
' to a builder for that type. The show-answer button uses its BackColor as a toggle state,
' switching between filling in the key and restoring defaults; some restores also write to the
' database, and resize messages re-lay-out the run-time controls.
Imports System.Data.OleDb
Imports System.IO

Public Class frmexam
    ''' <summary>
    ''' QType code of the question on screen, such as S, M, TL, DT1, DT2, DT3, HS or FB1, and SIM,
    ''' SML, SIM1 for resizing. It picks the builder, the resize handler and the show-answer branch,
    ''' and tells remove_controls which controls to take off before the next question is built.
    ''' </summary>
    Dim strQuestType As String
    ''' <summary>
    ''' Number of option controls built for the current S or M question. procto_dispquesandansoption
    ''' sets it to 0, and each create_radiobutton or create_checkboxctls call uses it as the next
    ''' array slot and then adds one.
    ''' </summary>
    Dim intansopt As Integer
    ''' <summary>
    ''' Type of the selected testlet sub-question as read from Testlet_ScsubQus: "S" for radio
    ''' options or "M" for check boxes. The testlet option routines branch on it.
    ''' </summary>
    Dim subqtype As String
    ''' <summary>
    ''' Number of the selected testlet sub-question. It is the SubQid used in the Testlet_ScsubQus
    ''' and Testlet_ScAns queries and matches the text of the numbered sub-question buttons.
    ''' </summary>
    Dim scsubqid As Integer
    Dim strhtmlpath As String
    Dim strexp As String
    ''' <summary>
    ''' QuestIds.Index of the question on screen; Prev and Next search for the nearest Index below
    ''' or above it.
    ''' </summary>
    Dim mintCurQuesInd As Short
    ''' <summary>
    ''' Holds the index the navigation handlers had before moving; butnext_Click uses it to step
    ''' back one index when there is no later question.
    ''' </summary>
    Dim IntPrevQuestionId As Short
    ''' <summary>
    ''' Shared label size for DT2 and DT3 items: the width and height of the question and answer
    ''' labels with the longest text. They are merged in assignwidthandheight_todragtype2ctls and
    ''' reset to 0 by visibilityof_controls.
    ''' </summary>
    Dim mxquswt, mxqusht, mxanswt, mxansht As Integer
    ''' <summary>
    ''' Character counts of the longest question and answer texts measured so far. A label only
    ''' replaces the stored size when its text is strictly longer, and the counts persist until
    ''' visibilityof_controls clears them.
    ''' </summary>
    Dim tmpmaxquslen As Integer = 0
    Dim tmpmaxanslen As Integer = 0
    Dim strexhibitpath As String
    ''' <summary>
    ''' Count of sub-questions in the current testlet, from column 2 of Testlet_Scmqus; it bounds
    ''' which numbered buttons are shown and scanned.
    ''' </summary>
    Dim nooftestqus As Integer
    Dim scsubqname As String
    ''' <summary>
    ''' Audio or video file taken from the part after "#" in the DiffLevel field; the simulator
    ''' button only opens a player when it is neither "" nor "NA".
    ''' </summary>
    Dim straudvidfile As String = ""
    ''' <summary>
    ''' Windows WM_SIZE message number and its wParam values for a restored, minimized or maximized
    ''' window, compared in WndProc.
    ''' </summary>
    Const SIZE_RESTORED = 0
    Const WM_SIZE = 5
    Const SIZE_MINIMIZED = 1
    Const SIZE_MAXIMIZED = 2
    ''' <summary>
    ''' Next free slot in Modcon.txtfillans while displaythestring lays out an FB1 question; reset
    ''' to 0 at the start of each layout.
    ''' </summary>
    Dim IntDragNo As Short
    Dim Intcountvbcrlf As Integer
    Dim lblfillctltop, lblfillctlht As Integer
    'dragndrop
    Dim ctrlleft As Integer = 0
    Dim ctrltop As Integer = 0
    Dim ctrlheight As Integer = 0
    ''' <summary>
    ''' Next free slot in Modcon.lblfilltypeques for FB1 word labels, reset with each layout.
    ''' </summary>
    Dim intlblcnt As Integer = 0

    ''' <summary>
    ''' Intercepts WM_SIZE to re-lay-out the run-time controls, which are positioned by code rather
    ''' than by anchoring. Only maximize and restore trigger a layout.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_SIZE Then
            Select Case m.WParam.ToInt64()
                ' Nothing is laid out while the window is minimized.
                Case SIZE_MINIMIZED

                Case SIZE_MAXIMIZED
                    ' Scrolling back to the top first keeps the Top values computed below
                    ' consistent with the unscrolled panel.
                    panelques.VerticalScroll.Value = 0
                    Select Case strQuestType
                        Case "S", "M"
                            setscreenfor_SandMinmaxmode()
                        Case "TL"
                            setscreenfor_testlettypeques()
                        Case "DT2", "DT3"
                            setscreenfor_dragtype2questions()
                        Case "FB1"
                            setscreenfor_fillinblanktypeques()
                    End Select
                Case SIZE_RESTORED
                    panelques.VerticalScroll.Value = 0
                    Select Case strQuestType
                        Case "S", "M"
                            setscreenfor_SandMinmaxmode()

                        Case "TL"
                            setscreenfor_testlettypeques()

                        ' Only the restore case rewraps the question label for these types; HS and
                        ' DT1 are not re-laid-out on either message.
                        Case "SIM", "SML", "SIM1"
                            Modcon.lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
                        Case "DT2", "DT3"
                            setscreenfor_dragtype2questions()

                        Case "FB1"
                            setscreenfor_fillinblanktypeques()
                    End Select
            End Select
        End If
        ' Passed on in every case so the form still performs its own resize and other message
        ' handling.
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Rebuilds the FB1 controls at the new width. Rebuilt boxes are empty, so the typed text is
    ''' put back into them, and the answers are filled again when they are shown.
    ''' </summary>
    Private Sub setscreenfor_fillinblanktypeques()
        'remove label ctls
        For i = 0 To UBound(Modcon.lblfilltypeques)
            ' The old labels and boxes are only taken off the panel here;
            ' proctodisp_fillinblanktypeques then replaces the array entries with new controls.
            panelques.Controls.Remove(Modcon.lblfilltypeques(i))
        Next
        'remove txt box ctls
        Dim strtyped(UBound(Modcon.txtfillans)) As String
        For i = 0 To UBound(Modcon.txtfillans)
            strtyped(i) = Modcon.txtfillans(i).Text
            panelques.Controls.Remove(Modcon.txtfillans(i))
        Next
        proctodisp_fillinblanktypeques()
        For i = 0 To UBound(Modcon.txtfillans)
            Modcon.txtfillans(i).Text = strtyped(i)
        Next
        ' A white show-answer button means the key is displayed, so the stored answers are written
        ' over the restored text.
        If butshowans.BackColor = Color.White Then
            Show_fillinblanktypeans()
        End If
    End Sub
    Private Sub setscreenfor_dragtype2questions()
        Dim i, j As Integer
        panelques.VerticalScroll.Value = 0
        ' Sizes and positions are set first. The tops are then recomputed below, because the
        ' question label can change height once its maximum width follows the new panel width.
        assignwidthandheight_todragtype2ctls()
        Modcon.lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        ' The drag arrays use ten slots, 0 to 9. Hidden slots are skipped, and each visible label
        ' is placed 10 pixels below the label in the slot before it.
        For i = 0 To 9
            If Modcon.lbldragtype2qus(i).Visible Then
                If i = 0 Then
                    Modcon.lbldragtype2qus(i).Top = Modcon.lblmcsaques.Top + Modcon.lblmcsaques.Height + 20
                Else
                    Modcon.lbldragtype2qus(i).Top = Modcon.lbldragtype2qus(i - 1).Top + Modcon.lbldragtype2qus(i - 1).Height + 10
                End If
            End If
        Next
        For j = 0 To 9
            If Modcon.lbldragtype2ans(j).Visible Then
                If j = 0 Then
                    ' The answer column starts level with the first question label, so the two
                    ' columns line up row by row when all labels share one height.
                    Modcon.lbldragtype2ans(j).Top = Modcon.lbldragtype2qus(0).Top
                Else
                    Modcon.lbldragtype2ans(j).Top = Modcon.lbldragtype2ans(j - 1).Top + Modcon.lbldragtype2ans(j - 1).Height + 10
                End If
            End If
        Next
    End Sub
    Private Sub setscreenfor_testlettypeques()
        Dim i, j As Integer
        'Question
        Modcon.lbltestletquesdes.MaximumSize = New Size(panelques.Width - 50, 0)
        Modcon.lbltestletques.MaximumSize = New Size(panelques.Width - 50, 0)
        ' Each block is stacked on the height of the block above after it rewraps: the scenario
        ' text goes right under the description, and the exhibit 10 pixels under the scenario
        ' text.
        Modcon.lbltestletques.Top = Modcon.lbltestletquesdes.Top + Modcon.lbltestletquesdes.Height
        pictestletques.Top = Modcon.lbltestletques.Top + Modcon.lbltestletques.Height + 10
        'Options
        'if opts r placed below fixedtstlet ques
        Modcon.lbltestsimsubques.Top = lblselquesnum.Top + lblselquesnum.Height + 25
        Modcon.lbltestsimsubques.MaximumSize = New Size(panelansoption.Width - 50, 0)
        If subqtype = "S" Then
            For i = 0 To UBound(Modcon.rdotestsim)
                If i = 0 Then
                    Modcon.rdotestsim(i).Top = Modcon.lbltestsimsubques.Top + Modcon.lbltestsimsubques.Height + 15
                Else
                    Modcon.rdotestsim(i).Top = Modcon.rdotestsim(i - 1).Top + Modcon.rdotestsim(i - 1).Height + 15
                End If
            Next
        ElseIf subqtype = "M" Then
            For j = 0 To UBound(Modcon.chktestsim)
                If j = 0 Then
                    Modcon.chktestsim(j).Top = Modcon.lbltestsimsubques.Top + Modcon.lbltestsimsubques.Height + 15
                Else
                    Modcon.chktestsim(j).Top = Modcon.chktestsim(j - 1).Top + Modcon.chktestsim(j - 1).Height + 15
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Re-lays-out an S or M question after a resize. The question rewraps first and the exhibit
    ''' moves under it if shown. Each option label is then stacked 5 pixels under the previous one,
    ''' with its radio button or check box 2 pixels below the label's top.
    ''' </summary>
    Private Sub setscreenfor_SandMinmaxmode()
        Dim i, j As Integer
        ' The question label's width is set first, so its new height is in place before the
        ' exhibit and the first option are positioned from it.
        Modcon.lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        If pictestletques.Visible = True Then
            setlocationforexhibit()
        End If
        If strQuestType = "S" Then
            For i = 0 To UBound(Modcon.rdomcsa)
                If i = 0 Then
                    If pictestletques.Visible Then
                        Modcon.lblmcsaans(i).Top = pictestletques.Top + pictestletques.Height + 10
                        Modcon.rdomcsa(i).Top = Modcon.lblmcsaans(i).Top + 2
                    Else
                        Modcon.lblmcsaans(i).Top = Modcon.lblmcsaques.Top + Modcon.lblmcsaques.Height + 10
                        Modcon.rdomcsa(i).Top = Modcon.lblmcsaans(i).Top + 2
                    End If
                Else
                    Modcon.lblmcsaans(i).Top = Modcon.lblmcsaans(i - 1).Top + Modcon.lblmcsaans(i - 1).Height + 5
                    Modcon.rdomcsa(i).Top = Modcon.lblmcsaans(i).Top + 2
                End If
                ' Each label gets its width after its Top is set but before the next pass reads
                ' its Height, so the following option lands below the rewrapped text.
                Modcon.lblmcsaans(i).MaximumSize = New Size(panelques.Width - 80, 0)
            Next
        ElseIf strQuestType = "M" Then
            For j = 0 To UBound(Modcon.chkmcma)
                If j = 0 Then
                    If pictestletques.Visible Then
                        Modcon.lblmcsaans(j).Top = pictestletques.Top + pictestletques.Height + 10
                        Modcon.chkmcma(j).Top = Modcon.lblmcsaans(j).Top + 2
                    Else
                        Modcon.lblmcsaans(j).Top = Modcon.lblmcsaques.Top + Modcon.lblmcsaques.Height + 10
                        Modcon.chkmcma(j).Top = Modcon.lblmcsaans(j).Top + 2
                    End If
                Else
                    Modcon.lblmcsaans(j).Top = Modcon.lblmcsaans(j - 1).Top + Modcon.lblmcsaans(j - 1).Height + 5
                    Modcon.chkmcma(j).Top = Modcon.lblmcsaans(j).Top + 2
                End If
                Modcon.lblmcsaans(j).MaximumSize = New Size(panelques.Width - 80, 0)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Opens the extra viewer the current question offers. DT1 questions get the drag-and-drop
    ''' image form, shown with a wait cursor until ShowDialog returns. The audio or video player
    ''' opens when procto_endisaudio has relabeled the button and a file name is set.
    ''' </summary>
    Private Sub butsimulator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butsimulator.Click
        Select Case strQuestType
            Case "DT1"
                Me.Cursor = Cursors.WaitCursor
                Dim frm As New frmdraganddropimage()
                frm.ShowDialog()
                Me.Cursor = Cursors.Default
        End Select
        If butsimulator.Text = "Audio/Video" Then
            If straudvidfile <> "" And straudvidfile <> "NA" Then
                Dim frmaudvid As New frmaudiovideo(straudvidfile)
                frmaudvid.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the displayed answer key. The button's BackColor holds the state: the default
    ''' control colour means hidden and white means shown. Showing fills or highlights the correct
    ''' answers for the current type; hiding restores the unanswered look, and for TL, DT2 and HS it
    ''' also changes stored data.
    ''' </summary>
    Private Sub butshowans_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butshowans.Click
        'for showans--------------drag type 3 ques, hotspot type ques
        If butshowans.BackColor = Color.FromKnownColor(KnownColor.Control) Then
            butshowans.BackColor = Color.White
            Select Case strQuestType
                Case "S"
                    show_singletypeans()
                Case "M"
                    show_multipletypeans()
                Case "TL"
                    show_testlettypequesans()
                Case "DT2"
                    show_dragdroptype2ans()
                Case "DT3"
                    show_dragtype3ans()
                Case "HS"
                    show_hotspotquesans()
                Case "FB1"
                    Show_fillinblanktypeans()
            End Select
        ElseIf butshowans.BackColor = Color.White Then
            butshowans.BackColor = Color.FromKnownColor(KnownColor.Control)
            Select Case strQuestType
                Case "S"
                    ' Radio buttons in one container are mutually exclusive, so at most one can be
                    ' checked and the loop stops at it. Its label goes back from green to Snow.
                    Dim intcount As Integer
                    For intcount = 0 To intansopt - 1
                        If Modcon.rdomcsa(intcount).Checked Then
                            Modcon.rdomcsa(intcount).Checked = False
                            Modcon.rdomcsa(intcount).BackColor = Color.Snow
                            Modcon.lblmcsaans(intcount).BackColor = Color.Snow
                            Exit For
                        End If
                    Next
                Case "M"
                    Dim intcount As Integer
                    ' Every checked box is cleared, not just the first, because several answers
                    ' can be marked.
                    For intcount = 0 To intansopt - 1
                        If Modcon.chkmcma(intcount).CheckState = CheckState.Checked Then
                            Modcon.chkmcma(intcount).CheckState = CheckState.Unchecked
                            Modcon.chkmcma(intcount).BackColor = Color.Snow
                            Modcon.lblmcsaans(intcount).BackColor = Color.Snow
                        End If
                    Next
                Case "TL"
                    If subqtype = "S" Then
                        Dim k As Integer
                        For k = 0 To UBound(Modcon.rdotestsim)
                            If Modcon.rdotestsim(k).Checked Then
                                Modcon.rdotestsim(k).Checked = False
                                Modcon.rdotestsim(k).BackColor = Color.Snow
                                Exit For
                            End If
                        Next
                    ElseIf subqtype = "M" Then
                        Dim m As Integer
                        For m = 0 To UBound(Modcon.chktestsim)
                            If Modcon.chktestsim(m).CheckState = CheckState.Checked Then
                                Modcon.chktestsim(m).CheckState = CheckState.Unchecked
                                Modcon.chktestsim(m).BackColor = Color.Snow
                            End If
                        Next
                    End If

                    ' Only Qid is filtered, so these updates cover every sub-question of the
                    ' testlet, and selections saved for other sub-questions are cleared as well.
                    Dim command1 As New OleDbCommand("update Testlet_ScAns set AnsSel=0 where Qid=" & gintqid, con)
                    command1.ExecuteNonQuery()
                    Dim command2 As New OleDbCommand("update Testlet_ScsubQus set score=0 where Qid=" & gintqid, con)
                    command2.ExecuteNonQuery()
                Case "DT2"
                    'set answers options
                    dispdefaultansfor_dragtype2ques()
                Case "DT3"
                    dispdefaultansfor_dragtype3ques()
                Case "HS"
                    dispdefansfor_hotspottypequestion()
                Case "FB1"
                    dispdefansfor_fillinblanktypeques()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Empties every blank of an FB1 question and recomputes each box's scroll bar for the empty
    ''' text.
    ''' </summary>
    Private Sub dispdefansfor_fillinblanktypeques()
        Dim i As Integer
        'txtctl
        For i = 0 To UBound(Modcon.txtfillans)
            Modcon.txtfillans(i).Text = ""
        Next
        'Remove the scroll bar
        adding_textscrollbar()

    End Sub
    ''' <summary>
    ''' Writes the stored answers into the FB1 blanks. Rows of FillNBlankType1 with AnsCtlVisible
    ''' true are paired with the boxes by position: the first row goes to box 0, the second to box
    ''' 1. A hidden box skips its row's text but still uses up the row, which keeps the later pairs
    ''' aligned.
    ''' </summary>
    Private Sub Show_fillinblanktypeans()
        'submittedanstype2 n txtctl
        Dim Intloopvar As Integer = 0
        Dim command1 As New OleDbCommand("select * from FillNBlankType1 where QID=" & gintqid & " and AnsCtlVisible = True", con)
        Dim reader As OleDbDataReader = command1.ExecuteReader()
        While reader.Read()
            If Modcon.txtfillans(Intloopvar).Visible = True Then
                ' Column 1 of the row holds the answer text.
                Modcon.txtfillans(Intloopvar).Text = reader(1)
            End If
            Intloopvar = Intloopvar + 1
        End While
        reader.Close()
        'Add scroll bar
        adding_textscrollbar()
    End Sub
    ''' <summary>
    ''' Resets a hotspot question. It hides both answer overlays and deletes the question's
    ''' HsIconCoord rows, so any recorded spot is removed from the database too.
    ''' </summary>
    Private Sub dispdefansfor_hotspottypequestion()
        ' Clearing Parent detaches the overlay from the control it was laid on.
        picdragdropcorans.Parent = Nothing
        picdragdropcorans.Visible = False
        Dim command As New OleDbCommand("delete from HsIconCoord where QID=" & gintqid, con)
        command.ExecuteNonQuery()
        picdragdropcorans.Parent = Nothing
        picdragdropcorans.Visible = False
        picdragdropcorans1.Visible = False
    End Sub
    ''' <summary>
    ''' Restores the DT2 answer labels to their original texts in AnsSrno order, undoing drags that
    ''' moved text between labels. Each label's Tag goes back to 0 and its colour to grey. The
    ''' second query then clears AnsSel for the question's visible answers.
    ''' </summary>
    Private Sub dispdefaultansfor_dragtype2ques()
        Dim i As Integer = 0

        Dim command1 As New OleDbCommand("select * from DragNDrop where Qid=" & gintqid & " and Ansctlvisible=yes order by AnsSrno", con)
        Dim reader As OleDbDataReader
        Dim straans As String
        reader = command1.ExecuteReader()
        While reader.Read()
            straans = reader.Item("Answer")
            ' A label hidden by show_dragdroptype2ans is shown again before it is refilled.
            If Not Modcon.lbldragtype2ans(i).Visible Then
                Modcon.lbldragtype2ans(i).Visible = True
                Modcon.lbldragtype2ans(i).Text = ""
            End If
            Modcon.lbldragtype2ans(i).Text = straans
            Modcon.lbldragtype2ans(i).Tag = 0
            Modcon.lbldragtype2ans(i).BackColor = Color.LightGray
            i = i + 1
        End While
        reader.Close()
        Dim command As New OleDbCommand("update DragnDrop set AnsSel=0 where Qid=" & gintqid & " and Ansctlvisible=yes", con)
        command.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' DT3 answer slots start empty, so resetting only blanks and greys the visible ones; nothing
    ''' is written to the database.
    ''' </summary>
    Private Sub dispdefaultansfor_dragtype3ques()
        Dim i As Integer
        For i = 0 To 9
            If Modcon.lbldragtype2ans(i).Visible Then
                Modcon.lbldragtype2ans(i).Text = ""
                Modcon.lbldragtype2ans(i).BackColor = Color.LightGray
            End If
        Next
    End Sub
    ''' <summary>
    ''' Marks the correct single answer. Rows of Answers in index order are paired with the radio
    ''' buttons by position, and each radio's Checked is set from CorrectAns. The loop stops at the
    ''' first correct row and turns its label pale green.
    ''' </summary>
    Private Sub show_singletypeans()

        Dim command As New OleDbCommand("SELECT * FROM Answers WHERE QId = " & gintqid & " order by index", con)
        Dim reader As OleDbDataReader = command.ExecuteReader()
        Dim intcount As Integer = 0
        While reader.Read()
            ' IIf returns an Object, which is converted back to Boolean for Checked; a false row
            ' leaves that option unchecked.
            Modcon.rdomcsa(intcount).Checked = IIf(reader.Item("CorrectAns") = True, True, False)
            If Modcon.rdomcsa(intcount).Checked Then
                Modcon.lblmcsaans(intcount).BackColor = Color.PaleGreen
                Exit While
            End If
            intcount = intcount + 1
        End While
        reader.Close()
    End Sub
    ''' <summary>
    ''' Marks every correct answer of an M question. All boxes are cleared, then the Answers rows,
    ''' in index order, set each box by position and tint the labels of correct ones.
    ''' </summary>
    Private Sub show_multipletypeans()

        Dim intcount As Integer

        ' Clearing first removes the user's own ticks, so only the key remains checked.
        For intcount = 0 To UBound(Modcon.chkmcma)
            Modcon.chkmcma(intcount).CheckState = CheckState.Unchecked
        Next

        Dim command As New OleDbCommand("SELECT * FROM Answers WHERE QId = " & gintqid & " order by index", con)
        Dim reader As OleDbDataReader = command.ExecuteReader()

        intcount = 0
        While reader.Read()
            Modcon.chkmcma(intcount).Checked = IIf(reader.Item("CorrectAns") = True, True, False)
            If Modcon.chkmcma(intcount).Checked = True Then
                Modcon.lblmcsaans(intcount).BackColor = Color.PaleGreen
            End If
            intcount = intcount + 1
        End While
        reader.Close()

    End Sub
    ''' <summary>
    ''' Marks the key for the selected testlet sub-question (scsubqid), pairing Testlet_ScAns rows
    ''' with the options by position. For an S sub-question it stops at the first correct row; for M
    ''' it marks every correct one. The option control itself is tinted, since testlet options carry
    ''' their own text.
    ''' </summary>
    Private Sub show_testlettypequesans()
        Dim intcount As Integer = 0
        Dim command As New OleDbCommand("select * from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid, con)
        Dim reader As OleDbDataReader = command.ExecuteReader()
        While reader.Read()
            If subqtype = "S" Then
                Modcon.rdotestsim(intcount).Checked = IIf(reader.Item("CorrectAns") = True, True, False)
                If Modcon.rdotestsim(intcount).Checked Then
                    Modcon.rdotestsim(intcount).BackColor = Color.PaleGreen
                    Exit While
                End If
            ElseIf subqtype = "M" Then
                Modcon.chktestsim(intcount).Checked = IIf(reader.Item("CorrectAns") = True, True, False)
                If Modcon.chktestsim(intcount).Checked Then
                    Modcon.chktestsim(intcount).BackColor = Color.PaleGreen
                End If
            End If
            intcount = intcount + 1
        End While
        reader.Close()
    End Sub
    'dragndrop
    Private Sub show_dragdroptype2ans()
        ' Shows the DT2 key by writing the Question texts of rows flagged AnsCor into the answer
        ' column, in AnsSrno order. Answer slots beyond the number of such rows stay hidden.
        Dim command As New OleDbCommand("select Question from DragNDrop where Qid=" & gintqid & " and AnsCor=yes order by AnsSrno", con)
        Dim reader As OleDbDataReader = command.ExecuteReader()
        Dim i As Integer = 0
        'make all label ctrl invisible
        For i = 0 To 9
            Modcon.lbldragtype2ans(i).Visible = False
        Next
        i = 0
        While (reader.Read())

            Modcon.lbldragtype2ans(i).Visible = True
            Modcon.lbldragtype2ans(i).Text = reader(0)
            Modcon.lbldragtype2ans(i).BackColor = Color.PaleGreen
            i = i + 1
        End While
        reader.Close()

    End Sub
    ''' <summary>
    ''' Fills the DT3 answer slots, in the order the query returns them, with the stored answers
    ''' that are not "NA", and tints them green.
    ''' </summary>
    Private Sub show_dragtype3ans()
        Dim i As Integer = 0
        Dim command As New OleDbCommand("select Answer from DragNDrop1 where Qid=" & gintqid & " and Answer<>'NA'", con)
        Dim reader As OleDbDataReader = command.ExecuteReader()
        While reader.Read()
            Modcon.lbldragtype2ans(i).Text = reader(0)
            Modcon.lbldragtype2ans(i).BackColor = Color.PaleGreen
            i = i + 1
        End While
        reader.Close()

    End Sub
    ''' <summary>
    ''' Draws the hotspot key as a bordered transparent box on the exhibit picture, using the first
    ''' Panel row of HSImgCoord for the question. CtlHeight and CtlWidth are read as the bottom and
    ''' right edges, so the size is their distance from the top and left: with CtlTop 40 and
    ''' CtlHeight 100, the box is 60 pixels tall.
    ''' </summary>
    Private Sub show_hotspotquesans()
        Dim pictures As OleDbDataReader
        Dim cmdtext As OleDbCommand = New OleDbCommand("select * from HSImgCoord where QID=" & gintqid & " and CtlType='Panel'", con)
        pictures = cmdtext.ExecuteReader
        If pictures.HasRows Then
            pictures.Read()
            Dim x, y, w, h As Single
            x = pictures("CtlLeft")
            y = pictures("CtlTop")
            h = pictures("CtlHeight")
            w = pictures("CtlWidth")
            ' Parenting the box to the exhibit makes the coordinates relative to the picture, and
            ' BringToFront keeps the box above it.
            picdragdropcorans1.Parent = pictestletques
            picdragdropcorans1.BringToFront()
            picdragdropcorans1.Top = y
            picdragdropcorans1.Left = x
            picdragdropcorans1.Height = (h - y)
            picdragdropcorans1.Width = (w - x)
            picdragdropcorans1.Visible = True
            picdragdropcorans1.SizeMode = PictureBoxSizeMode.Normal
            picdragdropcorans1.BackColor = Color.Transparent
            picdragdropcorans1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End If
        pictures.Close()

        ' The other overlay is hidden so that only the key shows.
        picdragdropcorans.Parent = Nothing
        picdragdropcorans.Visible = False
    End Sub
    ''' <summary>
    ''' Opens the flash card with the explanation text that procto_dispquesandansoption read from
    ''' Questions.Expln.
    ''' </summary>
    Private Sub butflashcard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butflashcard.Click
        Dim frmweb As New frmhtmlflashcard(strexp)
        frmweb.ShowDialog()
        frmweb.Text = "Flash Card"
    End Sub

    ''' <summary>
    ''' Closing runs frmexam_FormClosing, which releases the exhibit image and the connection.
    ''' </summary>
    Private Sub butexit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butexit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves to the previous question: the show-answer state is reset, the current controls are
    ''' removed, and the nearest lower Index is loaded. If there is none, Prev is disabled, a
    ''' message is shown and the current question is rebuilt. With the first question at Index 1,
    ''' the index is raised to 2, the loop runs again, and the search for an Index below 2 finds
    ''' Index 1.
    ''' </summary>
    Private Sub butprev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butprev.Click
        setdefaultin_navmode()
        Dim reader As OleDbDataReader
        ' The GoTo re-enters the loop; after the first-question case, the second pass finds the
        ' current question and leaves through Exit While.
        While True
CheckContinue:
            If Not butnext.Enabled Then
                butnext.Enabled = True
            End If
            IntPrevQuestionId = mintCurQuesInd
            ' strQuestType still names the outgoing question here, so its controls are the ones
            ' removed before the new question sets the field.
            remove_controls(strQuestType)

            ' Descending order makes the first row the nearest earlier question.
            Dim command As New OleDbCommand("SELECT QId,[Index] FROM QuestIds where [Index] < " & mintCurQuesInd & " ORDER BY Index desc", con)
            reader = command.ExecuteReader
            If reader.HasRows Then
                reader.Read()
                mintCurQuesInd = reader.Item(1)
                procto_dispquesandansoption(reader.Item(0))
                Exit While
            Else
                IntPrevQuestionId = mintCurQuesInd
                butprev.Enabled = False
                MsgBox("You are at the First Question", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Exam Questions")
                mintCurQuesInd = mintCurQuesInd + 1
                reader.Close()
                GoTo CheckContinue
            End If
        End While
        reader.Close()
    End Sub

    ''' <summary>
    ''' Takes the controls of the given question type off the panels, so the next question can build
    ''' fresh ones; the Modcon arrays keep referencing them until they are replaced. The first two
    ''' tests use the parameter, and the branches from DT2 on use the field strQuestType; both
    ''' navigation handlers pass that field.
    ''' </summary>
    Private Sub remove_controls(ByVal strqtype As String)
        Dim i, j, k As Integer
        If strqtype = "S" Or strqtype = "M" Then
            panelques.Controls.Remove(Modcon.lblmcsaques)
        ElseIf strqtype = "SIM" Or strqtype = "SML" Or strqtype = "DT1" Or strqtype = "DT2" Or strqtype = "DT3" Or strqtype = "SIM1" Then
            panelques.Controls.Remove(Modcon.lblmcsaques)
        End If
        If strqtype = "S" Then
            For i = 0 To UBound(Modcon.rdomcsa)
                panelques.Controls.Remove(Modcon.rdomcsa(i))
            Next
            For i = 0 To UBound(Modcon.lblmcsaans)
                panelques.Controls.Remove(Modcon.lblmcsaans(i))
            Next
        ElseIf strqtype = "M" Then
            For j = 0 To UBound(Modcon.chkmcma)
                panelques.Controls.Remove(Modcon.chkmcma(j))
            Next
            For j = 0 To UBound(Modcon.lblmcsaans)
                panelques.Controls.Remove(Modcon.lblmcsaans(j))
            Next
        ElseIf strQuestType = "DT2" Or strQuestType = "DT3" Then
            panelques.Controls.Remove(Modcon.lblmcsaques)
            For j = 0 To 9
                panelques.Controls.Remove(Modcon.lbldragtype2qus(j))
            Next
            For j = 0 To 9
                panelques.Controls.Remove(Modcon.lbldragtype2ans(j))
            Next
        ElseIf strQuestType = "TL" Then
            panelques.Controls.Remove(Modcon.lbltestletques)
            panelques.Controls.Remove(Modcon.lbltestletquesdes)
            panelansoption.Controls.Remove(Modcon.lbltestsimsubques)
            For j = 0 To UBound(Modcon.buttestsimques)
                panelansoption.Controls.Remove(Modcon.buttestsimques(j))
            Next
            ' The helper removes the sub-question's options, choosing the radio or check box array
            ' by subqtype.
            cleartestsimansoption_controls()
        ElseIf strQuestType = "HS" Then
            panelques.Controls.Remove(Modcon.lblmcsaques)
        ElseIf strQuestType = "FB1" Then
            For k = 0 To UBound(Modcon.lblfilltypeques)
                panelques.Controls.Remove(Modcon.lblfilltypeques(k))
            Next
            For k = 0 To UBound(Modcon.txtfillans)
                panelques.Controls.Remove(Modcon.txtfillans(k))
            Next

        End If
    End Sub
    'for testlettypeques
    Private Sub cleartestsimansoption_controls()
        ' Removes the selected sub-question's label and option controls from panelansoption. It
        ' must run while subqtype still describes the sub-question on screen, before another one
        ' is loaded.
        If strQuestType = "TL" Then
            panelansoption.Controls.Remove(Modcon.lbltestsimsubques)
            'ques option
            If subqtype = "S" Then
                Dim m As Integer
                For m = 0 To UBound(Modcon.rdotestsim)
                    panelansoption.Controls.Remove(Modcon.rdotestsim(m))
                Next
            ElseIf subqtype = "M" Then
                Dim m As Integer
                For m = 0 To UBound(Modcon.chktestsim)
                    panelansoption.Controls.Remove(Modcon.chktestsim(m))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the show-answer toggle so the next question opens with the key hidden; only the
    ''' colour changes, because the controls are rebuilt anyway.
    ''' </summary>
    Private Sub setdefaultin_navmode()
        If butshowans.BackColor = Color.White Then
            butshowans.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
    End Sub

    ''' <summary>
    ''' Moves to the next question the same way butprev_Click moves back, using the nearest higher
    ''' Index. At the last question, Next is disabled and the index is lowered by one, so the
    ''' repeated search lands on the current question again. At Index 10 of 10, the search for an
    ''' Index above 9 reloads Index 10.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butnext.Click
        setdefaultin_navmode()
        Dim reader As OleDbDataReader
        While True
CheckContinue:
            If Not butprev.Enabled Then
                butprev.Enabled = True
            End If
            IntPrevQuestionId = mintCurQuesInd
            remove_controls(strQuestType)
            ' Ascending order makes the first row the nearest later question.
            Dim command As New OleDbCommand("SELECT QId,[Index] FROM QuestIds where [Index] > " & mintCurQuesInd & " ORDER BY Index ", con)
            reader = command.ExecuteReader
            If reader.HasRows Then
                reader.Read()
                mintCurQuesInd = reader.Item(1)
                procto_dispquesandansoption(reader.Item(0))
                Exit While
            Else
                IntPrevQuestionId = mintCurQuesInd
                butnext.Enabled = False
                MsgBox("You are at the Last Question", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Exam Questions")
                mintCurQuesInd = IntPrevQuestionId - 1
                reader.Close()
                GoTo CheckContinue
            End If
        End While
        reader.Close()
    End Sub
    ''' <summary>
    ''' Displays one question. It resets the shared controls and state, then reads the question's
    ''' type, exhibit path, explanation and DiffLevel, and sets the flash card and audio/video
    ''' buttons from them. It dispatches on the type to the builder for that type, then shows the id
    ''' and the "n of total" counter. gintqid is set before any builder runs, since all of them
    ''' query by it.
    ''' </summary>
    Private Sub procto_dispquesandansoption(ByVal shqid As Short)
        Dim strdiff As String
        Dim strquestype As String = ""
        strdiff = ""
        strexp = ""
        intansopt = 0
        ' Everything is hidden and reset first, so each builder only needs to show what its type
        ' uses.
        visibilityof_controls()
        gintqid = shqid
        Dim command As New OleDbCommand("SELECT Categories.CatName, Questions.QName, Questions.DiffLevel, Questions.QType,Questions.ExhibitPath,Questions.Expln FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & shqid, con)
        Dim reader As OleDbDataReader = command.ExecuteReader

        If reader.HasRows Then
            reader.Read()
            ' Stored in the field because later handlers rely on it; the local copy is only used
            ' for the dispatch below.
            strQuestType = reader.Item(3)
            strquestype = strQuestType
            strexhibitpath = reader.Item("ExhibitPath")
            strexp = reader.Item("Expln")
            strdiff = reader.Item("DiffLevel")
            'Get the Flash card value
            fetch_explnforques(strexp)
            ' DiffLevel carries the audio/video file after a "#"; an empty value or "NA" is not
            ' examined.
            If strdiff <> "" And strdiff <> "NA" Then
                procto_endisaudio(strdiff)
            End If

            Select Case strquestype
                Case "S"
                    poplatesingletypeans()
                Case "M"
                    populatemultipletypeans()
                Case "TL"
                    populatetestlettypequestions()
                Case "DT1"
                    ' DT1 has no answer in this form; the question opens in the drag and drop form
                    ' from the simulator button, so the flash card is hidden and show-answer is
                    ' disabled.
                    populatesimulatorques()
                    butsimulator.Visible = True
                    butsimulator.Text = "Drag && Drop"
                    butflashcard.Visible = False
                    butshowans.Enabled = False
                Case "DT2"
                    populatedragndropquesans()
                Case "DT3"
                    populate_dragtype3ques()
                Case "HS"
                    proctodisp_hotspottypequestion()
                Case "FB1"
                    proctodisp_fillinblanktypeques()

            End Select
            lblqid.Text = gintqid
            ' For example, Index 3 with gintExTotQues 20 shows "3 of 20".
            lblqidslno.Text = mintCurQuesInd & " of " & gintExTotQues
        Else
            ' With no matching row, the form is disposed without showing a question.
            MsgBox("categories are not available", MsgBoxStyle.OkOnly)
            Me.Dispose()
            Exit Sub
        End If
        reader.Close()
    End Sub
    ''' <summary>
    ''' Enables the audio/video button when the value contains "#", taking the text between the
    ''' first and second "#" as the file: "a#b" gives "b". A value with no "#" splits into one part
    ''' and leaves the button as it is.
    ''' </summary>
    Private Sub procto_endisaudio(ByVal straudvid As String)
        Dim arrtxt() As String = Split(straudvid, "#")
        If UBound(arrtxt) > 0 Then
            butsimulator.Visible = True
            butsimulator.Text = "Audio/Video"
            straudvidfile = arrtxt(1)
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Builds a hotspot question: the question label, then the exhibit picture whose path is in the
    ''' PictureBox row of HSImgCoord, placed 10 pixels under the question. show_hotspotquesans later
    ''' draws the key on this picture.
    ''' </summary>
    Private Sub proctodisp_hotspottypequestion()
        Dim strpicmulti As String = ""
        panelques.Visible = True
        pictestletques.Visible = True
        'ques
        proctodisphotspotques()
        Dim command As New OleDbCommand("select * from HSImgCoord where Qid=" & gintqid & "and CtlType='PictureBox'", con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        If reader.HasRows Then
            reader.Read()
            strpicmulti = reader.Item("CtlPath")
            If strpicmulti <> "" And strpicmulti <> "NA" Then
                add_imgeto_picbox(strpicmulti)
            End If
            ' AutoSize makes the picture box take the image's own size.
            pictestletques.SizeMode = PictureBoxSizeMode.AutoSize
            setlocationforexhibit()
        End If
        reader.Close()
    End Sub
    ''' <summary>
    ''' Loads an exhibit from gstrpath joined with the relative path. The image is copied into a new
    ''' Bitmap inside the Using blocks, so the stream is closed and the file released before the
    ''' picture box gets the copy. A missing or unreadable file raises an exception to the caller.
    ''' </summary>
    Private Sub add_imgeto_picbox(ByVal strimgpath As String)
        Dim strbalancepath As String
        Dim imgexhibitimage As Image
        strbalancepath = gstrpath & "\" & strimgpath
        Using stram As Stream = File.OpenRead(strbalancepath)
            Using imgtmp As Image = Image.FromStream(stram)
                imgexhibitimage = New Bitmap(imgtmp)
            End Using
        End Using
        pictestletques.Image = imgexhibitimage
    End Sub
    ''' <summary>
    ''' Builds the hotspot question label at (17, 19) in panelques, wrapped 50 pixels short of the
    ''' panel width, and collapses the answer-option row of the layout.
    ''' </summary>
    Private Sub proctodisphotspotques()
        panelques.Visible = True
        Dim command As New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & gintqid, con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        reader.Read()
        Dim i As Short
        i = Len(CStr(reader.Item(1)))

        Modcon.lblmcsaques = New Label
        Modcon.lblmcsaques.Location = New Point(17, 19)
        Modcon.lblmcsaques.Size = New Size(CInt(i), CInt(i))
        Modcon.lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        Modcon.lblmcsaques.AutoSize = True
        Modcon.lblmcsaques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        Modcon.lblmcsaques.Text = ""
        proctoset_tablepanellayoutdef()
        Modcon.lblmcsaques.Text = reader.Item(1)
        panelques.Controls.Add(Modcon.lblmcsaques)
        reader.Close()
    End Sub
    ''' <summary>
    ''' Builds the DT1 question label the same way as the hotspot builder; the rest of the question
    ''' lives in the drag and drop form.
    ''' </summary>
    Private Sub populatesimulatorques()
        'qu
        panelques.Visible = True
        Dim command As New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & gintqid, con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        reader.Read()
        Dim i As Short
        i = Len(CStr(reader.Item(1)))

        Modcon.lblmcsaques = New Label
        Modcon.lblmcsaques.Location = New Point(17, 19)
        Modcon.lblmcsaques.Size = New Size(CInt(i), CInt(i))
        Modcon.lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        Modcon.lblmcsaques.AutoSize = True
        Modcon.lblmcsaques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        Modcon.lblmcsaques.Text = ""
        proctoset_tablepanellayoutdef()
        Modcon.lblmcsaques.Text = reader.Item(1)
        panelques.Controls.Add(Modcon.lblmcsaques)
        reader.Close()
    End Sub

    ''' <summary>
    ''' Builds a DT3 question: the question label, a column of item labels from DragNDrop1, a column
    ''' of empty drop slots (one per answer), then the shared sizing and placement. The order
    ''' matters, because the sizing reads both label arrays and the question label's height.
    ''' </summary>
    Private Sub populate_dragtype3ques()
        'quesctl
        panelques.Visible = True
        Dim command As New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & gintqid, con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        reader.Read()
        Dim i As Short
        i = Len(CStr(reader.Item(1)))

        Modcon.lblmcsaques = New Label
        Modcon.lblmcsaques.Location = New Point(15, 19)
        Modcon.lblmcsaques.Size = New Size(CInt(i), CInt(i))
        Modcon.lblmcsaques.AutoSize = True
        Modcon.lblmcsaques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        Modcon.lblmcsaques.Text = ""
        Modcon.lblmcsaques.Text = reader.Item(1)
        panelques.Controls.Add(Modcon.lblmcsaques)
        reader.Close()
        ' The width limit is applied after the label is on the panel, so its height reflects the
        ' wrapped text when the columns are placed below it.
        Modcon.lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        proctoset_tablepanellayoutdef()
        'ques
        dispdragtype3ques()
        'ans
        dispdragtype3ans()
        assignwidthandheight_todragtype2ctls()
    End Sub
    ''' <summary>
    ''' Creates the ten question labels and shows one label for each DragNDrop1 row whose Question
    ''' is not "NA", in AnsInd order, using the text from column 1.
    ''' </summary>
    Private Sub dispdragtype3ques()
        Dim intcount As Integer = 0
        create_labeltodispques()
        Dim command As New OleDbCommand("select * from DragNDrop1 where Qid=" & gintqid & " and Question<>'NA'  order by AnsInd", con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        If reader.HasRows Then
            While reader.Read()
                ' checkforcaption only matches for DT2, so for DT3 each row takes this branch.
                If Not checkforcaption(reader.Item(1)) Then
                    Modcon.lbldragtype2qus(intcount).Visible = True
                    Modcon.lbldragtype2qus(intcount).Text = reader.Item(1)
                    intcount = intcount + 1
                Else
                    Modcon.lbldragtype2ans(intcount).Visible = False
                End If
            End While
        End If
        reader.Close()
    End Sub
    ''' <summary>
    ''' Creates the ten DT3 drop slots, empty and hidden, then shows one slot for each DragNDrop1
    ''' row whose Answer is not "NA". Their text is left for the user to fill by dragging.
    ''' </summary>
    Private Sub dispdragtype3ans()
        Dim i As Integer = 0
        ' ReDim (10) makes eleven entries, 0 to 10; only 0 to 9 are created, matching the fixed
        ' loops elsewhere.
        ReDim Modcon.lbldragtype2ans(10)
        For i = 0 To 9
            Modcon.lbldragtype2ans(i) = New Label
            Modcon.lbldragtype2ans(i).Name = "lbldragtype2ans" & (i + 1)
            Modcon.lbldragtype2ans(i).Visible = False
            Modcon.lbldragtype2ans(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Modcon.lbldragtype2ans(i).AutoSize = True
            Modcon.lbldragtype2ans(i).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
            Modcon.lbldragtype2ans(i).BackColor = Color.LightGray
            'dragndrop
            Modcon.lbldragtype2ans(i).AllowDrop = True
            panelques.Controls.Add(Modcon.lbldragtype2ans(i))
        Next
        Dim command1 As New OleDbCommand("select * from DragNDrop1 where Qid=" & gintqid & " and Answer<>'NA' order by AnsInd", con)
        Dim reader1 As OleDbDataReader = command1.ExecuteReader()
        i = 0
        While reader1.Read()
            Modcon.lbldragtype2ans(i).Visible = True
            i = i + 1
        End While
        reader1.Close()
    End Sub
    ''' <summary>
    ''' Builds a DT2 matching question: the question label, the question items in their stored
    ''' shuffled order, and the answer labels in AnsSrno order. The shared sizing and placement
    ''' follow, and finally the layout rows.
    ''' </summary>
    Private Sub populatedragndropquesans()
        'quesctl
        panelques.Visible = True
        Dim command As New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & gintqid, con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        reader.Read()
        Dim i As Short
        i = Len(CStr(reader.Item(1)))

        Modcon.lblmcsaques = New Label
        Modcon.lblmcsaques.Location = New Point(15, 19)
        Modcon.lblmcsaques.Size = New Size(CInt(i), CInt(i))
        Modcon.lblmcsaques.AutoSize = True
        Modcon.lblmcsaques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        Modcon.lblmcsaques.Text = ""
        Modcon.lblmcsaques.Text = reader.Item(1)
        panelques.Controls.Add(Modcon.lblmcsaques)
        reader.Close()

        Modcon.lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        'ans option
        randomizedragtype2_questionoptions()
        ' The shuffle step already created and filled the question labels, so both columns exist
        ' before assignwidthandheight_todragtype2ctls measures them.
        create_ctlfordragtype2ansoption()
        assignwidthandheight_todragtype2ctls()
        proctoset_tablepanellayoutdef()


    End Sub
    ''' <summary>
    ''' Gives every visible DT2 or DT3 label one common size and places the two columns. The size
    ''' comes from the label with the most characters, not the widest; for DT2 the answer labels
    ''' compete too, and the larger width and larger height are kept. A 5-character question of
    ''' 60×20 and a 10-character answer of 110×22 make every label 110×22. Questions stack 10 pixels
    ''' apart, 20 pixels under the question label; answers start 100 pixels right of them, level
    ''' with the first question.
    ''' </summary>
    Private Sub assignwidthandheight_todragtype2ctls()
        Dim i As Integer = 0
        For i = 0 To 9
            If Modcon.lbldragtype2qus(i).Visible = True Then
                checkfordragtype2quslen(i)
            End If
        Next
        ' DT3 answer slots are still empty here, so only DT2 measures its answers.
        If strQuestType = "DT2" Then
            i = 0
            For i = 0 To 9
                If Modcon.lbldragtype2ans(i).Visible = True Then
                    checkfordragtype2anslen(i)
                End If
            Next
        End If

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

        i = 0
        For i = 0 To 9
            If Modcon.lbldragtype2qus(i).Visible = True Then
                ' The size was measured while the labels were auto-sized from their text; turning
                ' AutoSize off now keeps the common size.
                Modcon.lbldragtype2qus(i).AutoSize = False
                Modcon.lbldragtype2qus(i).Size = New Size(mxquswt, mxqusht)
                If i = 0 Then
                    Modcon.lbldragtype2qus(i).Left = Modcon.lblmcsaques.Left
                    Modcon.lbldragtype2qus(i).Top = Modcon.lblmcsaques.Top + Modcon.lblmcsaques.Height + 20
                Else
                    Modcon.lbldragtype2qus(i).Left = Modcon.lbldragtype2qus(i - 1).Left
                    Modcon.lbldragtype2qus(i).Top = Modcon.lbldragtype2qus(i - 1).Top + Modcon.lbldragtype2qus(i - 1).Height + 10
                End If

            End If
        Next

        i = 0
        For i = 0 To 9
            If Modcon.lbldragtype2ans(i).Visible = True Then

                Modcon.lbldragtype2ans(i).AutoSize = False
                Modcon.lbldragtype2ans(i).Size = New Size(mxquswt, mxqusht)
                ' An answer in a slot without a visible question aligns with the first question
                ' instead; all question labels share one width, so the left edge is the same.
                If Modcon.lbldragtype2qus(i).Visible Then
                    Modcon.lbldragtype2ans(i).Left = Modcon.lbldragtype2qus(i).Left + Modcon.lbldragtype2qus(i).Width + 100
                Else
                    Modcon.lbldragtype2ans(i).Left = Modcon.lbldragtype2qus(0).Left + Modcon.lbldragtype2qus(0).Width + 100
                End If

                If i = 0 Then
                    Modcon.lbldragtype2ans(i).Top = Modcon.lbldragtype2qus(0).Top
                Else
                    Modcon.lbldragtype2ans(i).Top = Modcon.lbldragtype2ans(i - 1).Top + Modcon.lbldragtype2ans(i - 1).Height + 10
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Records the size of question label qi when its text is longer than any question measured
    ''' since the last reset; a tie keeps the earlier label.
    ''' </summary>
    Private Sub checkfordragtype2quslen(ByVal qi As Integer)
        Dim tmplen As Integer
        tmplen = Len(Modcon.lbldragtype2qus(qi).Text)

        If tmplen > tmpmaxquslen Then
            tmpmaxquslen = tmplen
            mxquswt = Modcon.lbldragtype2qus(qi).Width
            mxqusht = Modcon.lbldragtype2qus(qi).Height
        End If
    End Sub
    ''' <summary>
    ''' Does the same for answer label qj, with its own length counter.
    ''' </summary>
    Private Sub checkfordragtype2anslen(ByVal qj As Integer)
        Dim strtext1 As String = ""
        strtext1 = Modcon.lbldragtype2ans(qj).Text
        Dim tmplen As Integer
        tmplen = Len(Modcon.lbldragtype2ans(qj).Text)
        Modcon.lbldragtype2ans(qj).Text = strtext1
        If tmplen > tmpmaxanslen Then
            tmpmaxanslen = tmplen
            mxanswt = Modcon.lbldragtype2ans(qj).Width
            mxansht = Modcon.lbldragtype2ans(qj).Height
        End If
        Modcon.lbldragtype2ans(qj).Text = strtext1
    End Sub
    ''' <summary>
    ''' Creates ten hidden DT2 answer labels that accept drops. It shows one label for each
    ''' DragNDrop row with Ansctlvisible, in AnsSrno order, holding that row's Answer text.
    ''' </summary>
    Private Sub create_ctlfordragtype2ansoption()
        Dim i As Integer = 0
        ReDim Modcon.lbldragtype2ans(10)
        For i = 0 To 9
            Modcon.lbldragtype2ans(i) = New Label
            Modcon.lbldragtype2ans(i).Name = "lbldragtype2ans" & (i + 1)
            Modcon.lbldragtype2ans(i).Visible = False
            Modcon.lbldragtype2ans(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Modcon.lbldragtype2ans(i).AutoSize = True
            Modcon.lbldragtype2ans(i).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
            Modcon.lbldragtype2ans(i).BackColor = Color.LightGray
            'dragndrop
            Modcon.lbldragtype2ans(i).AllowDrop = True
            panelques.Controls.Add(Modcon.lbldragtype2ans(i))
        Next
        Dim strAns As String
        Dim command1 As New OleDbCommand("select * from DragNDrop where Qid=" & gintqid & " and Ansctlvisible=yes order by AnsSrno", con)
        Dim reader1 As OleDbDataReader = command1.ExecuteReader()
        i = 0
        While reader1.Read()
            strAns = reader1.Item("Answer")
            Modcon.lbldragtype2ans(i).Visible = True
            Modcon.lbldragtype2ans(i).Text = strAns
            i = i + 1
        End While
        reader1.Close()
    End Sub

    ''' <summary>
    ''' Gives the DT2 question items a stored random order. When the first visible row has no
    ''' AnsRand yet (null or 0), it draws a permutation of the AnsSrno values from lowest to highest
    ''' and writes it to AnsRand for AnsSrno 1, 2 and so on. A question that already has one keeps
    ''' it, so the order is the same on each visit. The question labels are then built from that
    ''' order.
    ''' </summary>
    Private Sub randomizedragtype2_questionoptions()

        Dim arrrandorder(12) As Short
        Dim command As New OleDbCommand("select min(AnsSrno),max(AnsSrno) from DragNDrop where QID=" & gintqid & " and Quesctlvisible=yes", con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        reader.Read()
        Dim lb As Short = reader(0)
        Dim uBou As Short = reader(1)
        reader.Close()

        'based on questionid

        command = New OleDbCommand("select * from DragNDrop where QID=" & gintqid & " and Quesctlvisible=yes", con)
        reader = command.ExecuteReader
        If reader.HasRows Then
            Dim x, y, z As Short
            reader.Read()
            ' Only the first row is tested, so the whole set is treated as either shuffled or not.
            If IIf(IsDBNull(reader.Item("AnsRand")), 0, reader.Item("AnsRand")) = 0 Then

                For x = 0 To uBou - 1
                    While True
                        Randomize()
                        ' Rnd is in [0, 1), so y runs from lb to uBou: with lb 1 and uBou 4, each
                        ' draw is 1, 2, 3 or 4.
                        y = Int(((uBou - lb) + 1) * Rnd() + lb)
                        For z = 0 To uBou - 1
                            ' A value already taken jumps to the top label at the end of the loop
                            ' body, and the While draws again until an unused value turns up.
                            If y = arrrandorder(z) Then
                                GoTo top
                            End If
                        Next
                        arrrandorder(x) = y
                        Try
                            ' Slot x holds the new position for the item with AnsSrno x + 1; a
                            ' failed update shows a message and the loop moves on.
                            command = New OleDbCommand("Update DragNDrop set AnsRand =" & arrrandorder(x) & " where QID=" & gintqid & " and AnsSrno=" & x + 1 & "and Quesctlvisible=yes", con)
                            command.ExecuteNonQuery()
                        Catch ex As Exception
                            MsgBox("Error in opening the recorset objct")
                        End Try
                        Exit While
top:
                    End While
                Next
            End If
        End If
        reader.Close()
        create_labelctlfor_dragtype2ques()

    End Sub
    ''' <summary>
    ''' Shows the DT2 question items in shuffled order. For each visible row, AnsRand names the
    ''' AnsSrno whose Question text goes into the next label, and that AnsSrno is kept in the
    ''' label's Tag. Rows 1, 2, 3 with AnsRand 3, 1, 2 show the questions of rows 3, 1, 2.
    ''' </summary>
    Private Sub create_labelctlfor_dragtype2ques()
        create_labeltodispques()
        Dim i As Short = 0
        Dim intansrand As Short
        Dim command As New OleDbCommand("select * from DragNDrop where Qid=" & gintqid & " and Quesctlvisible=yes", con)
        Dim reader As OleDbDataReader = command.ExecuteReader()
        While reader.Read()
            intansrand = reader.Item("AnsRand")
            command = New OleDbCommand("select AnsSrno,Question from DragNDrop where AnsSrno=" & intansrand & "and QID=" & gintqid & " and Quesctlvisible=yes", con)
            Dim reader1 As OleDbDataReader = command.ExecuteReader()
            reader1.Read()
            ' A text already shown in a label is not repeated; the slot stays free for the next
            ' row.
            If Not checkforcaption(reader1.Item(1)) Then
                Modcon.lbldragtype2qus(i).Visible = True
                Modcon.lbldragtype2qus(i).Text = reader1.Item("Question")
                Modcon.lbldragtype2qus(i).Tag = reader1.Item("AnsSrno")
                i = i + 1
            Else
                Modcon.lbldragtype2qus(i).Visible = False
            End If
            reader1.Close()
        End While
        reader.Close()
    End Sub
    ''' <summary>
    ''' Replaces the question label array with ten new hidden labels on panelques; callers then show
    ''' and fill the ones they need.
    ''' </summary>
    Private Sub create_labeltodispques()
        ReDim Modcon.lbldragtype2qus(10)
        Dim i As Integer = 0
        For i = 0 To 9
            Modcon.lbldragtype2qus(i) = New Label
            Modcon.lbldragtype2qus(i).Name = "lbldragtype2qus" & (i + 1)
            Modcon.lbldragtype2qus(i).Visible = False

            Modcon.lbldragtype2qus(i).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Modcon.lbldragtype2qus(i).AutoSize = True
            Modcon.lbldragtype2qus(i).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
            Modcon.lbldragtype2qus(i).BackColor = Color.LightGray
            panelques.Controls.Add(Modcon.lbldragtype2qus(i))
        Next
    End Sub
    ''' <summary>
    ''' Returns True when strcaption equals the trimmed text of any question label in slots 0 to 9,
    ''' but only for DT2; other types get the function's default False.
    ''' create_labelctlfor_dragtype2ques uses it to skip duplicate texts.
    ''' </summary>
    Private Function checkforcaption(ByRef strcaption As String) As Boolean
        Dim strtext2 As String
        Dim i As Short
        If strQuestType = "DT2" Then
            strtext2 = Modcon.lbldragtype2qus(0).Text
            'check scenario which is having bold part
            checkforcaption = False
            ' The array's upper bound is 10, so the scan covers slots 0 to 9.
            For i = 0 To Modcon.lbldragtype2qus.GetUpperBound(0) - 1
                If Trim(Modcon.lbldragtype2qus(i).Text) = strcaption Then
                    checkforcaption = True
                    Exit For
                End If
            Next
        End If
    End Function
    Private Sub poplatesingletypeans()
        'load option ctl
        populateSandMques()
        ' The question and any exhibit are built first because the first option is placed below
        ' them. One radio option follows for each AnsIds row, in Index order.
        Dim command As New OleDbCommand("SELECT AnsId FROM AnsIds WHERE Qid = " & gintqid & " Order by Index ", con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        While reader.Read()
            create_radiobutton(reader.Item(0), gintqid)
        End While
        reader.Close()
    End Sub
    Private Sub populatemultipletypeans()
        'create option ctl
        populateSandMques()
        ' Check boxes follow in the same order.
        Dim command As New OleDbCommand("SELECT AnsId FROM AnsIds WHERE Qid = " & gintqid & " Order by Index ", con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        While reader.Read()
            create_checkboxctls(reader.Item(0), gintqid)
        End While
        reader.Close()
    End Sub
    ''' <summary>
    ''' Adds one single-answer option: a radio button with no text and a label holding the answer
    ''' text from Answers, matched on Index. The first option sits 10 pixels under the exhibit if
    ''' shown, otherwise under the question. Each later option sits 5 pixels under the previous
    ''' label; the radio is 2 pixels below its label's top, the label 20 pixels to its right, and
    ''' the radio's Tag keeps the Index.
    ''' </summary>
    Private Sub create_radiobutton(ByVal shansind As Short, ByVal shqqid As Short)
        Dim command As New OleDbCommand
        command = New OleDbCommand("SELECT Answer,Index FROM Answers WHERE Index = " & shansind & " and Qid=" & shqqid, con)
        Dim reader As OleDbDataReader = command.ExecuteReader

        reader.Read()

        'dyn add ans check button ctl and ans lbl ctl
        ReDim Preserve Modcon.rdomcsa(intansopt)
        ' intansopt is 0 for a question's first option, so ReDim Preserve cuts the arrays back to
        ' one slot, dropping the previous question's controls from them; each later call grows
        ' them by one.
        ReDim Preserve Modcon.lblmcsaans(intansopt)
        'create ctl array
        Modcon.rdomcsa(intansopt) = New RadioButton
        Modcon.lblmcsaans(intansopt) = New Label
        Modcon.rdomcsa(intansopt).AutoSize = True


        Modcon.rdomcsa(intansopt).BackColor = Color.Snow
        Modcon.lblmcsaans(intansopt).AutoSize = True
        Modcon.lblmcsaans(intansopt).Size = New Size(39, 13)
        Modcon.rdomcsa(intansopt).Size = New Size(14, 13)
        Modcon.rdomcsa(intansopt).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        Modcon.lblmcsaans(intansopt).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        If intansopt = 0 Then
            If pictestletques.Visible = True Then
                Modcon.rdomcsa(intansopt).Left = Modcon.lblmcsaques.Left + 10
                Modcon.lblmcsaans(intansopt).Top = pictestletques.Top + pictestletques.Height + 10
            Else
                Modcon.rdomcsa(intansopt).Left = Modcon.lblmcsaques.Left + 10
                Modcon.lblmcsaans(intansopt).Top = Modcon.lblmcsaques.Top + Modcon.lblmcsaques.Height + 10
            End If
            Modcon.lblmcsaans(intansopt).Left = Modcon.rdomcsa(intansopt).Left + 20
        Else
            Modcon.rdomcsa(intansopt).Left = Modcon.rdomcsa(intansopt - 1).Left
            Modcon.lblmcsaans(intansopt).Top = Modcon.lblmcsaans(intansopt - 1).Top + Modcon.lblmcsaans(intansopt - 1).Height + 5
            Modcon.lblmcsaans(intansopt).Left = Modcon.rdomcsa(intansopt).Left + 20
        End If
        Modcon.rdomcsa(intansopt).Top = Modcon.lblmcsaans(intansopt).Top + 2

        Modcon.rdomcsa(intansopt).Text = ""
        Modcon.lblmcsaans(intansopt).Text = reader.Item(0)
        Modcon.lblmcsaans(intansopt).MaximumSize = New Size(panelques.Width - 80, 0)
        Modcon.rdomcsa(intansopt).Tag = reader.Item(1)

        Dim anstag As Integer

        anstag = reader.Item(1)

        Modcon.rdomcsa(intansopt).Name = "rdomcsa" & intansopt
        panelques.Controls.Add(Modcon.rdomcsa(intansopt))
        panelques.Controls.Add(Modcon.lblmcsaans(intansopt))
        Modcon.rdomcsa(intansopt).Visible = True
        intansopt = intansopt + 1
        reader.Close()
    End Sub

    ''' <summary>
    ''' Adds one option like create_radiobutton, but with a check box so that several answers can be
    ''' chosen.
    ''' </summary>
    Private Sub create_checkboxctls(ByVal shansind As Short, ByVal shqqid As Short)
        Dim command As New OleDbCommand
        command = New OleDbCommand("SELECT Answer,Index FROM Answers WHERE Index = " & shansind & " and Qid=" & shqqid, con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        reader.Read()
        ReDim Preserve Modcon.chkmcma(intansopt)
        ReDim Preserve Modcon.lblmcsaans(intansopt)
        Modcon.chkmcma(intansopt) = New CheckBox
        Modcon.lblmcsaans(intansopt) = New Label
        Modcon.chkmcma(intansopt).Size = New Size(15, 14)
        Modcon.chkmcma(intansopt).AutoSize = True
        Modcon.lblmcsaans(intansopt).AutoSize = True
        Modcon.lblmcsaans(intansopt).Size = New Size(39, 13)
        Modcon.chkmcma(intansopt).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        Modcon.lblmcsaans(intansopt).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        Modcon.chkmcma(intansopt).BackColor = Color.Snow
        If intansopt = 0 Then
            If pictestletques.Visible = True Then
                Modcon.chkmcma(intansopt).Left = Modcon.lblmcsaques.Left + 10
                Modcon.lblmcsaans(intansopt).Top = pictestletques.Top + pictestletques.Height + 10
            Else
                Modcon.chkmcma(intansopt).Left = Modcon.lblmcsaques.Left + 10
                Modcon.lblmcsaans(intansopt).Top = Modcon.lblmcsaques.Top + Modcon.lblmcsaques.Height + 10
            End If

            Modcon.lblmcsaans(intansopt).Left = Modcon.chkmcma(intansopt).Left + 20
        Else
            Modcon.chkmcma(intansopt).Left = Modcon.chkmcma(intansopt - 1).Left
            Modcon.lblmcsaans(intansopt).Top = Modcon.lblmcsaans(intansopt - 1).Top + Modcon.lblmcsaans(intansopt - 1).Height + 5
            Modcon.lblmcsaans(intansopt).Left = Modcon.chkmcma(intansopt).Left + 20
        End If
        Modcon.chkmcma(intansopt).Top = Modcon.lblmcsaans(intansopt).Top + 2
        Modcon.lblmcsaans(intansopt).Text = reader.Item(0)
        Modcon.lblmcsaans(intansopt).MaximumSize = New Size(panelques.Width - 80, 0)
        Modcon.chkmcma(intansopt).Tag = reader.Item(1)
        Dim anstag As Integer
        anstag = reader.Item(1)
        Modcon.chkmcma(intansopt).Name = "chkmcma" & intansopt
        panelques.Controls.Add(Modcon.chkmcma(intansopt))
        panelques.Controls.Add(Modcon.lblmcsaans(intansopt))
        Modcon.chkmcma(intansopt).Visible = True
        intansopt = intansopt + 1
        reader.Close()
    End Sub
    ''' <summary>
    ''' Builds the S or M question label at (17, 19), wrapped 50 pixels short of panelques,
    ''' collapses the answer-option row, then loads the exhibit under the label.
    ''' </summary>
    Private Sub populateSandMques()
        panelques.Visible = True
        panelques.VerticalScroll.Value = 0
        'question with qid=curqid
        Dim command As New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = " & gintqid, con)
        Dim reader As OleDbDataReader = command.ExecuteReader

        reader.Read()
        Dim i As Short
        i = Len(CStr(reader.Item(1)))

        Modcon.lblmcsaques = New Label
        Modcon.lblmcsaques.Location = New Point(17, 19)
        Modcon.lblmcsaques.Size = New Size(CInt(i), CInt(i))
        Modcon.lblmcsaques.AutoSize = True
        Modcon.lblmcsaques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        Modcon.lblmcsaques.Text = ""
        Modcon.lblmcsaques.Text = reader.Item(1)
        panelques.Controls.Add(Modcon.lblmcsaques)

        reader.Close()
        Modcon.lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        proctoset_tablepanellayoutdef()

        ' The exhibit must be placed before the options are created, because the first option's
        ' top comes from the picture's bottom when the picture is visible.
        fetchexhibitforsandmques()


    End Sub
    ''' <summary>
    ''' Shows the exhibit for S and M questions. "NA" means no exhibit. A path whose part after the
    ''' first "." is "swf" shows the simulator button instead. Any other path is loaded into the
    ''' picture box 10 pixels under the question.
    ''' </summary>
    Private Sub fetchexhibitforsandmques()
        Dim strchktyp() As String
        If strexhibitpath <> "NA" Then
            ' For "img.swf", the parts are "img" and "swf".
            strchktyp = Split(strexhibitpath, ".")
            If strchktyp(1) = "swf" Then
                butsimulator.Visible = True
            Else
                pictestletques.Visible = True
                ' A missing or unreadable image hides the picture box.
                Try
                    add_imgeto_picbox(strexhibitpath)
                    pictestletques.SizeMode = PictureBoxSizeMode.AutoSize
                    setlocationforexhibit()
                Catch ex As Exception
                    pictestletques.Visible = False
                End Try
            End If
        Else
            pictestletques.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Places the exhibit at the question label's left edge, 10 pixels below it.
    ''' </summary>
    Private Sub setlocationforexhibit()
        pictestletques.Left = Modcon.lblmcsaques.Left
        pictestletques.Top = Modcon.lblmcsaques.Top + Modcon.lblmcsaques.Height + 10
    End Sub
    ''' <summary>
    ''' Places the FB1 exhibit 25 pixels under the last row laid out, using the cursor left by
    ''' displaythestring.
    ''' </summary>
    Private Sub setlocationforexhibitfor_fillinblanktypeques()
        pictestletques.Left = lblcaption.Left
        pictestletques.Top = ctrltop + ctrlheight + 25
    End Sub
    ''' <summary>
    ''' Gives the question row all of TableLayoutPanel2's height and the answer-option row none.
    ''' </summary>
    Private Sub proctoset_tablepanellayoutdef()
        TableLayoutPanel2.RowStyles(0).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(0).Height = 100
        TableLayoutPanel2.RowStyles(1).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(1).Height = 0
    End Sub
    ''' <summary>
    ''' "NA" disables the flash card button, which visibilityof_controls has already hidden, so it
    ''' stays hidden. Any other text makes it visible and clickable.
    ''' </summary>
    Private Sub fetch_explnforques(ByVal strflashcard As String)
        If strflashcard <> "NA" Then
            butflashcard.Visible = True
            butflashcard.Enabled = True
        Else
            butflashcard.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Makes the same choices as fetchexhibitforsandmques but puts the picture under the FB1
    ''' layout, so it must run after the blanks are placed.
    ''' </summary>
    Private Sub fetchexhibitforfillinblanktypeques()
        Dim strchktyp() As String
        If strexhibitpath <> "NA" Then
            strchktyp = Split(strexhibitpath, ".")
            If strchktyp(1) = "swf" Then
                butsimulator.Visible = True
            Else
                pictestletques.Visible = True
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
    ''' Returns the form to a neutral state before a question is built. The optional buttons, the
    ''' exhibit, the answer panel and both hotspot overlays are hidden, and the question panel goes
    ''' back to 764×248. The DT2/DT3 size trackers and the media paths are cleared.
    ''' </summary>
    Private Sub visibilityof_controls()
        butflashcard.Visible = False
        butsimulator.Visible = False
        pictestletques.Visible = False
        panelansoption.Visible = False
        panelques.Width = 764
        panelques.Height = 248
        panelques.Visible = False
        butshowans.Enabled = True
        picdragdropcorans.Visible = False
        picdragdropcorans1.Visible = False
        tmpmaxquslen = 0
        tmpmaxanslen = 0
        mxansht = 0
        mxanswt = 0
        mxquswt = 0
        mxqusht = 0
        strhtmlpath = ""
        straudvidfile = ""

    End Sub
    ''' <summary>
    ''' Builds a testlet. A fixed introduction names the number of sub-questions, and the scenario
    ''' text and exhibit come from Testlet_Scmqus, where columns 1, 2 and 3 hold the scenario, the
    ''' count and the exhibit path. The answer panel then gets numbered sub-question buttons and the
    ''' first sub-question's options.
    ''' </summary>
    Private Sub populatetestlettypequestions()
        'qus
        Dim exhibitid As Integer
        Dim desc As String
        Dim strexhpath As String = ""
        panelques.Visible = True
        Dim pic1 As Image = Nothing
        desc = ""
        Dim command As New OleDbCommand("select * from Testlet_Scmqus where Qid = " & gintqid, con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        If reader.HasRows Then
            reader.Read()
            exhibitid = reader.Item(0)
            desc = reader.Item(1)
            nooftestqus = reader.Item(2)
            strexhpath = reader.Item(3)
            If strexhpath <> "" And strexhpath <> "NA" Then
                pic1 = Image.FromFile(gstrpath & reader.Item(3))
                pic1.Dispose()
            End If
        End If
        reader.Close()
        pictestletques.Visible = True
        If strexhpath <> "" And strexhpath <> "NA" Then
            add_imgeto_picbox(strexhpath)
        End If
        pictestletques.SizeMode = PictureBoxSizeMode.AutoSize

        'desc
        Modcon.lbltestletquesdes = New Label
        Modcon.lbltestletquesdes.Location = New Point(17, 19)
        Modcon.lbltestletquesdes.Size = New Size(39, 13)
        Modcon.lbltestletquesdes.AutoSize = True
        Modcon.lbltestletquesdes.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Italic)

        ' The text ends in a line break, which the auto-sized label includes in its height before
        ' the scenario is placed under it.
        Modcon.lbltestletquesdes.Text = "This kind of task involves a scenario based testlet. It consists of the description of the scenario and questions based on the scenario. It contains " & nooftestqus & " questions that relate to the scenario below" & vbCrLf
        panelques.Controls.Add(Modcon.lbltestletquesdes)
        Modcon.lbltestletquesdes.MaximumSize = New Size(panelques.Width - 50, 0)

        'question
        Modcon.lbltestletques = New Label

        Modcon.lbltestletques.AutoSize = True
        Modcon.lbltestletques.Size = New Size(39, 13)
        Modcon.lbltestletques.Top = Modcon.lbltestletquesdes.Top + Modcon.lbltestletquesdes.Height
        Modcon.lbltestletques.Left = Modcon.lbltestletquesdes.Left
        Modcon.lbltestletques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        Modcon.lbltestletques.Text = desc
        panelques.Controls.Add(Modcon.lbltestletques)
        Modcon.lbltestletques.MaximumSize = New Size(panelques.Width - 50, 0)

        ' The exhibit goes directly under the scenario text; setscreenfor_testlettypeques leaves a
        ' 10-pixel gap when it re-lays this out.
        pictestletques.Top = Modcon.lbltestletques.Top + Modcon.lbltestletques.Height
        pictestletques.Left = Modcon.lbltestletques.Left

        'ans
        TableLayoutPanel2.RowStyles(0).SizeType = SizeType.Percent
        ' Unlike proctoset_tablepanellayoutdef, the testlet gives each of the two layout rows half
        ' the height, so the sub-questions have room.
        TableLayoutPanel2.RowStyles(1).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(0).Height = 50
        TableLayoutPanel2.RowStyles(1).Height = 50


        ' Fixed sizes and positions for the two panels.
        panelansoption.Visible = True
        panelansoption.Width = 760
        panelansoption.Height = 120
        panelques.Width = 765
        panelques.Height = 130
        panelansoption.Location = New Point(10, 310)
        'buttons
        'create button if qus available
        createbuttonfortestsimques()
        'populate first sub ques and options
        populatetestletsubquesandans(1)
        ' Buttons are numbered 1 to n by their text, which butestsimques_click reads back as the
        ' sub-question number; the first button is highlighted because sub-question 1 is shown.
        Dim k As Integer
        For k = 0 To nooftestqus - 1
            Modcon.buttestsimques(k).Visible = True
            Modcon.buttestsimques(k).Text = (k + 1)
            Modcon.buttestsimques(k).Enabled = True
        Next
        'assign backcolor for first 1
        Modcon.buttestsimques(0).BackColor = Color.PaleGreen
    End Sub
    ''' <summary>
    ''' Creates five hidden, disabled sub-question buttons in a row, 46 pixels apart starting at x
    ''' 205, each wired to butestsimques_click on MouseDown.
    ''' </summary>
    Private Sub createbuttonfortestsimques()
        ReDim Modcon.buttestsimques(5)
        Dim i As Integer
        Dim x As Integer = 205
        For i = 0 To 4
            Modcon.buttestsimques(i) = New Button
            Modcon.buttestsimques(i).Name = "buttestsimques" & (i + 1)
            Modcon.buttestsimques(i).Visible = False
            Modcon.buttestsimques(i).Enabled = False
            Modcon.buttestsimques(i).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
            Modcon.buttestsimques(i).Size = New Size(40, 27)
            Modcon.buttestsimques(i).BackColor = Color.FromKnownColor(KnownColor.Control)
            Modcon.buttestsimques(i).AutoSize = True
            panelansoption.Controls.Add(Modcon.buttestsimques(i))
            AddHandler Modcon.buttestsimques(i).MouseDown, AddressOf butestsimques_click
            Modcon.buttestsimques(i).Location = New Point(x, 16)
            x = x + 46
        Next
    End Sub
    ''' <summary>
    ''' Switches the testlet to the clicked sub-question. The show-answer toggle is reset and the
    ''' current options are removed while subqtype still names the old sub-question. The clicked
    ''' button is highlighted, the others reset, and the new sub-question is built.
    ''' </summary>
    Private Sub butestsimques_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        If butshowans.BackColor = Color.White Then
            butshowans.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
        Dim btnques As Button = CType(sender, Button)
        Dim strquestype As String = strQuestType
        If strquestype = "TL" Then
            cleartestsimansoption_controls()
            ' The button text, such as "2", is converted to the number 2.
            scsubqid = btnques.Text
            For i = 0 To nooftestqus - 1
                If scsubqid = Modcon.buttestsimques(i).Text Then
                    Modcon.buttestsimques(i).BackColor = Color.PaleGreen
                    Modcon.buttestsimques(i).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                Else
                    Modcon.buttestsimques(i).BackColor = Color.FromKnownColor(KnownColor.Control)
                    Modcon.buttestsimques(i).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                End If
            Next
            'for individual sub ques and option
            Call populatetestletsubquesandans(scsubqid)
        End If
    End Sub
    ''' <summary>
    ''' Loads sub-question sqid: its name (column 1) and type (column 2) from Testlet_ScsubQus, then
    ''' a label with the name under lblselquesnum, then its options. With no matching row, the
    ''' previous name and type stay in place.
    ''' </summary>
    Private Sub populatetestletsubquesandans(ByVal sqid As Integer)
        scsubqid = sqid
        Dim command As New OleDbCommand("select  * from Testlet_ScsubQus where Qid=" & gintqid & " and SubQid=" & sqid, con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        If reader.HasRows Then
            reader.Read()
            scsubqname = reader.Item(1)
            subqtype = reader.Item(2)
        End If
        reader.Close()

        ' lblsubqname
        Modcon.lbltestsimsubques = New Label
        Modcon.lbltestsimsubques.AutoSize = True
        Modcon.lbltestsimsubques.Size = New Size(39, 13)
        Modcon.lbltestsimsubques.Top = lblselquesnum.Top + lblselquesnum.Height + 25
        Modcon.lbltestsimsubques.Left = lblselquesnum.Left
        Modcon.lbltestsimsubques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        Modcon.lbltestsimsubques.Text = scsubqname
        panelansoption.Controls.Add(Modcon.lbltestsimsubques)
        Modcon.lbltestsimsubques.MaximumSize = New Size(panelansoption.Width - 50, 0)

        'options
        populatetestletsubquesansoption()

    End Sub
    ''' <summary>
    ''' Builds the options for the selected sub-question from Testlet_ScAns in AnsId order, as radio
    ''' buttons or check boxes by subqtype. Each option sits 15 pixels under the previous one, shows
    ''' the answer text and keeps the AnsId in Tag. A second query per option checks it when a
    ''' nonzero AnsSel is stored, so earlier choices reappear.
    ''' </summary>
    Private Sub populatetestletsubquesansoption()
        Dim grdo As OleDbDataReader
        Dim grchk As OleDbDataReader
        Dim cmd As OleDbCommand = New OleDbCommand("select * from Testlet_ScAns where Qid=" & gintqid & " and SubQid = " & scsubqid & " order by AnsId ", con)
        Dim command As OleDbCommand
        grdo = cmd.ExecuteReader
        ' Both arrays are cut back to a single slot, so this sub-question's options start at index
        ' 0.
        ReDim Modcon.rdotestsim(0)
        ReDim Modcon.chktestsim(0)
        Dim i As Integer = 0
        While grdo.Read()
            If subqtype = "S" Then
                ReDim Preserve Modcon.rdotestsim(i)
                Modcon.rdotestsim(i) = New RadioButton
                Modcon.rdotestsim(i).AutoSize = True
                Modcon.rdotestsim(i).BackColor = Color.Snow
                Modcon.rdotestsim(i).Size = New Size(100, 20)
                Modcon.rdotestsim(i).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                Modcon.rdotestsim(i).Left = Modcon.lbltestsimsubques.Left
                Modcon.rdotestsim(i).Text = grdo.Item(1)
                Modcon.rdotestsim(i).Tag = grdo.Item(0)
                panelansoption.Controls.Add(Modcon.rdotestsim(i))
                If i = 0 Then
                    Modcon.rdotestsim(i).Top = Modcon.lbltestsimsubques.Top + Modcon.lbltestsimsubques.Height + 15
                Else
                    Modcon.rdotestsim(i).Top = Modcon.rdotestsim(i - 1).Top + Modcon.rdotestsim(i - 1).Height + 15
                End If
                ' set as sel
                command = New OleDbCommand("select AnsSel from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and AnsId=" & grdo.Item(0) & " and AnsSel<>0", con)
                grchk = command.ExecuteReader
                If grchk.HasRows Then
                    grchk.Read()
                    Modcon.rdotestsim(i).Checked = True
                End If
                grchk.Close()
            ElseIf subqtype = "M" Then

                ReDim Preserve Modcon.chktestsim(i)
                Modcon.chktestsim(i) = New CheckBox
                Modcon.chktestsim(i).AutoSize = True
                Modcon.chktestsim(i).BackColor = Color.Snow
                Modcon.chktestsim(i).Size = New Size(87, 20)
                Modcon.chktestsim(i).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
                Modcon.chktestsim(i).Left = Modcon.lbltestsimsubques.Left
                Modcon.chktestsim(i).Text = grdo.Item(1)
                Modcon.chktestsim(i).Tag = grdo.Item(0)
                panelansoption.Controls.Add(Modcon.chktestsim(i))
                If i = 0 Then
                    Modcon.chktestsim(i).Top = Modcon.lbltestsimsubques.Top + Modcon.lbltestsimsubques.Height + 15
                Else
                    Modcon.chktestsim(i).Top = Modcon.chktestsim(i - 1).Top + Modcon.chktestsim(i - 1).Height + 15
                End If
                command = New OleDbCommand("select AnsSel from Testlet_ScAns where Qid=" & gintqid & " and SubQid=" & scsubqid & " and AnsId=" & grdo.Item(0) & " and AnsSel<>0", con)
                grchk = command.ExecuteReader
                If grchk.HasRows Then
                    grchk.Read()
                    Modcon.chktestsim(i).CheckState = CheckState.Checked
                End If
                grchk.Close()
            End If
            i = i + 1
        End While
        grdo.Close()
    End Sub
    ''' <summary>
    ''' When the user closes the form, it deletes the preview marker file, disposes the exhibit
    ''' image, closes the connection and disposes the form; other close reasons skip these steps.
    ''' </summary>
    Private Sub frmexam_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = e.Cancel
        Dim closeRsn As CloseReason = e.CloseReason

        Select Case closeRsn
            Case CloseReason.UserClosing
                checkfor_previewopened()
                ClearPictureBox()
                close_connection()
                Me.Dispose()
                Cancel = False
        End Select
    End Sub
    ''' <summary>
    ''' Disposes the exhibit image to free its memory, then clears the reference so the picture box
    ''' does not draw a disposed image.
    ''' </summary>
    Private Sub ClearPictureBox()

        If Not pictestletques.Image Is Nothing Then
            pictestletques.Image.Dispose()
            pictestletques.Image = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Closes con only when it exists and is open.
    ''' </summary>
    Private Sub close_connection()
        If Not con Is Nothing Then
            If con.State = ConnectionState.Open Then
                con.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes exampreview.txt from the application's folder when that file exists.
    ''' </summary>
    Private Sub checkfor_previewopened()

        Dim strfilepath = My.Application.Info.DirectoryPath
        Dim appPath As String = strfilepath & "\exampreview.txt"

        If System.IO.File.Exists(appPath) = True Then
            System.IO.File.Delete(appPath)

        End If
    End Sub
    ''' <summary>
    ''' Returns the QId with the lowest QuestIds.Index and stores that index as the current one. The
    ''' result of Read is not checked, so the table needs at least one row.
    ''' </summary>
    Private Function fetchcurqidandindex() As Short
        Dim command As New OleDbCommand("SELECT QId,Index FROM QuestIds ORDER BY Index ", con)
        Dim reader As OleDbDataReader = command.ExecuteReader
        reader.Read()
        fetchcurqidandindex = reader.Item(0)
        mintCurQuesInd = reader.Item(1)
        reader.Close()
    End Function

    ''' <summary>
    ''' Shows the first question when the form loads.
    ''' </summary>
    Private Sub frmexam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cQuesid As Short

        cQuesid = fetchcurqidandindex()
        procto_dispquesandansoption(cQuesid)

    End Sub

    ''' <summary>
    ''' Draws an inset dark green border inside the hotspot key overlay while it is visible on an HS
    ''' question.
    ''' </summary>
    Private Sub picdragdropcorans1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picdragdropcorans1.Paint
        If strQuestType = "HS" Then
            If picdragdropcorans1.Visible Then
                ControlPaint.DrawBorder(e.Graphics, picdragdropcorans1.DisplayRectangle, Color.DarkGreen, ButtonBorderStyle.Inset)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lays out an FB1 question by splitting its text on the eight-asterisk marker. Each non-empty
    ''' segment becomes a label followed by a 70-pixel box, placed left to right and wrapped at the
    ''' panel's edge or at a line break. A leading marker gets a box before the first label. The
    ''' last row's top and height end up in lblfillctltop and lblfillctlht.
    ''' </summary>
    Private Sub proctodisp_fillinblanktypeques1()
        'local var
        Dim leftindent As Integer
        Dim startptofirsttextbox As Integer
        Dim y As Integer
        Dim strline As String
        Dim strtext3 As String
        Dim i As Integer
        Dim arrsegments() As String
        Dim arraycontrolcnt, intlen2, lblcnt As Integer
        Dim command1 As OleDbCommand
        leftindent = 0
        startptofirsttextbox = 0
        arraycontrolcnt = 0
        intlen2 = 0
        y = panelques.Top + 10
        Intcountvbcrlf = 0
        lblfillctltop = 0
        lblfillctlht = 0
        lblcnt = 0
        command1 = New OleDbCommand("select QName from Questions where QID=" & gintqid & "and QType='FB1'", con)
        Dim objrec1 As OleDbDataReader = command1.ExecuteReader()
        objrec1.Read()
        strtext3 = objrec1.Item(0)
        Dim tmpstr As String = strtext3
        ' When the text opens with a marker, the first box goes at lblcaption's left before any
        ' label, and the first label follows 10 pixels to its right.
        If tmpstr.StartsWith("********") Then
            ReDim Preserve Modcon.txtfillans(arraycontrolcnt)
            Modcon.txtfillans(arraycontrolcnt) = New derivedTextBox
            panelques.Controls.Add(Modcon.txtfillans(arraycontrolcnt))
            Modcon.txtfillans(arraycontrolcnt).Width = 70
            Modcon.txtfillans(arraycontrolcnt).Visible = True
            Modcon.txtfillans(arraycontrolcnt).Text = ""
            Modcon.txtfillans(arraycontrolcnt).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
            Modcon.txtfillans(arraycontrolcnt).BackColor = Color.Snow
            leftindent = lblcaption.Left
            Modcon.txtfillans(arraycontrolcnt).Left = leftindent
            Modcon.txtfillans(arraycontrolcnt).Top = y
            leftindent = Modcon.txtfillans(arraycontrolcnt).Left + Modcon.txtfillans(arraycontrolcnt).Width + 10
            arraycontrolcnt = arraycontrolcnt + 1
        Else
            leftindent = lblcaption.Left
        End If
        ' "a********b" splits into "a" and "b"; a leading marker yields an empty first part, which
        ' the loop skips.
        arrsegments = tmpstr.Split(New String() {"********"}, StringSplitOptions.None)
        startptofirsttextbox = 0
        For Each s As String In arrsegments
            strline = s
            strtext3 = strline
            If strline <> "" Then
                ReDim Preserve Modcon.lblfilltypeques(lblcnt)
                Modcon.lblfilltypeques(lblcnt) = New Label
                intlen2 = Len(strline)
                Modcon.lblfilltypeques(lblcnt).Size = New Size(intlen2, intlen2)
                Modcon.lblfilltypeques(lblcnt).AutoSize = True
                Modcon.lblfilltypeques(lblcnt).Visible = True

                Modcon.lblfilltypeques(lblcnt).Text = strline
                panelques.Controls.Add(Modcon.lblfilltypeques(lblcnt))
                Modcon.lblfilltypeques(lblcnt).MaximumSize = New Size(panelques.Width - 50, 0)

                ' The font is set before the width test. A label that would pass the panel's right
                ' edge, or a segment containing a line break, starts a new row at lblcaption's
                ' left, one row height plus 10 pixels lower.
                Modcon.lblfilltypeques(lblcnt).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)

                'For the label first set the left and top
                If Modcon.lblfilltypeques(lblcnt).Width + leftindent > panelques.Width Then
                    leftindent = lblcaption.Left
                    y = y + startptofirsttextbox + 10
                Else
                    If strtext3.Contains(vbCrLf) Then
                        leftindent = lblcaption.Left
                        y = y + startptofirsttextbox + 10
                    End If
                End If
                Modcon.lblfilltypeques(lblcnt).Left = leftindent
                Modcon.lblfilltypeques(lblcnt).Top = y
                leftindent = leftindent + Modcon.lblfilltypeques(lblcnt).Width
                startptofirsttextbox = Modcon.lblfilltypeques(lblcnt).Height

                ReDim Preserve Modcon.txtfillans(arraycontrolcnt)
                Modcon.txtfillans(arraycontrolcnt) = New derivedTextBox
                panelques.Controls.Add(Modcon.txtfillans(arraycontrolcnt))
                Modcon.txtfillans(arraycontrolcnt).Width = 70
                Modcon.txtfillans(arraycontrolcnt).Visible = True
                Modcon.txtfillans(arraycontrolcnt).Text = ""
                Modcon.txtfillans(arraycontrolcnt).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
                Modcon.txtfillans(arraycontrolcnt).BackColor = Color.Snow

                ' A box that would reach within 50 pixels of the right edge starts a new row, 10
                ' pixels in from lblcaption.
                If Modcon.txtfillans(arraycontrolcnt).Width + leftindent >= panelques.Width - 50 Then
                    leftindent = lblcaption.Left + 10
                    y = y + startptofirsttextbox + 10
                End If
                Modcon.txtfillans(arraycontrolcnt).Left = leftindent
                ' A segment containing a line break puts its box 10 pixels under the row top; any
                ' other segment puts it 5 pixels above.
                If strtext3.Contains(vbCrLf) Then
                    Modcon.txtfillans(arraycontrolcnt).Top = y + 10
                Else
                    Modcon.txtfillans(arraycontrolcnt).Top = y - 5
                End If


                leftindent = leftindent + Modcon.txtfillans(arraycontrolcnt).Width
                startptofirsttextbox = Modcon.txtfillans(arraycontrolcnt).Height
                lblfillctltop = y
                lblfillctlht = startptofirsttextbox
                lblcnt = lblcnt + 1
                arraycontrolcnt = arraycontrolcnt + 1
                Intcountvbcrlf = Intcountvbcrlf + 1
            End If
        Next
        panelques.Visible = True
        proctoset_tablepanellayoutdef()
        fetchexhibitforfillinblanktypeques()
    End Sub
    ''' <summary>
    ''' Lays out an FB1 question line by line. Each line of the question text goes to
    ''' displaythestring with its line number, which turns words into labels and markers into answer
    ''' boxes, sharing the layout cursor across lines. The exhibit is then placed under the last
    ''' row.
    ''' </summary>
    Private Sub proctodisp_fillinblanktypeques()
        ' The cursor starts 10 pixels under the panel's top, at lblcaption's left.
        ctrltop = panelques.Top + 10
        ctrlleft = lblcaption.Left
        Dim cnt As Short = 0
        IntDragNo = 0
        'lblcnt
        intlblcnt = 0
        Dim command As OleDbCommand = New OleDbCommand("select QName from Questions where QID=" & gintqid & "and QType='FB1'", con)
        Dim objrec1 As OleDbDataReader = command.ExecuteReader()
        objrec1.Read()
        Dim strt As Short
        Dim strline As String
        Dim strtext3 As String = objrec1.Item(0)
        Dim strans As String = strtext3
        While strans <> ""
            'select first line
            strt = InStr(1, strans, vbCrLf)
            ' For "Ab" & vbCrLf & "Cd", the first line is "Ab" and the rest starts at the line
            ' feed before "Cd"; displaythestring strips that line feed.
            strline = Mid(strans, 1, IIf(strt = 0, Len(strans), strt - 1))
            'display ctl
            displaythestring(Trim(strline), cnt)
            If strt > 0 Then
                strans = Mid(strans, strt + 1)
                ' A cnt above 0 tells displaythestring to start a new row.
                cnt = cnt + 1
            Else
                strans = ""
            End If
        End While
        panelques.Visible = True
        proctoset_tablepanellayoutdef()
        fetchexhibitforfillinblanktypeques()
    End Sub
    ''' <summary>
    ''' Turns one line of text into controls. Each word becomes a label placed after the previous
    ''' control, and each marker becomes a 250×20 borderless box. A control that would come within
    ''' 50 pixels of the right edge wraps to a new row, 25 pixels plus the last control's height
    ''' lower. For lines after the first, the first control also starts a new row at lblcaption's
    ''' left. "Age ******** years" gives a label, a box and a label.
    ''' </summary>
    Private Sub displaythestring(ByRef strline As String, ByRef ctrlindex As Short)
        Dim temp As String
        Dim intmarkpos As Integer = 0
        Dim varbit As Integer = 0
        Dim mastertxt As String = strline
        ' Carriage returns and line feeds left over from the line split are removed.
        mastertxt = mastertxt.Replace(vbCr, "")
        mastertxt = mastertxt.Replace(vbLf, "")
        ' Each marker is set apart as its own word, so text around it becomes separate words.
        mastertxt = mastertxt.Replace("********", " ******** ")
        ' The two trailing spaces make Split return at least three parts, so UBound > 0 holds even
        ' for an empty line or a single word. Example: "Name" splits into "Name", "", "".
        mastertxt = mastertxt & Space(2)
        Dim arrayStrings() As String
        arrayStrings = Split(mastertxt, " ")
        If UBound(arrayStrings) > 0 Then
            For i As Integer = 0 To UBound(arrayStrings)
                temp = arrayStrings(i)
                intmarkpos = InStr(temp, "********")
                If intmarkpos > 0 Then
                    While True
                        ReDim Preserve Modcon.txtfillans(IntDragNo)

                        Modcon.txtfillans(IntDragNo) = New derivedTextBox
                        panelques.Controls.Add(Modcon.txtfillans(IntDragNo))
                        Modcon.txtfillans(IntDragNo).Width = 250
                        Modcon.txtfillans(IntDragNo).Height = 20
                        Modcon.txtfillans(IntDragNo).Visible = True
                        Modcon.txtfillans(IntDragNo).Text = ""
                        'textbox left and top
                        If Modcon.txtfillans(IntDragNo).Width + ctrlleft >= panelques.Width - 50 Then
                            ctrlleft = lblcaption.Left + 10
                            ctrltop = ctrltop + ctrlheight + 25
                        Else
                            ' varbit makes only the first control of a later line start a new row;
                            ' the rest follow on the same row.
                            If ctrlindex > 0 And varbit = 0 Then
                                ctrlleft = lblcaption.Left
                                ctrltop = ctrltop + ctrlheight + 25
                                varbit = varbit + 1
                            End If
                        End If

                        Modcon.txtfillans(IntDragNo).Left = ctrlleft
                        Modcon.txtfillans(IntDragNo).Top = ctrltop
                        ctrlleft = ctrlleft + Modcon.txtfillans(IntDragNo).Width + 10
                        ctrlheight = Modcon.txtfillans(IntDragNo).Height
                        Modcon.txtfillans(IntDragNo).BackColor = Color.Snow
                        ' Multiline lets long answers wrap inside the fixed box, and the
                        ' TextChanged handler adds a scroll bar when the text overflows.
                        Modcon.txtfillans(IntDragNo).Multiline = True
                        Modcon.txtfillans(IntDragNo).TextAlign = HorizontalAlignment.Center
                        Modcon.txtfillans(IntDragNo).ForeColor = Color.FromKnownColor(KnownColor.ControlText)

                        Modcon.txtfillans(IntDragNo).BorderStyle = System.Windows.Forms.BorderStyle.None
                        Modcon.txtfillans(IntDragNo).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
                        AddHandler Modcon.txtfillans(IntDragNo).TextChanged, AddressOf txtfillans_TextChanged
                        Modcon.txtfillans(IntDragNo).BringToFront()

                        ' The eight marker characters are cut off. If another marker remains in
                        ' the same word, the text before it is dropped and the loop adds another
                        ' box.
                        temp = Mid(temp, intmarkpos + 8)
                        IntDragNo = IntDragNo + 1
                        'for label control
                        intmarkpos = InStr(temp, "********")

                        If intmarkpos > 0 Then
                            temp = Mid(temp, intmarkpos + 8)
                        Else

                            Exit While
                        End If
                    End While
                End If
                ' Text left after the markers, or a word without any, becomes a label; empty words
                ' from runs of spaces create nothing.
                If temp <> "" Then
                    'create label control
                    'add to the panel
                    'text to display will be from temp
                    'left and top will be below textbox ctl
                    ReDim Preserve Modcon.lblfilltypeques(intlblcnt)
                    Modcon.lblfilltypeques(intlblcnt) = New Label
                    panelques.Controls.Add(Modcon.lblfilltypeques(intlblcnt))
                    Modcon.lblfilltypeques(intlblcnt).Visible = True
                    Modcon.lblfilltypeques(intlblcnt).AutoSize = True

                    Modcon.lblfilltypeques(intlblcnt).Text = Modcon.lblfilltypeques(intlblcnt).Text & IIf(ctrlindex = 0, temp, Mid(temp, 1))
                    Modcon.lblfilltypeques(intlblcnt).MaximumSize = New Size(panelques.Width - 50, 0)

                    ' The font is set before the width test below, so the measured width matches
                    ' the label as drawn.
                    Modcon.lblfilltypeques(intlblcnt).Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)

                    'For the label 
                    If Modcon.lblfilltypeques(intlblcnt).Width + ctrlleft > panelques.Width - 50 Then
                        ctrlleft = lblcaption.Left
                        ctrltop = ctrltop + ctrlheight + 25
                    Else
                        If ctrlindex > 0 And varbit = 0 Then
                            ctrlleft = lblcaption.Left
                            ctrltop = ctrltop + ctrlheight + 25
                            varbit = varbit + 1
                        End If
                    End If
                    Modcon.lblfilltypeques(intlblcnt).Left = ctrlleft
                    Modcon.lblfilltypeques(intlblcnt).Top = ctrltop
                    ' Word labels follow one another with no added gap, while boxes leave 10
                    ' pixels after themselves.
                    ctrlleft = ctrlleft + Modcon.lblfilltypeques(intlblcnt).Width
                    ctrlheight = Modcon.lblfilltypeques(intlblcnt).Height
                    intlblcnt = intlblcnt + 1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rechecks the scroll bars each time a box's text changes.
    ''' </summary>
    Private Sub txtfillans_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        adding_textscrollbar()
    End Sub
    ''' <summary>
    ''' Gives each FB1 box a vertical scroll bar when its text, wrapped at the box's width, is
    ''' taller than the box, and removes the bar otherwise. Text measuring 34 pixels tall in a
    ''' 20-pixel box gets the bar.
    ''' </summary>
    Private Sub adding_textscrollbar()
        Dim i As Integer
        Dim txtsize As Size
        For i = 0 To UBound(Modcon.txtfillans)
            txtsize = TextRenderer.MeasureText(Modcon.txtfillans(i).Text, Modcon.txtfillans(i).Font, New Size(Modcon.txtfillans(i).Width, Integer.MaxValue), TextFormatFlags.TextBoxControl Or TextFormatFlags.WordBreak)
            Try
                ' A failure for one box is ignored, so the remaining boxes are still checked.
                Modcon.txtfillans(i).ScrollBars = If(txtsize.Height > Modcon.txtfillans(i).Height, ScrollBars.Vertical, ScrollBars.None)
            Catch ex As Exception
            End Try
        Next
    End Sub
End Class

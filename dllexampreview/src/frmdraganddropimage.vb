' Runs a drag-and-drop image question for the question id in gintqid, reading and writing through
' the OLE DB connection con. Loading the form reads the question text and image, places up to 12
' hidden drop-target labels over the image at positions from the Coordinates table, gives the
' answer options a shuffled order stored in AnsRnd, and lays the options out as a grid in
' panelanswer. Dragging an option label onto a target copies its text, Tag and colour to the
' target. The Show Answer button switches between filling the targets with the correct answers and
' resetting them. The label arrays are shared form state, built during load and read by the later
' handlers.
Option Explicit On

Imports System.Data.OleDb
Imports System.IO
Public Class frmdraganddropimage
    ''' <summary>
    ''' Explanation text read by proctocheckforexplanation; the value "NA" means there is none, and
    ''' butexpln_Click passes this text to the flash card form.
    ''' </summary>
    Dim strExpln As String
    ''' <summary>
    ''' Drop targets over the image. ReDim(12) gives 13 slots, but only indexes 0 to 11 get labels,
    ''' so loops that stop at UBound - 1 visit exactly the created ones.
    ''' </summary>
    Dim lbldragans() As Label
    ''' <summary>
    ''' Tops of the question controls, grown one slot at a time with ReDim Preserve; setdefval must
    ''' allocate it before disp_question writes to it.
    ''' </summary>
    Dim intctltops() As Integer
    Dim conf_file As String
    ''' <summary>
    ''' Draggable answer options in panelanswer, using the same 13-slot array with 12 created labels
    ''' as lbldragans.
    ''' </summary>
    Dim lbldragtype1ansoption() As Label
    Dim intlblcoranstops() As Integer
    Dim lblcorans() As Label
    Dim intlblansopttops() As Integer
    Dim intlblansoptleft() As Integer

    Dim strhtmlpath As String

    ''' <summary>
    ''' Runs only when the user closes the form. The image is released before Dispose so its bitmap
    ''' memory is freed along with the form.
    ''' </summary>
    Private Sub frmdraganddropimage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel As Boolean
        Dim reason As CloseReason
        cancel = e.Cancel
        reason = e.CloseReason
        If reason = CloseReason.UserClosing Then
            ClearPictureBox()
            Me.Dispose()
            cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Disposing the Image frees its GDI+ bitmap at once; setting the property to Nothing
    ''' afterwards keeps the box from drawing a disposed image.
    ''' </summary>
    Private Sub ClearPictureBox()
        If PicboxQuestion.Image IsNot Nothing Then
            PicboxQuestion.Image.Dispose()
            PicboxQuestion.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Order matters: setdefval allocates the arrays that disp_question writes into, and
    ''' disp_question goes on to build the targets and the options.
    ''' </summary>
    Private Sub frmdraganddropimage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblQuesIdValue.Text = gintqid
        setdefval()
        disp_question()
        strhtmlpath = ""

        proctocheckforexplanation()


    End Sub
    ''' <summary>
    ''' Shows the explanation button unless the stored Expln for this DT1 question is exactly "NA".
    ''' </summary>
    Private Sub proctocheckforexplanation()
        Dim recstExpln As OleDbCommand
        Dim rstExpln As OleDbDataReader
        recstExpln = New OleDbCommand("SELECT Expln FROM Questions where QId = " & gintqid & " and QType='DT1'", con)
        rstExpln = recstExpln.ExecuteReader
        rstExpln.Read()
        strExpln = CStr(rstExpln("Expln"))
        If strExpln <> "NA" Then
            butexpln.Visible = True
        Else
            butexpln.Visible = False
        End If

        rstExpln.Close()

    End Sub
    Private Sub setdefval()
        butexhibit.Enabled = False
        ' Each array gets a single slot at index 0, so the first write in disp_question has
        ' somewhere to go.
        ReDim intctltops(0), intlblansoptleft(0), intlblcoranstops(0), intlblansopttops(0)
    End Sub
    ''' <summary>
    ''' Reads the question row. When no row exists, the label and image are left as they are, but
    ''' the targets and options are still built.
    ''' </summary>
    Private Sub disp_question()
        Dim recst As OleDbCommand
        Dim rst As OleDbDataReader
        Dim strimgpath As String = ""
        recst = New OleDbCommand("select * from Type1ImagePath where Qid=" & gintqid, con)
        rst = recst.ExecuteReader
        If rst.HasRows Then
            rst.Read()
            lblQuestion.Text = CStr(rst("QName"))
            strimgpath = CStr(rst("ImgPathType1"))
            ' A maximum height of 0 means no height limit, so the auto-sizing label wraps inside
            ' the panel with a 30 px margin and grows downward.
            lblQuestion.MaximumSize = New Size(panelquestion.Width - 30, 0)
            ' Stores the label top in the last slot, then adds a slot for the picture box. For
            ' example, after setdefval the length is 1: the label top goes to index 0, the array
            ' grows to 2, and the picture box top goes to index 1.
            intctltops(UBound(intctltops)) = lblQuestion.Top
            ReDim Preserve intctltops(UBound(intctltops) + 1)
            add_imgeto_picbox(strimgpath)
            ' AutoSize makes the box match the image's pixel size, so target coordinates, which
            ' are relative to the box, line up with the image pixels.
            PicboxQuestion.SizeMode = PictureBoxSizeMode.AutoSize
            PicboxQuestion.Top = lblQuestion.Top + lblQuestion.Height + 25
            intctltops(UBound(intctltops)) = PicboxQuestion.Top
            conf_file = CStr(rst("conf_filepath"))
        End If
        rst.Close()
        create_labelforans()

        dispdragtypeansoption()

    End Sub
    ''' <summary>
    ''' The full path is gstrpath followed by the stored relative path. Image.FromStream needs its
    ''' stream open for as long as the image lives, so the image is copied into a new Bitmap and the
    ''' file is closed when the Using blocks end.
    ''' </summary>
    Private Sub add_imgeto_picbox(ByVal strimgpath As String)
        Dim strimgfilpath As String
        Dim img As Image
        strimgfilpath = gstrpath & strimgpath
        Using fs As Stream = File.OpenRead(strimgfilpath)
            Using imgtmp As Image = Image.FromStream(fs)
                img = New Bitmap(imgtmp)
            End Using
        End Using
        PicboxQuestion.Image = img
    End Sub


    ''' <summary>
    ''' Sets the picture box size from its visible PictureBox row in Coordinates. Size is left
    ''' unchanged when no row matches.
    ''' </summary>
    Private Sub proctosetpicboxwidthandheight()
        Dim rst As OleDbDataReader
        Dim recst As OleDbCommand
        recst = New OleDbCommand("select * from Coordinates where QID=" & gintqid & " and Ctltype='PictureBox' and Ctlvisible=Yes", con)
        rst = recst.ExecuteReader
        rst.Read()
        If rst.HasRows Then
            PicboxQuestion.Width = CInt(rst("CtlWidth"))
            PicboxQuestion.Height = CInt(rst("CtlHeight"))
        End If
        rst.Close()
    End Sub


    ''' <summary>
    ''' Targets are children of PicboxQuestion, so their Top and Left are measured from the image's
    ''' corner. They start hidden until dispansboxes positions them.
    ''' </summary>
    Private Sub create_labelforans()
        ReDim lbldragans(12)
        For i As Integer = 0 To 11
            lbldragans(i) = New Label()
            lbldragans(i).Name = "lbldrag" & (i + 1)
            lbldragans(i).AutoSize = True
            lbldragans(i).BorderStyle = BorderStyle.FixedSingle
            lbldragans(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular)
            lbldragans(i).BackColor = Color.Pink
            lbldragans(i).Visible = False
            PicboxQuestion.Controls.Add(lbldragans(i))
        Next
        dispansboxes()
    End Sub
    ''' <summary>
    ''' Visible Label rows are matched to targets in the order the reader returns them, starting at
    ''' index 0. Only these targets get AllowDrop and the drag handlers.
    ''' </summary>
    Private Sub dispansboxes()
        Dim rst As OleDbDataReader
        Dim recst As OleDbCommand
        Dim i As Integer = 0

        recst = New OleDbCommand("select * from coordinates where Qid=" & gintqid & "and Ctltype='Label' and CtlVisible= yes", con)
        rst = recst.ExecuteReader
        While rst.Read
            lbldragans(i).Visible = True
            lbldragans(i).Top = CInt(rst("CtlTop"))
            lbldragans(i).Left = CInt(rst("CtlLeft"))
            lbldragans(i).Width = CInt(rst("CtlWidth"))
            lbldragans(i).Height = CInt(rst("CtlHeight"))
            lbldragans(i).Text = "PlaceHolder"

            lbldragans(i).AllowDrop = True

            AddHandler lbldragans(i).DragDrop, AddressOf lbldragans_dragdrop
            AddHandler lbldragans(i).DragEnter, AddressOf lbldragans_dragenter

            i = i + 1
        End While
        rst.Close()
    End Sub
    ''' <summary>
    ''' Accepts only drags that carry a Label object, as started by the option MouseDown handler.
    ''' Copy matches the only effect DoDragDrop allows; any other data is refused with None.
    ''' </summary>
    Private Sub lbldragans_dragenter(ByVal sender As Object, ByVal e As DragEventArgs)

        Dim lbl As Label
        lbl = DirectCast(sender, Label)
        If (e.Data.GetDataPresent(GetType(Label))) Then
            e.Effect = DragDropEffects.Copy
            lbl.BorderStyle = BorderStyle.FixedSingle
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub
    ''' <summary>
    ''' The source label stays in the answer panel, so one option can be dropped on several targets.
    ''' Its Tag, the option's AnsSrNo, travels with the text.
    ''' </summary>
    Private Sub lbldragans_dragdrop(ByVal sender As Object, ByVal e As DragEventArgs)

        Dim lblsource As Label, strans As String, lbltarget As Label
        lblsource = DirectCast(e.Data.GetData(GetType(Label)), Label)
        strans = lblsource.Text
        lbltarget = DirectCast(sender, Label)
        lbltarget.BorderStyle = BorderStyle.FixedSingle
        lbltarget.Text = strans
        lbltarget.Tag = lblsource.Tag
        lbltarget.BackColor = lblsource.BackColor
        lbltarget.AutoSize = True


    End Sub
    ''' <summary>
    ''' Gets the min and max visible AnsSrNo, then checks only the first row's AnsRnd. When that is
    ''' null or 0, a fresh permutation is drawn and stored; otherwise the stored order is reused, so
    ''' the shuffle persists between openings.
    ''' </summary>
    Private Sub dispdragtypeansoption()
        Dim recst As OleDbCommand
        Dim rst As OleDbDataReader
        ' The slots start at zero, and no draw is zero while minansno is at least 1, so 0 marks a
        ' slot not yet filled.
        Dim ansnos(12) As Short
        Dim minansno As Short, maxansno As Short
        Dim i As Short
        recst = New OleDbCommand("select min(AnsSrNo),max(AnsSrNo) from DragDropType1 where QID=" & gintqid & " and AnsCtlVisible=yes", con)
        rst = recst.ExecuteReader
        rst.Read()
        minansno = CShort(rst(0))
        maxansno = CShort(rst(1))
        rst.Close()
        recst = New OleDbCommand("select * from DragDropType1 where QID=" & gintqid & " and AnsCtlVisible=yes", con)
        rst = recst.ExecuteReader
        If rst.HasRows Then
            Dim rnd_no As Short
            rst.Read()
            If IIf(IsDBNull(rst("AnsRnd")), 0, rst("AnsRnd")) = 0 Then
                Dim j As Short
                ' Index i runs from minansno - 1 to maxansno - 1. For example, min 1 and max 4
                ' fill ansnos(0) to ansnos(3).
                For i = minansno - 1 To maxansno - 1
dupli_val:
                    Randomize()
                    ' Rnd() is in [0,1), so this draws an integer from minansno to maxansno
                    ' inclusive. For example, with min 1 and max 4, Int(4 * Rnd() + 1) gives 1 to
                    ' 4. One pass is made for each number from min to max, so it assumes the
                    ' visible AnsSrNo have no gaps; otherwise a hidden row's number can be drawn.
                    rnd_no = CShort(Int((maxansno - minansno + 1) * Rnd() + minansno))
                    ' If the drawn number is already in ansnos(0..max-1), the code draws again
                    ' through the GoTo. The last pass keeps retrying until it hits the single
                    ' unused number.
                    For j = 0 To maxansno - 1
                        If rnd_no = ansnos(j) Then GoTo dupli_val
                    Next j
                    ansnos(i) = rnd_no
                    Try
                        ' The row whose AnsSrNo is i + 1 gets ansnos(i) as its AnsRnd. A failed
                        ' update shows a message, and the loop goes on.
                        recst = New OleDbCommand("Update DragDropType1 set AnsRnd =" & ansnos(i) & " where QID=" & gintqid & " and AnsSrNo=" & i + 1 & "and AnsCtlVisible=yes", con)
                        recst.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("Error in opening the recorset objct")
                    End Try
                Next i
            End If
        End If
        rst.Close()
        create_lblansoptionctlfordragtypeques()
    End Sub
    ''' <summary>
    ''' For each visible row, loads the row whose AnsSrNo equals that row's AnsRnd, which lists the
    ''' answers in shuffled order. j advances only when an option is shown, so the shown options
    ''' fill the array from index 0.
    ''' </summary>
    Private Sub create_lblansoptionctlfordragtypeques()
        Dim rst As OleDbDataReader
        Dim recst As OleDbCommand
        Dim rstansoption As OleDbDataReader
        Dim recstansoption As OleDbCommand
        Dim rnd_no As Short, j As Short
        j = 0
        create_labelforansoption()
        recst = New OleDbCommand("select * from DragDropType1 where Qid=" & gintqid & " and AnsCtlVisible=yes", con)
        rst = recst.ExecuteReader
        While rst.Read
            rnd_no = CShort(rst("AnsRnd"))
            recstansoption = New OleDbCommand("select AnsSrNo,Answer from DragDropType1 where AnsSrNo=" & rnd_no & "and QID=" & gintqid & " and AnsCtlVisible=yes", con)
            rstansoption = recstansoption.ExecuteReader
            rstansoption.Read()
            ' Column 1 is Answer. Text already on an option label is skipped, so a repeated answer
            ' text appears once.
            If checkforcaption(CStr(rstansoption(1))) = False Then
                lbldragtype1ansoption(j).Visible = True
                lbldragtype1ansoption(j).Text = CStr(rstansoption("Answer"))
                ' Holds the option's AnsSrNo, which lbldragans_dragdrop copies onto the target.
                lbldragtype1ansoption(j).Tag = rstansoption("AnsSrNo")
                j = CShort(j + 1)
            Else
                lbldragtype1ansoption(j).Visible = False
            End If
            rstansoption.Close()
        End While
        rst.Close()
        setthelocation()
    End Sub
    ''' <summary>
    ''' Creates 12 hidden plum labels in panelanswer. MouseDown starts a drag, and GiveFeedback sets
    ''' the cursor.
    ''' </summary>
    Private Sub create_labelforansoption()
        ReDim lbldragtype1ansoption(12)
        For i As Integer = 0 To 11
            lbldragtype1ansoption(i) = New Label()
            lbldragtype1ansoption(i).Name = "lbldragtype1ansoption" & (i + 1)
            lbldragtype1ansoption(i).Visible = False
            lbldragtype1ansoption(i).AutoSize = True
            lbldragtype1ansoption(i).BorderStyle = BorderStyle.FixedSingle
            lbldragtype1ansoption(i).Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular)
            lbldragtype1ansoption(i).BackColor = Color.Plum
            panelanswer.Controls.Add(lbldragtype1ansoption(i))
            AddHandler lbldragtype1ansoption(i).MouseDown, AddressOf lbldragtype1ansoption_mousedown
            AddHandler lbldragtype1ansoption(i).GiveFeedback, AddressOf lbldragtype1ansoption_givefeedback
        Next
    End Sub
    Private Sub lbldragtype1ansoption_mousedown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim lbl As Label
        lbl = DirectCast(sender, Label)
        ' The label itself is the drag data, which is why the drop targets test for
        ' GetType(Label). The call blocks until the drag ends.
        lbl.DoDragDrop(lbl, DragDropEffects.Copy)
    End Sub
    Private Sub lbldragtype1ansoption_givefeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs)
        e.UseDefaultCursors = False
        ' Because DoDragDrop allows only Copy, Effect never includes Move here, so the hand cursor
        ' is the one shown.
        If ((e.Effect And DragDropEffects.Move) = DragDropEffects.Move) Then
            Cursor.Current = New Cursor(Me.Icon.Handle)
        Else
            Cursor.Current = Cursors.Hand
        End If
    End Sub
    ''' <summary>
    ''' Returns True when any of the 12 created option labels has trimmed text equal to strcaption.
    ''' The caption itself is not trimmed.
    ''' </summary>
    Private Function checkforcaption(ByRef strcaption As String) As Boolean
        Dim i As Short
        Dim strcheckcaption As String
        strcheckcaption = lbldragtype1ansoption(0).Text
        checkforcaption = False
        For i = 0 To UBound(lbldragtype1ansoption) - 1
            If Trim(lbldragtype1ansoption(i).Text) = strcaption Then
                checkforcaption = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Arranges options three per row, starting at left 23 and top 12, with 10 px gaps. For
    ''' example, option 1's Left is option 0's Left plus its Width plus 10, and option 3 starts a
    ''' new row at option 0's Top + Height + 10.
    ''' </summary>
    Private Sub setthelocation()
        Dim lefts As Integer
        Dim tops As Integer
        lefts = 23
        tops = 12
        For i As Integer = 0 To 11
            If i = 0 Then
                lbldragtype1ansoption(i).Left = lefts
                lbldragtype1ansoption(i).Top = tops
            Else
                If i Mod 3 = 0 Then
                    tops = lbldragtype1ansoption(i - 3).Top + lbldragtype1ansoption(i - 3).Height + 10
                    lbldragtype1ansoption(i).Left = lefts
                    lbldragtype1ansoption(i).Top = tops
                Else
                    lbldragtype1ansoption(i).Left = lbldragtype1ansoption(i - 1).Left + lbldragtype1ansoption(i - 1).Width + 10
                    lbldragtype1ansoption(i).Top = tops
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' For each row with a nonzero Dispcoranssrno, looks up the answer whose AnsSrNo equals that
    ''' row's AnsSel (column 2) and puts it on target AnsSrNo - 1, restoring saved selections.
    ''' </summary>
    Private Sub dispdragtypeansselected()
        Dim recst As OleDbCommand
        Dim rst As OleDbDataReader
        Dim rstans As OleDbDataReader
        Dim recstans As OleDbCommand
        recst = New OleDbCommand("select AnsSrNo,Answer,AnsSel,Dispcoranssrno from DragDropType1 where QID=" & gintqid & " and Dispcoranssrno<>0 order by AnsSrNo", con)
        rst = recst.ExecuteReader
        While rst.Read
            recstans = New OleDbCommand("select Answer from DragDropType1 where QID=" & gintqid & "and AnsSrNo= " & rst(2), con)
            rstans = recstans.ExecuteReader
            If rstans.HasRows Then
                rstans.Read()
                lbldragans(CInt(rst("AnsSrNo") - 1)).Text = CStr(rstans("Answer"))
                lbldragans(CInt(rst("AnsSrNo") - 1)).Tag = rst("AnsSel")

            End If
            rstans.Close()
        End While
        rst.Close()


    End Sub
    ''' <summary>
    ''' Returns False at the first row where AnsSel differs from Dispcoranssrno; with no such row,
    ''' or no rows at all, it returns True.
    ''' </summary>
    Private Function checkanscor() As Boolean
        Dim cmd As OleDbCommand, rstans As OleDbDataReader
        checkanscor = True
        cmd = New OleDbCommand("SELECT dispcoranssrno,AnsSel FROM DragDropType1 where QId = " & gintqid & " and dispcoranssrno<>0", con)
        rstans = cmd.ExecuteReader
        While rstans.Read
            If rstans("Dispcoranssrno") <> rstans("AnsSel") Then
                checkanscor = False
                Exit While
            End If
        End While
        rstans.Close()
    End Function
    ''' <summary>
    ''' Writes the correct answers into lblcorans in AnsSrNo order, starting at index 0.
    ''' </summary>
    Private Sub displaycorans()
        Dim recst As OleDbCommand
        Dim rst As OleDbDataReader
        Dim i As Integer = 0
        recst = New OleDbCommand("select Answer from DragDropType1 where Qid=" & gintqid & " and Dispcoranssrno <>0 order by AnsSrNo", con)
        rst = recst.ExecuteReader()
        While rst.Read()
            lblcorans(i).Text = CStr(rst("Answer"))
            lblcorans(i).AutoSize = True
            lblcorans(i).BackColor = Color.PaleGreen
            i = i + 1
        End While
        rst.Close()
    End Sub
    Private Sub butexpln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexpln.Click
        Dim frm As frmhtmlflashcard
        frm = New frmhtmlflashcard(strExpln)
        frm.ShowDialog()
        frm.Text = "Flash Card"
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Focusing the panel on mouse enter sends wheel events to it.
    ''' </summary>
    Private Sub panelquestion_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelquestion.MouseEnter
        panelquestion.Focus()
    End Sub
    ''' <summary>
    ''' Each wheel notch scrolls 2 units, clamped between the scroll bar's Minimum and Maximum; a
    ''' positive Delta scrolls up.
    ''' </summary>
    Private Sub panelquestion_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelquestion.MouseWheel
        If e.Delta > 0 Then
            If ((panelquestion.VerticalScroll.Value - 2) >= panelquestion.VerticalScroll.Minimum) Then
                panelquestion.VerticalScroll.Value -= 2
            Else
                panelquestion.VerticalScroll.Value = panelquestion.VerticalScroll.Minimum
            End If
        Else
            If ((panelquestion.VerticalScroll.Value + 2) <= panelquestion.VerticalScroll.Maximum) Then
                panelquestion.VerticalScroll.Value += 2
            Else
                panelquestion.VerticalScroll.Value = panelquestion.VerticalScroll.Maximum
            End If
        End If
    End Sub
    Private Sub panelanswer_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelanswer.MouseEnter
        panelanswer.Focus()
    End Sub

    ''' <summary>
    ''' Same wheel scrolling as panelquestion, applied to the answer panel.
    ''' </summary>
    Private Sub panelanswer_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelanswer.MouseWheel
        If e.Delta > 0 Then
            If ((panelanswer.VerticalScroll.Value - 2) >= panelanswer.VerticalScroll.Minimum) Then
                panelanswer.VerticalScroll.Value -= 2
            Else
                panelanswer.VerticalScroll.Value = panelanswer.VerticalScroll.Minimum
            End If
        Else
            If ((panelanswer.VerticalScroll.Value + 2) <= panelanswer.VerticalScroll.Maximum) Then
                panelanswer.VerticalScroll.Value += 2
            Else
                panelanswer.VerticalScroll.Value = panelanswer.VerticalScroll.Maximum
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pairs the i-th visible row with target i, and stores AnsSel for AnsSrNo i + 1. The value is
    ''' 0 for a "Placeholder" target, the row's own AnsSrNo when the target text equals the row's
    ''' Answer, and otherwise the number in the dropped option's Tag.
    ''' </summary>
    Private Sub saveansselected()
        Dim recstans As OleDbCommand
        Dim i As Short = 0
        Dim rsset As OleDbDataReader

        Dim anssel As Short, uans As String, sans As String
        Dim ubnd_Answer As Integer = UBound(lbldragans)
        recstans = New OleDbCommand("Select AnsSrNo,Answer from DragDropType1 where QID=" & gintqid & " and AnsCtlVisible=yes", con)
        rsset = recstans.ExecuteReader
        If rsset.HasRows Then
            While rsset.Read
                If i < ubnd_Answer Then
                    ' Val of an empty or missing Tag gives 0.
                    anssel = CShort(Val(lbldragans(i).Tag))
                    sans = Trim(lbldragans(i).Text)
                    uans = CStr(rsset("Answer"))
                    If lbldragans(i).Text = "Placeholder" Then
                        recstans = New OleDbCommand("update DragDropType1 set AnsSel = 0 where QID=" & gintqid & " and AnsSrNo=" & i + 1, con)
                        recstans.ExecuteNonQuery()
                    ElseIf sans = uans Then
                        recstans = New OleDbCommand("update DragDropType1 set AnsSel=" & rsset("AnsSrNo") & " where QID=" & gintqid & " and AnsSrNo=" & i + 1, con)
                        recstans.ExecuteNonQuery()
                    ElseIf sans <> rsset("Answer") Then
                        recstans = New OleDbCommand("update DragDropType1 set AnsSel=" & anssel & " where QID=" & gintqid & " and AnsSrNo=" & i + 1, con)
                        recstans.ExecuteNonQuery()
                    End If
                    i = CShort(i + 1)
                End If
            End While
        End If
        rsset.Close()
    End Sub
    Private Sub cmdShowAns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowAns.Click
        ' The button's back colour holds the toggle state: the default Control colour means
        ' answers are hidden, and White means they are shown.
        If cmdShowAns.BackColor = Color.FromKnownColor(KnownColor.Control) Then
            cmdShowAns.BackColor = Color.White
            showdragtypeans()
        ElseIf cmdShowAns.BackColor = Color.White Then
            cmdShowAns.BackColor = Color.FromKnownColor(KnownColor.Control)
            deselectans()
        End If
    End Sub
    ''' <summary>
    ''' Fills the targets from index 0 with the correct answers in AnsSrNo order and colours them
    ''' green.
    ''' </summary>
    Private Sub showdragtypeans()
        Dim recst As OleDbCommand
        Dim rst As OleDbDataReader
        Dim i As Integer = 0

        recst = New OleDbCommand("select Answer from DragDropType1 where Qid=" & gintqid & " and Dispcoranssrno <>0  order by AnsSrNo", con)
        rst = recst.ExecuteReader
        While rst.Read
            lbldragans(i).Text = CStr(rst("Answer"))
            lbldragans(i).BackColor = Color.PaleGreen
            i = i + 1
        End While
        rst.Close()
    End Sub
    ''' <summary>
    ''' Resets only the visible targets among indexes 0 to 11 to the placeholder text and pink
    ''' colour.
    ''' </summary>
    Private Sub deselectans()
        For i As Integer = 0 To UBound(lbldragans) - 1
            If lbldragans(i).Visible = True Then
                lbldragans(i).Text = "Placeholder"
                lbldragans(i).AutoSize = True
                lbldragans(i).BackColor = Color.Pink
            End If
        Next
    End Sub

End Class

' Shows one drag-and-drop question, chosen by gintqid, and lets the user drag answer labels onto
' placeholder labels laid over the question image. On load, disp_question reads the question text
' and image. create_labelforans then builds twelve pink drop targets inside the picture box and
' positions the visible ones from the Coordinates table. Next, dispdragtypeansoption shuffles the
' answers once and stores that order in AnsRnd, and the twelve option labels in the answer panel
' are filled and laid out. Dragging an option copies its text, Tag and color onto a target;
' separate routines store each target's choice in AnsSel, restore it and compare it with
' Dispcoranssrno. All queries run on the shared connection con, which must already be open.
Imports System.Data.OleDb
Imports System.IO
Imports System.Math
Public Class frmdraganddropimage
    ''' <summary>
    ''' Twelve drop-target labels placed on the question picture; each shows placeholder text until
    ''' an option is dropped, after which its Tag carries the dropped option's AnsSrNo.
    ''' </summary>
    Dim lbldragans() As Label
    ''' <summary>
    ''' Tops of the question label (index 0) and the picture box (index 1), recorded by
    ''' disp_question.
    ''' </summary>
    Dim intctltops() As Integer
    Dim conf_file As String
    ''' <summary>
    ''' Twelve draggable option labels in panelanswer; each visible one shows one answer and keeps
    ''' that answer's AnsSrNo in its Tag.
    ''' </summary>
    Dim lbldragtype1ansoption() As Label
    Dim intlblcoranstops() As Integer
    Dim lblcorans() As Label
    Dim intlblansopttops() As Integer
    Dim intlblansoptleft() As Integer
    Dim strhtmlpath As String
    ''' <summary>
    ''' The image is released and the form disposed here only when the user closes the form; closes
    ''' for other reasons skip this cleanup.
    ''' </summary>
    Private Sub frmdraganddropimage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ClearPictureBox()
                MyBase.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Disposing frees the bitmap's GDI handle, and clearing the reference stops the picture box
    ''' from painting an image that is already disposed.
    ''' </summary>
    Private Sub ClearPictureBox()
        If Me.PicboxQuestion.Image IsNot Nothing Then
            Me.PicboxQuestion.Image.Dispose()
            Me.PicboxQuestion.Image = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Order matters: setdefval must size intctltops before disp_question writes to it, and
    ''' disp_question builds all the target and option labels.
    ''' </summary>
    Private Sub frmdraganddropimage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblQuesIdValue.Text = gintqid
        setdefval()
        disp_question()
        strhtmlpath = ""
        proctocheckforexplanation()
    End Sub
    ''' <summary>
    ''' Shows the explanation button unless the stored Expln text is "NA". The result of Read is not
    ''' checked, so the question is expected to have a DT1 row in Questions.
    ''' </summary>
    Private Sub proctocheckforexplanation()

        Dim cmdexpln As New OleDbCommand("SELECT Expln FROM Questions where QId = ? and QType='DT1'", con)
        cmdexpln.Parameters.AddWithValue("@QId", gintqid)
        Dim dtrExplanationReader As OleDbDataReader
        dtrExplanationReader = cmdexpln.ExecuteReader
        dtrExplanationReader.Read()
        Dim strExplanation As String = dtrExplanationReader("Expln")

        If strExplanation <> "NA" Then
            butexpln.Visible = True
        Else
            butexpln.Visible = False
        End If

        dtrExplanationReader.Close()

    End Sub
    Private Sub setdefval()
        butexhibit.Enabled = False
        ' Each array gets a single slot, index 0, which disp_question fills before growing
        ' intctltops.
        ReDim intctltops(0), intlblansoptleft(0), intlblcoranstops(0), intlblansopttops(0)
    End Sub
    Private Sub disp_question()
        Dim cmd As OleDbCommand
        Dim dtr As OleDbDataReader
        Dim strimgpath As String = ""
        cmd = New OleDbCommand("select * from Type1ImagePath where Qid=?", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        dtr = cmd.ExecuteReader
        If dtr.HasRows Then
            dtr.Read()
            Me.lblQuestion.Text = dtr("QName")
            strimgpath = dtr("ImgPathType1")
            ' A maximum height of 0 means no height limit, so the question text wraps at the panel
            ' width less 30 pixels and grows downward.
            Me.lblQuestion.MaximumSize = New Size(Me.panelquestion.Width - 30, 0)
            ' Slot 0 gets the label's top, then the array grows by one so slot 1 can take the
            ' picture box's top.
            intctltops(UBound(intctltops)) = Me.lblQuestion.Top
            ReDim Preserve intctltops(UBound(intctltops) + 1)
            add_imgeto_picbox(strimgpath)
            Me.PicboxQuestion.SizeMode = PictureBoxSizeMode.AutoSize
            ' The picture goes 25 pixels under the wrapped question text; with the label at top 10
            ' and height 40 it lands at top 75.
            Me.PicboxQuestion.Top = Me.lblQuestion.Top + Me.lblQuestion.Height + 25
            intctltops(UBound(intctltops)) = Me.PicboxQuestion.Top
            conf_file = dtr("conf_filepath")
        End If
        dtr.Close()
        ' Both calls run even when no Type1ImagePath row exists, so the targets and options are
        ' still built on an empty picture box.
        create_labelforans()
        dispdragtypeansoption()
    End Sub
    ''' <summary>
    ''' Reads the file at App_path() followed by the stored path with no separator added, so the
    ''' stored path must supply any leading separator.
    ''' </summary>
    Private Sub add_imgeto_picbox(ByVal strimgpath As String)
        Dim filename As String = App_path() & strimgpath
        Dim img1 As System.Drawing.Image
        Using fs As Stream = File.OpenRead(filename)
            Using imgtmp As System.Drawing.Image = Image.FromStream(fs)
                ' GDI+ needs the source stream for the life of an image made by Image.FromStream,
                ' so the image is copied into a new Bitmap; the stream and temporary image can
                ' then be closed without keeping the file locked.
                img1 = New Bitmap(imgtmp)
            End Using
        End Using
        Me.PicboxQuestion.Image = img1
    End Sub
    ''' <summary>
    ''' Sizes the picture box from the visible PictureBox row in Coordinates; when there is no such
    ''' row the current size stays.
    ''' </summary>
    Private Sub proctosetpicboxwidthandheight()
        Dim cmd As New OleDbCommand("select * from Coordinates where QID=? and Ctltype='PictureBox' and Ctlvisible=Yes", con)
        cmd.Parameters.AddWithValue("@QID", gintqid)
        Dim dtr As OleDbDataReader
        dtr = cmd.ExecuteReader
        dtr.Read()
        If dtr.HasRows Then
            Me.PicboxQuestion.Width = dtr("CtlWidth")
            Me.PicboxQuestion.Height = dtr("CtlHeight")
        End If
        dtr.Close()
    End Sub
    Private Sub create_labelforans()
        ' ReDim to 12 gives thirteen slots, 0 to 12; only 0 to 11 are filled, so loops over this
        ' array stop at UBound - 1.
        ReDim lbldragans(12)
        For intcount = 0 To 11
            lbldragans(intcount) = New Label()
            lbldragans(intcount).Name = "lbldrag" & intcount + 1
            lbldragans(intcount).AutoSize = True
            lbldragans(intcount).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            lbldragans(intcount).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
            lbldragans(intcount).BackColor = Color.Pink
            lbldragans(intcount).Visible = False
            ' Adding the targets to the picture box's Controls makes the CtlTop and CtlLeft values
            ' set later measured from the picture's top-left corner.
            Me.PicboxQuestion.Controls.Add(lbldragans(intcount))

        Next intcount

        dispansboxes()

    End Sub
    ''' <summary>
    ''' Fills targets in the order the Coordinates rows come back, one per visible Label row; with
    ''' no ORDER BY that order is whatever the database returns, and at most twelve rows are
    ''' expected since slot 12 holds no label.
    ''' </summary>
    Private Sub dispansboxes()
        Dim cmd As OleDbCommand
        Dim dtr As OleDbDataReader
        Dim lngcnt As Integer = 0

        cmd = New OleDbCommand("select * from coordinates where Qid=? and Ctltype='Label' and CtlVisible= yes", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        dtr = cmd.ExecuteReader
        While dtr.Read()
            lbldragans(lngcnt).Visible = True
            lbldragans(lngcnt).Top = dtr("CtlTop")
            lbldragans(lngcnt).Left = dtr("CtlLeft")
            lbldragans(lngcnt).Width = dtr("CtlWidth")
            lbldragans(lngcnt).Height = dtr("CtlHeight")
            lbldragans(lngcnt).Text = "PlaceHolder"
            ' Only targets that got a coordinate row accept drops and get the drag handlers; the
            ' rest stay hidden.
            lbldragans(lngcnt).AllowDrop = True
            AddHandler lbldragans(lngcnt).DragDrop, AddressOf lbldragans_dragdrop
            AddHandler lbldragans(lngcnt).DragEnter, AddressOf lbldragans_dragenter
            lngcnt = lngcnt + 1
        End While


        dtr.Close()
    End Sub
    ''' <summary>
    ''' Accepts only data carrying a Label, which is what lbldragtype1ansoption_mousedown passes,
    ''' and signals Copy to match the one effect DoDragDrop allows.
    ''' </summary>
    Private Sub lbldragans_dragenter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim lbldragansleft As Label
        lbldragansleft = CType(sender, Label)
        If e.Data.GetDataPresent(GetType(System.Windows.Forms.Label)) Then
            e.Effect = DragDropEffects.Copy
            lbldragansleft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Else
            e.Effect = DragDropEffects.None

        End If
    End Sub
    ''' <summary>
    ''' Copying the Tag as well as the text lets saveansselected read the dropped option's AnsSrNo;
    ''' the option's Plum color marks the target as filled, and AutoSize lets it widen to the new
    ''' text. A drop on a filled target overwrites it.
    ''' </summary>
    Private Sub lbldragans_dragdrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim lblfrom As Label
        Dim lblto As Label
        Dim lblinside As String

        lblfrom = CType(e.Data.GetData(GetType(System.Windows.Forms.Label)), Label)
        lblinside = lblfrom.Text
        lblto = CType(sender, Label)
        lblto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblto.Text = lblinside
        lblto.Tag = lblfrom.Tag
        lblto.BackColor = lblfrom.BackColor
        lblto.AutoSize = True

    End Sub
    ''' <summary>
    ''' Shuffles only when the first visible row's AnsRnd is 0 or null, writing a shuffled serial
    ''' into each row's AnsRnd; once written, the same order is reused on later loads.
    ''' </summary>
    Private Sub dispdragtypeansoption()
        Dim intrndnumber As Short
        Dim intdrawnnums() As Short
        ReDim intdrawnnums(12)
        Dim intcount As Short
        Dim intlopcnt As Short
        Dim intmax As Short
        Dim intmin As Short
        Dim cmd As OleDbCommand
        Dim dtr As OleDbDataReader
        cmd = New OleDbCommand("select min(AnsSrNo),max(AnsSrNo) from DragDropType1 where QID=? and AnsCtlVisible=yes", con)
        cmd.Parameters.AddWithValue("@QID", gintqid)
        dtr = cmd.ExecuteReader
        dtr.Read()
        ' Expects at least one visible answer row, since the min and max are read without a null
        ' check.
        intmin = dtr(0)
        intmax = dtr(1)
        dtr.Close()
        cmd = New OleDbCommand("select * from DragDropType1 where QID=? and AnsCtlVisible=yes", con)
        cmd.Parameters.AddWithValue("@QID", gintqid)
        dtr = cmd.ExecuteReader
        If dtr.HasRows Then
            dtr.Read()
            If IIf(IsDBNull(dtr("AnsRnd")), 0, dtr("AnsRnd")) = 0 Then
                ' With min 1 and max 4, intcount runs 0 to 3 and the row updated is AnsSrNo
                ' intcount + 1.
                For intcount = intmin - 1 To intmax - 1
21:
                    Randomize()
                    ' Gives a whole number from intmin to intmax: with min 1, max 4 and Rnd 0.6, 4
                    ' * 0.6 + 1 = 3.4, and Int gives 3. Randomize reseeds from the system timer
                    ' before each draw.
                    intrndnumber = Int(((intmax - intmin) + 1) * Rnd() + intmin)
                    ' Redraws until the number is not already in intdrawnnums. Unfilled slots still
                    ' hold 0, so a drawn value of 0 would also be redrawn.
                    For intlopcnt = 0 To (intmax - 1)
                        If intrndnumber = intdrawnnums(intlopcnt) Then
                            GoTo 21
                        End If
                    Next intlopcnt
                    intdrawnnums(intcount) = intrndnumber
                    Try
                        cmd = New OleDbCommand("Update DragDropType1 set AnsRnd =? where QID=? and AnsSrNo=? and AnsCtlVisible=yes", con)
                        cmd.Parameters.AddWithValue("@AnsRnd", intdrawnnums(intcount))
                        cmd.Parameters.AddWithValue("@QID", gintqid)
                        ' Rows are addressed as AnsSrNo intmin through intmax, so the serial
                        ' numbers must have no gaps for every row to get a shuffled value.
                        cmd.Parameters.AddWithValue("@AnsSrNo", intcount + 1)
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        ' A failed update shows a message and the loop moves on, so that row keeps
                        ' its old AnsRnd.
                        MsgBox("Error in opening the recorset objct")
                    End Try
                Next intcount
            End If
        End If
        dtr.Close()

        create_lblansoptionctlfordragtypeques()

    End Sub
    ''' <summary>
    ''' For each visible row, looks up the row whose AnsSrNo equals that row's AnsRnd and shows its
    ''' Answer, so options appear in the shuffled order. intopidx2 advances only when a caption is
    ''' shown, so visible options fill slots from 0 without gaps.
    ''' </summary>
    Private Sub create_lblansoptionctlfordragtypeques()
        Dim dtr2 As OleDbDataReader
        Dim cmd2 As OleDbCommand
        create_labelforansoption()

        Dim dtr As OleDbDataReader
        Dim strcapt As String
        Dim intopidx2 As Short
        intopidx2 = 0
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("select * from DragDropType1 where Qid=? and AnsCtlVisible=yes", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        dtr = cmd.ExecuteReader
        Dim ansrndnumb As Short
        While dtr.Read()
            ansrndnumb = dtr("AnsRnd")
            cmd2 = New OleDbCommand("select AnsSrNo,Answer from DragDropType1 where AnsSrNo=? and QID=? and AnsCtlVisible=yes", con)
            cmd2.Parameters.AddWithValue("@AnsSrNo", ansrndnumb)
            cmd2.Parameters.AddWithValue("@QID", gintqid)
            dtr2 = cmd2.ExecuteReader
            dtr2.Read()
            strcapt = dtr2(1)
            ' A caption already on an option label is skipped, so identical answers show once;
            ' with answers A, B, A, slots 0 and 1 show A and B and slot 2 stays hidden.
            If checkforcaption(strcapt) = False Then

                lbldragtype1ansoption(intopidx2).Visible = True
                lbldragtype1ansoption(intopidx2).Text = dtr2("Answer")
                ' The Tag keeps the serial of the answer shown, which the drop handler then copies
                ' onto a target.
                lbldragtype1ansoption(intopidx2).Tag = dtr2("AnsSrNo")
                intopidx2 = intopidx2 + 1
            Else
                lbldragtype1ansoption(intopidx2).Visible = False
            End If
            dtr2.Close()

        End While
        dtr.Close()
        setthelocation()

    End Sub
    ''' <summary>
    ''' Thirteen slots, 0 to 12, as with lbldragans; slot 12 stays Nothing, which is why
    ''' checkforcaption stops at UBound - 1.
    ''' </summary>
    Private Sub create_labelforansoption()
        ReDim lbldragtype1ansoption(12)
        For intcnt = 0 To 11
            lbldragtype1ansoption(intcnt) = New Label()
            lbldragtype1ansoption(intcnt).Name = "lbldragtype1ansoption" & intcnt + 1
            lbldragtype1ansoption(intcnt).Visible = False
            lbldragtype1ansoption(intcnt).AutoSize = True
            lbldragtype1ansoption(intcnt).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            lbldragtype1ansoption(intcnt).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
            lbldragtype1ansoption(intcnt).BackColor = Color.Plum

            Me.panelanswer.Controls.Add(lbldragtype1ansoption(intcnt))
            AddHandler lbldragtype1ansoption(intcnt).MouseDown, AddressOf lbldragtype1ansoption_mousedown
            AddHandler lbldragtype1ansoption(intcnt).GiveFeedback, AddressOf lbldragtype1ansoption_givefeedback

        Next intcnt
    End Sub
    Private Sub lbldragtype1ansoption_mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim lblfrom As Label
        lblfrom = CType(sender, Label)
        ' The label itself is the drag data and only Copy is allowed, so the option stays in the
        ' panel and can be dropped on several targets.
        lblfrom.DoDragDrop(lblfrom, DragDropEffects.Copy)
    End Sub

    Private Sub lbldragtype1ansoption_givefeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        ' Replaces the default drag cursors: the form's icon while the effect includes Move, a
        ' hand cursor otherwise.
        e.UseDefaultCursors = False
        If (e.Effect And DragDropEffects.Move) = DragDropEffects.Move Then
            Cursor.Current = New Cursor(Me.Icon.Handle)
        Else
            Cursor.Current = Cursors.Hand
        End If
    End Sub
    ''' <summary>
    ''' Returns True as soon as any of option labels 0 to 11, trimmed, equals strcaption; labels not
    ''' yet filled are compared too.
    ''' </summary>
    Private Function checkforcaption(ByRef strcaption As String) As Boolean

        Dim intcnt2 As Short
        Dim strcapt1 As String
        strcapt1 = lbldragtype1ansoption(0).Text
        checkforcaption = False
        For intcnt2 = 0 To (UBound(lbldragtype1ansoption) - 1)
            If Trim(lbldragtype1ansoption(intcnt2).Text) = strcaption Then
                checkforcaption = True
                Exit For
            End If
        Next intcnt2
    End Function
    ''' <summary>
    ''' Lays the twelve options out three to a row from (23, 12) with 10 pixels between labels; each
    ''' new row starts 10 pixels under the label three slots back. With label 0 at top 12, height 22
    ''' and width 50, label 1 gets left 83 and label 3 gets top 44. Hidden slots are placed as well.
    ''' </summary>
    Private Sub setthelocation()
        Dim intleft As Integer
        Dim inttop As Integer
        intleft = 23
        inttop = 12
        For i = 0 To 11
            If i = 0 Then
                lbldragtype1ansoption(i).Left = intleft
                lbldragtype1ansoption(i).Top = inttop
            Else
                If i Mod 3 = 0 Then
                    inttop = lbldragtype1ansoption(i - 3).Top + lbldragtype1ansoption(i - 3).Height + 10
                    lbldragtype1ansoption(i).Left = intleft
                    lbldragtype1ansoption(i).Top = inttop
                Else
                    lbldragtype1ansoption(i).Left = lbldragtype1ansoption(i - 1).Left + lbldragtype1ansoption(i - 1).Width + 10
                    lbldragtype1ansoption(i).Top = inttop
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Restores saved choices: for each row with nonzero Dispcoranssrno, in AnsSrNo order, finds
    ''' the answer whose serial equals that row's AnsSel and puts its text and AnsSel into target
    ''' AnsSrNo - 1.
    ''' </summary>
    Private Sub dispdragtypeansselected()
        Dim cmd As OleDbCommand
        Dim dtr As OleDbDataReader
        cmd = New OleDbCommand("select AnsSrNo,Answer,AnsSel,Dispcoranssrno from DragDropType1 where QID=? and Dispcoranssrno<>0 order by AnsSrNo", con)
        cmd.Parameters.AddWithValue("@QID", gintqid)
        dtr = cmd.ExecuteReader
        While dtr.Read()
            cmd = New OleDbCommand("select Answer from DragDropType1 where QID=? and AnsSrNo= ?", con)
            cmd.Parameters.AddWithValue("@QID", gintqid)
            ' dtr(2) is AnsSel, the third column of the select list.
            cmd.Parameters.AddWithValue("@AnsSrNo", dtr(2))
            Dim dtr2 As OleDbDataReader
            dtr2 = cmd.ExecuteReader
            ' When no answer has the serial stored in AnsSel, the target keeps its current text.
            If dtr2.HasRows Then
                dtr2.Read()
                lbldragans(dtr("AnsSrNo") - 1).Text = dtr2("Answer")
                lbldragans(dtr("AnsSrNo") - 1).Tag = dtr("AnsSel")
            End If
            dtr2.Close()

        End While
        dtr.Close()
    End Sub
    ''' <summary>
    ''' True when every row with nonzero dispcoranssrno has an AnsSel equal to it; a question with
    ''' no such rows gives True.
    ''' </summary>
    Private Function checkanscor() As Boolean
        checkanscor = True 'intialising checkanscor that is else part will have same value ass intialised at if section '
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("SELECT dispcoranssrno,AnsSel FROM DragDropType1 where QId = ? and dispcoranssrno<>0", con)
        cmd.Parameters.AddWithValue("@QId", gintqid)
        Dim dtr As OleDbDataReader = cmd.ExecuteReader
        While dtr.Read
            ' The first mismatch decides the result, so the loop stops there.
            If dtr("Dispcoranssrno") <> dtr("AnsSel") Then
                checkanscor = False
                Exit While
            End If
        End While
        dtr.Close()
    End Function
    ''' <summary>
    ''' Writes the correct answers, in AnsSrNo order, into lblcorans one after another and colors
    ''' them pale green.
    ''' </summary>
    Private Sub displaycorans()

        Dim dtr As OleDbDataReader
        Dim intcnt As Integer = 0
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("select Answer from DragDropType1 where Qid=? and Dispcoranssrno <>0 order by AnsSrNo", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        dtr = cmd.ExecuteReader
        While dtr.Read
            lblcorans(intcnt).Text = dtr("Answer")
            lblcorans(intcnt).AutoSize = True
            lblcorans(intcnt).BackColor = Color.PaleGreen
            intcnt = intcnt + 1

        End While
        dtr.Close()

    End Sub
    Private Sub butexpln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexpln.Click
        ' This local hides the field of the same name, and it is what frmflashcard receives.
        Dim strhtmlpath As String = ""
        Dim objflashcard As New frmflashcard(strhtmlpath)
        objflashcard.ShowDialog()
        objflashcard.Text = "Flash Card"
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Focusing the panel on mouse entry lets it receive MouseWheel events, which go to the focused
    ''' control.
    ''' </summary>
    Private Sub panelquestion_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelquestion.MouseEnter
        panelquestion.Focus()

    End Sub

    ''' <summary>
    ''' Each wheel event moves the scroll value 2 units, up when Delta is positive and down
    ''' otherwise, clamped to Minimum and Maximum; from 1 with Minimum 0, an upward step gives 0
    ''' instead of -1.
    ''' </summary>
    Private Sub panelquestion_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelquestion.MouseWheel
        If e.Delta > 0 Then
            If (panelquestion.VerticalScroll.Value - 2) >= panelquestion.VerticalScroll.Minimum Then
                panelquestion.VerticalScroll.Value -= 2
            Else
                panelquestion.VerticalScroll.Value = panelquestion.VerticalScroll.Minimum
            End If
        Else
            If (panelquestion.VerticalScroll.Value + 2) <= panelquestion.VerticalScroll.Maximum Then
                panelquestion.VerticalScroll.Value += 2
            Else
                panelquestion.VerticalScroll.Value = panelquestion.VerticalScroll.Maximum
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same focus rule as the question panel, so the wheel reaches panelanswer.
    ''' </summary>
    Private Sub panelanswer_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles panelanswer.MouseEnter
        panelanswer.Focus()
    End Sub

    ''' <summary>
    ''' Same 2-unit clamped scrolling as panelquestion_MouseWheel.
    ''' </summary>
    Private Sub panelanswer_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelanswer.MouseWheel
        If e.Delta > 0 Then
            If (panelanswer.VerticalScroll.Value - 2) >= panelanswer.VerticalScroll.Minimum Then
                panelanswer.VerticalScroll.Value -= 2
            Else
                panelanswer.VerticalScroll.Value = panelanswer.VerticalScroll.Minimum
            End If
        Else
            If (panelanswer.VerticalScroll.Value + 2) <= panelanswer.VerticalScroll.Maximum Then
                panelanswer.VerticalScroll.Value += 2
            Else
                panelanswer.VerticalScroll.Value = panelanswer.VerticalScroll.Maximum
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes each target's choice into AnsSel, pairing the n-th visible row read with target n - 1
    ''' and updating the row whose AnsSrNo is n, so rows are expected to come back in serial order.
    ''' </summary>
    Private Sub saveansselected()
        Dim cmd As OleDbCommand
        Dim dtr As OleDbDataReader
        Dim intdict As Short
        intdict = 0
        Dim intanssrno As Short
        Dim strdrctrlcapt, strnonsrccaption As String
        Dim intlopinscnt As Short
        intlopinscnt = UBound(lbldragans)
        cmd = New OleDbCommand("Select AnsSrNo,Answer from DragDropType1 where QID=? and AnsCtlVisible=yes", con)
        cmd.Parameters.AddWithValue("@QID", gintqid)
        dtr = cmd.ExecuteReader
        If dtr.HasRows Then
            While dtr.Read()

                ' intlopinscnt is UBound, 12, so only targets 0 to 11 are read and any further
                ' rows are passed over.
                If intdict < intlopinscnt Then
                    intanssrno = Val(lbldragans(intdict).Tag)
                    strdrctrlcapt = Trim(lbldragans(intdict).Text)
                    strnonsrccaption = dtr("Answer")
                    ' A target whose text is "Placeholder" stores 0 in AnsSel.
                    If lbldragans(intdict).Text = "Placeholder" Then
                        cmd = New OleDbCommand("update DragDropType1 set AnsSel = 0 where QID=? and AnsSrNo=?", con)
                        cmd.Parameters.AddWithValue("@QID", gintqid)
                        cmd.Parameters.AddWithValue("@AnsSrNo", intdict + 1)
                        cmd.ExecuteNonQuery()
                    ElseIf strdrctrlcapt = strnonsrccaption Then
                        cmd = New OleDbCommand("update DragDropType1 set AnsSel=? where QID=? and AnsSrNo=?", con)
                        cmd.Parameters.AddWithValue("@AnsSel", dtr("AnsSrNo"))
                        cmd.Parameters.AddWithValue("@QID", gintqid)
                        cmd.Parameters.AddWithValue("@AnsSrNo", intdict + 1)
                        cmd.ExecuteNonQuery()
                    ElseIf strdrctrlcapt <> dtr("Answer") Then

                        cmd = New OleDbCommand("update DragDropType1 set AnsSel=? where QID=? and AnsSrNo=?", con)
                        cmd.Parameters.AddWithValue("@AnsSel", intanssrno)
                        cmd.Parameters.AddWithValue("@QID", gintqid)
                        cmd.Parameters.AddWithValue("@AnsSrNo", intdict + 1)
                        cmd.ExecuteNonQuery()
                    End If
                    intdict = intdict + 1
                End If
            End While

        End If
        dtr.Close()

    End Sub

    ''' <summary>
    ''' The button's back color doubles as the toggle state: Control color means placeholders are
    ''' shown, white means correct answers are shown.
    ''' </summary>
    Private Sub cmdShowAns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowAns.Click
        If Me.cmdShowAns.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control) Then
            Me.cmdShowAns.BackColor = Color.White
            showdragtypeans()
        ElseIf Me.cmdShowAns.BackColor = Color.White Then
            Me.cmdShowAns.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            deselectans()
        End If
    End Sub
    ''' <summary>
    ''' Puts each correct answer, in AnsSrNo order, into targets 0, 1, 2 and onward in pale green;
    ''' Tags are left as they were.
    ''' </summary>
    Private Sub showdragtypeans()

        Dim dtr As OleDbDataReader
        Dim intcnt As Integer = 0
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("select Answer from DragDropType1 where Qid=? and Dispcoranssrno <>0  order by AnsSrNo", con)
        cmd.Parameters.AddWithValue("@Qid", gintqid)
        dtr = cmd.ExecuteReader
        While dtr.Read
            lbldragans(intcnt).Text = dtr("Answer")
            lbldragans(intcnt).BackColor = Color.PaleGreen
            intcnt = intcnt + 1

        End While
        dtr.Close()

    End Sub
    ''' <summary>
    ''' Resets every visible target among 0 to 11 to "Placeholder" in pink, leaving hidden slots and
    ''' Tags untouched.
    ''' </summary>
    Private Sub deselectans()
        Dim intlopcnt As Integer
        For intlopcnt = 0 To UBound(lbldragans) - 1
            If lbldragans(intlopcnt).Visible = True Then
                lbldragans(intlopcnt).Text = "Placeholder"
                lbldragans(intlopcnt).AutoSize = True
                lbldragans(intlopcnt).BackColor = Color.Pink
            End If
        Next intlopcnt
    End Sub

End Class

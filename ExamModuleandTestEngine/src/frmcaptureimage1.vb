''' <summary>
''' Renders one matching-style question (its text, an optional exhibit image, a column of question
''' labels, a column of answer labels and an optional explanation) on Panel1, saves a JPEG snapshot
''' of the form window to the temp folder, and closes. The constructor only stores its inputs. Load
''' builds the whole layout through display_dtques and then starts Timer1, whose first tick captures
''' the window and closes the form. The two label arrays, the exhibit picture box and the measured
''' maximum sizes are shared fields. The layout steps must run in the order display_dtques calls
''' them, because each one positions its controls from those placed before.
''' </summary>
Public Class frmcaptureimage1
    ''' <summary>
    ''' Source rows for the question. "st" reads fixed Question1..6 and Answer1..6 columns; "mt"
    ''' filters rows by QId.
    ''' </summary>
    Dim dtques As DataTable
    Dim strtempfoldername As String
    Dim strques As String
    Dim strexpln As String
    Dim strimgname As String
    Dim lblexplnrev As Label
    ''' <summary>
    ''' Width and height of the question and answer labels with the longest text, measured while the
    ''' labels are still auto-sized and later used as the common size of every label.
    ''' </summary>
    Dim mxquswt As Integer
    Dim mxqusht As Integer
    Dim mxanswt As Integer
    Dim mxansht As Integer
    ''' <summary>
    ''' Longest text lengths seen so far, starting at 0; a label replaces the stored size only when
    ''' its text is strictly longer.
    ''' </summary>
    Dim tmpmaxquslen As Integer = 0
    Dim tmpmaxanslen As Integer = 0
    Dim intqid As Integer
    Dim strtestname As String
    ''' <summary>
    ''' "NA" means the question has no exhibit image.
    ''' </summary>
    Dim strexhibitpath As String
    Sub New(strqus As String, strtmpfoldername As String, striname As String, dtans As DataTable, strex As String, inttempqid As Integer, temptestname As String, striname1 As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        strimgname = striname
        strtempfoldername = strtmpfoldername
        strques = strqus
        strexpln = strex
        dtques = dtans
        intqid = inttempqid
        strtestname = temptestname
        strexhibitpath = striname1
    End Sub

    ''' <summary>
    ''' Building the layout before the timer starts ensures every control exists and has a position
    ''' when the capture runs on the first tick.
    ''' </summary>
    Private Sub frmcaptureimage1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        display_dtques()
        Timer1.Enabled = True
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer is stopped first so the capture and Close run only once.
        Timer1.Stop()
        capture_screen()
        Me.Close()
    End Sub

    Private Sub capture_screen()
        Dim bitobj As New dllscreencapture.ScreenCapture
        ' The snapshot is written to App_path\<temp folder>\<image name> in JPEG format.
        Dim strfname As String = App_path() & "\" & strtempfoldername & "\" & strimgname
        bitobj.CaptureWindowToFile(Me.Handle, strfname, Drawing.Imaging.ImageFormat.Jpeg)
    End Sub

    Private Function checkfor_fileexists(strfname As String) As Boolean
        Dim chkflag As Boolean
        If System.IO.File.Exists(strfname) = True Then
            chkflag = True
        End If
        Return chkflag
    End Function

    Private Sub procto_delete_file(strfname As String)
        If System.IO.File.Exists(strfname) = True Then
            System.IO.File.Delete(strfname)
        End If
    End Sub

    Private Sub display_dtques()
        ' The question text sits at (15,19) and wraps: MaximumSize limits the width to 50 pixels
        ' less than the panel, and its zero height places no limit on height.
        Dim strlbltext As String = strques
        Dim strielen As Short = Len(strlbltext)
        lblmcsaques = New Label
        lblmcsaques.Location = New System.Drawing.Point(15, 19)
        lblmcsaques.Size = New System.Drawing.Size(strielen, strielen)
        lblmcsaques.AutoSize() = True
        lblmcsaques.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        lblmcsaques.Text = ""
        lblmcsaques.Text = strlbltext
        Panel1.Controls.Add(lblmcsaques)
        lblmcsaques.MaximumSize = New Size(Panel1.Width - 50, 0)
        Panel1.Dock = DockStyle.Fill
        fetchexhibitforsandmques()
        ' strtestname must be "mt" or "st", because assignwidthandheight_todragtype2ctls and
        ' proctodisp_expln index both label arrays, and only these branches create them.
        If strtestname = "mt" Then
            create_labelctlfor_dragtype2ques()
            create_ctlfordragtype2ansoption()
        ElseIf strtestname = "st" Then
            create_labelctlfor_dragtype2ques1()
            create_ctlfordragtype2ansoption1()
        End If
        assignwidthandheight_todragtype2ctls()
        proctodisp_expln(strexpln)
    End Sub

    Private Sub fetchexhibitforsandmques()
        ' Any failure while loading or placing the image is caught and ignored, so the capture
        ' still goes ahead.
        If strexhibitpath <> "NA" Then
            picques.Visible = True
            Try
                add_imgeto_picbox()
                picques.SizeMode = PictureBoxSizeMode.AutoSize
                setlocationforexhibit()
            Catch ex As Exception

            End Try
        Else
            picques.Visible = False
        End If
    End Sub

    Private Sub add_imgeto_picbox()
        Dim strpath As String = App_path() & "\" & strtempfoldername & "\" & strexhibitpath
        Dim img As Image
        ' Image.FromStream needs its stream open for the image's lifetime, so the image is copied
        ' into a new Bitmap. Both the stream and the temporary image can then be disposed, and the
        ' file is not left locked.
        Using fs As System.IO.Stream = IO.File.OpenRead(strpath)
            Using tmpimg As Image = Image.FromStream(fs)
                img = New Bitmap(tmpimg)
            End Using
        End Using
        picques.Image = img
    End Sub

    Private Sub setlocationforexhibit()
        ' The exhibit sits 10 pixels below the question text, at the same left edge. That Top is
        ' later used to place the first question label.
        picques.Left = lblmcsaques.Left
        picques.Top = lblmcsaques.Top + lblmcsaques.Height + 10
    End Sub
    ''' <summary>
    ''' Question labels for "st". Each row's Question1..6 columns must hold text (a DBNull would
    ''' fail the String assignment). checkforcaption skips "NA" and any text already shown, so a
    ''' value repeated across rows appears once. iq is the next free slot, so visible labels fill
    ''' slots 0 upward without gaps. At most ten distinct texts fit, because only slots 0–9 hold
    ''' labels.
    ''' </summary>
    Private Sub create_labelctlfor_dragtype2ques1()
        Dim iq As Short = 0
        Dim strans As String
        create_labeltodispques()
        iq = 0
        For Each dr As DataRow In dtques.Rows
            strans = dr("Question1")
            If checkforcaption(strans) = False Then
                display_ques(iq, strans)
                iq = iq + 1
            End If
            strans = dr("Question2")
            If checkforcaption(strans) = False Then
                display_ques(iq, strans)
                iq = iq + 1
            End If
            strans = dr("Question3")
            If checkforcaption(strans) = False Then
                display_ques(iq, strans)
                iq = iq + 1
            End If
            strans = dr("Question4")
            If checkforcaption(strans) = False Then
                display_ques(iq, strans)
                iq = iq + 1
            End If
            strans = dr("Question5")
            If checkforcaption(strans) = False Then
                display_ques(iq, strans)
                iq = iq + 1
            End If
            strans = dr("Question6")
            If checkforcaption(strans) = False Then
                display_ques(iq, strans)
                iq = iq + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Question labels for "mt": up to six Question values from rows whose QId equals intqid.
    ''' Example: three matching rows give "A", "B", "NA". The returned array is
    ''' {"A","B","NA",empty}, which padding extends to six entries. "NA" is rejected, and each empty
    ''' entry equals the blank text of an unused label, so only A and B land in slots 0 and 1. The
    ''' loop over every row repeats the same six values, and checkforcaption drops them as
    ''' duplicates.
    ''' </summary>
    Private Sub create_labelctlfor_dragtype2ques()
        Dim iq As Short = 0
        Dim strans1 As String
        create_labeltodispques()
        Dim strtmp As String()
        Dim strans2 As String
        Dim strans3 As String
        Dim strans4 As String
        Dim strans5 As String
        Dim strans6 As String
        strtmp = functoret_dargdropquscnt("q")
        ' strtmp is padded so that strtmp(5) exists even when fewer than five rows match intqid.
        If UBound(strtmp) < 5 Then ReDim Preserve strtmp(5)
        strans1 = strtmp(0)
        strans2 = strtmp(1)
        strans3 = strtmp(2)
        strans4 = strtmp(3)
        strans5 = strtmp(4)
        strans6 = strtmp(5)
        iq = 0
        For Each dr As DataRow In dtques.Rows
            If checkforcaption(strans1) = False Then
                display_ques(iq, strans1)
                iq = iq + 1
            End If
            If checkforcaption(strans2) = False Then
                display_ques(iq, strans2)
                iq = iq + 1
            End If
            If checkforcaption(strans3) = False Then
                display_ques(iq, strans3)
                iq = iq + 1
            End If
            If checkforcaption(strans4) = False Then
                display_ques(iq, strans4)
                iq = iq + 1
            End If
            If checkforcaption(strans5) = False Then
                display_ques(iq, strans5)
                iq = iq + 1
            End If

            If checkforcaption(strans6) = False Then
                display_ques(iq, strans6)
                iq = iq + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects the Question ("q") or Answer ("a") column of every row whose QId equals intqid, in
    ''' row order, with DBNull read as "NA". A null QId counts as 0. The array always ends with one
    ''' unfilled slot, because it grows after each match. No match therefore yields a single empty
    ''' element.
    ''' </summary>
    Private Function functoret_dargdropquscnt(strstat As String) As String()
        Dim str As String
        Dim inttmp As Integer
        Dim strarr(0) As String
        str = ""
        For Each dr As DataRow In dtques.Rows
            inttmp = IIf(IsDBNull(dr("QId")), "0", dr("QId"))
            If intqid = inttmp Then
                If strstat = "q" Then
                    str = IIf(IsDBNull(dr("Question")) = True, "NA", dr("Question"))
                ElseIf strstat = "a" Then
                    str = IIf(IsDBNull(dr("Answer")) = True, "NA", dr("Answer"))
                End If
                strarr(UBound(strarr)) = str
                ReDim Preserve strarr(UBound(strarr) + 1)
            End If
        Next
        Return strarr
    End Function

    ''' <summary>
    ''' Tag 1 marks the label as filled. Text "NA" leaves the slot hidden and blank.
    ''' </summary>
    Private Sub display_ques(i As Integer, strques As String)
        If strques <> "NA" Then
            lbldragtype2qus(i).Visible = True
            lbldragtype2qus(i).Text = strques
            lbldragtype2qus(i).Tag = 1
        End If
    End Sub
    ''' <summary>
    ''' The array is sized to 11 entries, but only slots 0–9 receive labels. All start hidden, and
    ''' display_ques reveals them.
    ''' </summary>
    Private Sub create_labeltodispques()
        ReDim lbldragtype2qus(10)
        For i As Integer = 0 To 9
            lbldragtype2qus(i) = New Label
            lbldragtype2qus(i).Name = "lbldragtype2qus" & (i + 1)
            lbldragtype2qus(i).Visible = False
            lbldragtype2qus(i).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2qus(i).AutoSize = True
            lbldragtype2qus(i).Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
            lbldragtype2qus(i).BackColor = Color.LightGray
            Panel1.Controls.Add(lbldragtype2qus(i))
        Next
    End Sub
    ''' <summary>
    ''' Returns True for "NA", or when the caption equals the trimmed text of any label in slots
    ''' 0–9. Hidden labels have blank text, so an empty caption also counts as already shown.
    ''' </summary>
    Private Function checkforcaption(ByRef strcaption As String) As Boolean
        Dim iques As Short
        Dim strtext As String = lbldragtype2qus(0).Text
        checkforcaption = (strcaption = "NA")
        For iques = 0 To UBound(lbldragtype2qus) - 1
            If Trim(lbldragtype2qus(iques).Text) = strcaption Then
                checkforcaption = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Answer labels for "st" accept drops. Answer1..6 map to fixed slots 0–5 with no duplicate
    ''' check. Each row overwrites the slots for which it has a non-"NA" value, so the last such row
    ''' wins per column.
    ''' </summary>
    Private Sub create_ctlfordragtype2ansoption1()
        ReDim lbldragtype2ans(10)
        For i As Integer = 0 To 9
            lbldragtype2ans(i) = New Label
            lbldragtype2ans(i).Name = "lbldragtype2ans" & (i + 1)
            lbldragtype2ans(i).Visible = False
            lbldragtype2ans(i).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ans(i).AutoSize = True
            lbldragtype2ans(i).Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
            lbldragtype2ans(i).BackColor = Color.LightGray
            lbldragtype2ans(i).AllowDrop = True
            Panel1.Controls.Add(lbldragtype2ans(i))
        Next
        Dim strques1 As String

        For Each dr As DataRow In dtques.Rows
            strques1 = dr("Answer1")
            display_ans(0, strques1)
            strques1 = dr("Answer2")
            display_ans(1, strques1)
            strques1 = dr("Answer3")
            display_ans(2, strques1)
            strques1 = dr("Answer4")
            display_ans(3, strques1)
            strques1 = dr("Answer5")
            display_ans(4, strques1)
            strques1 = dr("Answer6")
            display_ans(5, strques1)
        Next
    End Sub


    ''' <summary>
    ''' Answer labels for "mt" come from the rows matching intqid, in the same order as the
    ''' questions. Entries that are empty or came from padding are turned into "NA" so their slots
    ''' stay hidden.
    ''' </summary>
    Private Sub create_ctlfordragtype2ansoption()
        ReDim lbldragtype2ans(10)
        Dim strtmp As String()
        Dim strans1 As String
        Dim strans2 As String
        Dim strans3 As String
        Dim strans4 As String
        Dim strans5 As String
        Dim strans6 As String
        strtmp = functoret_dargdropquscnt("a")
        If UBound(strtmp) < 5 Then ReDim Preserve strtmp(5)
        For i As Integer = 0 To 5
            If strtmp(i) = "" Then strtmp(i) = "NA"
        Next
        strans1 = strtmp(0)
        strans2 = strtmp(1)
        strans3 = strtmp(2)
        strans4 = strtmp(3)
        strans5 = strtmp(4)
        strans6 = strtmp(5)
        For i As Integer = 0 To 9
            lbldragtype2ans(i) = New Label
            lbldragtype2ans(i).Name = "lbldragtype2ans" & (i + 1)
            lbldragtype2ans(i).Visible = False
            lbldragtype2ans(i).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ans(i).AutoSize = True
            lbldragtype2ans(i).Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
            lbldragtype2ans(i).BackColor = Color.LightGray
            lbldragtype2ans(i).AllowDrop = True
            Panel1.Controls.Add(lbldragtype2ans(i))
        Next
        For Each dr As DataRow In dtques.Rows
            display_ans(0, strans1)
            display_ans(1, strans2)
            display_ans(2, strans3)
            display_ans(3, strans4)
            display_ans(4, strans5)
            display_ans(5, strans6)
        Next
    End Sub
    ''' <summary>
    ''' Only slots 0–5 can be shown; any other index is ignored. "NA" leaves the slot unchanged.
    ''' </summary>
    Private Sub display_ans(i As Integer, strques As String)
        If i = 0 Then
            If strques <> "NA" Then
                lbldragtype2ans(0).Visible = True
                lbldragtype2ans(0).Text = strques
                lbldragtype2ans(0).BackColor = Color.LightGray
            End If
        ElseIf i = 1 Then
            If strques <> "NA" Then
                lbldragtype2ans(1).Visible = True
                lbldragtype2ans(1).Text = strques
                lbldragtype2ans(1).BackColor = Color.LightGray
            End If
        ElseIf i = 2 Then
            If strques <> "NA" Then
                lbldragtype2ans(2).Visible = True
                lbldragtype2ans(2).Text = strques
                lbldragtype2ans(2).BackColor = Color.LightGray
            End If
        ElseIf i = 3 Then
            If strques <> "NA" Then
                lbldragtype2ans(3).Visible = True
                lbldragtype2ans(3).Text = strques
                lbldragtype2ans(3).BackColor = Color.LightGray
            End If
        ElseIf i = 4 Then
            If strques <> "NA" Then
                lbldragtype2ans(4).Visible = True
                lbldragtype2ans(4).Text = strques
                lbldragtype2ans(4).BackColor = Color.LightGray
            End If
        ElseIf i = 5 Then
            If strques <> "NA" Then
                lbldragtype2ans(5).Visible = True
                lbldragtype2ans(5).Text = strques
                lbldragtype2ans(5).BackColor = Color.LightGray
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sizes every visible label to one common box and lays out two columns. Example: question
    ''' texts "Cat" (width 40) and "Elephant" (width 90) plus answer "Dog" (width 45) give width 90.
    ''' The width comes from the label with the longest text, not the widest one. The height is the
    ''' larger of the two measured heights.
    ''' </summary>
    Private Sub assignwidthandheight_todragtype2ctls()
        Dim iquestn As Integer
        Dim iansvis As Integer
        For iquestn = 0 To 9
            If lbldragtype2qus(iquestn).Visible = True Then
                checkfordragtype2quslen(iquestn)
                iansvis = iansvis + 1
            End If
        Next
        For iquestn = 0 To 9
            If lbldragtype2ans(iquestn).Visible = True Then
                checkfordragtype2anslen(iquestn)
                iansvis = iansvis + 1
            End If
        Next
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
        ' Questions stack down the left column, each 10 pixels below the previous one. The first
        ' goes 10 pixels below the exhibit, or 20 pixels below the question text when no exhibit
        ' is shown. Chaining from slot i-1 assumes visible slots run contiguously from 0.
        For iquestn = 0 To 9
            If lbldragtype2qus(iquestn).Visible = True Then
                lbldragtype2qus(iquestn).AutoSize = False
                lbldragtype2qus(iquestn).Size = New Size(mxquswt, mxqusht)
                If iquestn = 0 Then
                    If picques.Visible = True Then
                        lbldragtype2qus(iquestn).Left = lblmcsaques.Left
                        lbldragtype2qus(iquestn).Top = picques.Top + picques.Height + 10
                    Else
                        lbldragtype2qus(iquestn).Left = lblmcsaques.Left
                        lbldragtype2qus(iquestn).Top = lblmcsaques.Top + lblmcsaques.Height + 20
                    End If
                Else
                    lbldragtype2qus(iquestn).Left = lbldragtype2qus(iquestn - 1).Left
                    lbldragtype2qus(iquestn).Top = lbldragtype2qus(iquestn - 1).Top + lbldragtype2qus(iquestn - 1).Height + 10
                End If
            End If
        Next
        ' Each answer sits 100 pixels to the right of the question in the same slot, or to the
        ' right of question 0 when that slot's question is hidden. Answers stack from question 0's
        ' Top, so rows line up across the columns.
        For iquestn = 0 To 9
            If lbldragtype2ans(iquestn).Visible = True Then
                lbldragtype2ans(iquestn).AutoSize = False
                lbldragtype2ans(iquestn).Size = New Size(mxquswt, mxqusht)
                If lbldragtype2qus(iquestn).Visible = True Then
                    lbldragtype2ans(iquestn).Left = lbldragtype2qus(iquestn).Left + lbldragtype2qus(iquestn).Width + 100
                Else
                    lbldragtype2ans(iquestn).Left = lbldragtype2qus(0).Left + lbldragtype2qus(0).Width + 100
                End If
                If iquestn = 0 Then
                    lbldragtype2ans(iquestn).Top = lbldragtype2qus(0).Top
                Else
                    lbldragtype2ans(iquestn).Top = lbldragtype2ans(iquestn - 1).Top + lbldragtype2ans(iquestn - 1).Height + 10
                End If
            End If
        Next
    End Sub

    Private Sub checkfordragtype2quslen(qi As Integer)
        ' Must run while AutoSize is still True, so Width and Height reflect the text's preferred
        ' size.
        Dim imlen As Integer = Len(lbldragtype2qus(qi).Text)
        If imlen > tmpmaxquslen Then
            tmpmaxquslen = imlen
            mxquswt = lbldragtype2qus(qi).Width
            mxqusht = lbldragtype2qus(qi).Height
        End If
    End Sub
    ''' <summary>
    ''' Records the answer label's auto-sized Width and Height when its text is the longest seen so
    ''' far. The text it writes back is the text just read, so the label is unchanged.
    ''' </summary>
    Private Sub checkfordragtype2anslen(qj As Integer)
        Dim imlen As Integer
        Dim strtmp As String = ""
        strtmp = lbldragtype2ans(qj).Text
        imlen = Len(lbldragtype2ans(qj).Text)
        lbldragtype2ans(qj).Text = strtmp
        If imlen > tmpmaxanslen Then
            tmpmaxanslen = imlen
            mxanswt = lbldragtype2ans(qj).Width
            mxansht = lbldragtype2ans(qj).Height
        End If
        lbldragtype2ans(qj).Text = strtmp
    End Sub
    ''' <summary>
    ''' The explanation goes under the longer column, aligned with the question column's left edge.
    ''' Example: 3 visible questions and 4 answers place it 10 pixels below answer slot 3. The code
    ''' indexes slot count-1, so it needs at least one visible question and contiguous visible
    ''' slots.
    ''' </summary>
    Private Sub proctodisp_expln(strexpln As String)
        Dim strexplnlen As Integer = Len(strexpln)
        lblexplnrev = New Label
        lblexplnrev.Size = New Size(strexplnlen, strexplnlen)
        lblexplnrev.AutoSize = True
        lblexplnrev.Font = New System.Drawing.Font("Segoe UI", 10, FontStyle.Regular)
        lblexplnrev.Text = ""
        Panel1.Controls.Add(lblexplnrev)
        ' "NA" or an empty explanation leaves the label blank but still adds it. Otherwise the
        ' text is prefixed with a heading and a blank line.
        If strexpln <> "NA" And strexpln <> "" Then
            lblexplnrev.Text = "Explanation" & vbCrLf & vbCrLf & strexpln
        End If
        ' Wraps the explanation to the same width limit as the question text.
        lblexplnrev.MaximumSize = New Size(Panel1.Width - 50, 0)
        Dim ians As Integer
        Dim iqus As Integer
        For i = 0 To 9
            If lbldragtype2qus(i).Visible = True Then
                iqus += 1
            End If
        Next
        For i = 0 To 9
            If lbldragtype2ans(i).Visible = True Then
                ians += 1
            End If
        Next
        If ians > iqus Then
            lblexplnrev.Top = lbldragtype2ans(ians - 1).Top + lbldragtype2ans(ians - 1).Height + 10
            lblexplnrev.Left = lbldragtype2qus(iqus - 1).Left
        Else
            lblexplnrev.Top = lbldragtype2qus(iqus - 1).Top + lbldragtype2qus(iqus - 1).Height + 10
            lblexplnrev.Left = lbldragtype2qus(iqus - 1).Left
        End If
    End Sub

End Class

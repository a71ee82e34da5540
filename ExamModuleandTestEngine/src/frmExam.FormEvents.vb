Partial Public Class frmExam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maximizing or restoring the form lays the current question's controls out again at the new
    ''' panel size.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_SIZE Then
            Select Case m.WParam.ToInt64()
                Case SIZE_MAXIMIZED, SIZE_RESTORED
                    panelques.VerticalScroll.Value = 0
                    Select Case strQuestType
                        Case "S", "M"
                            setscreenfor_SandMinmaxmode()
                        Case "PDF"
                            setscreenfor_pdftypeques()
                        Case "DT2", "DT3"
                            setscreenfor_dragtype2questions()
                        Case "FB1"
                            setscreenfor_fillinblanktypeques()
                    End Select
            End Select
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Shows the first entry of gstrqids, "index#question number" (frmselnumques.insertqids).
    ''' </summary>
    Private Sub frmExam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strfirst() As String = Split(gstrqids(0), "#")
        procto_addlogo()
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        procto_CheckQuestionsTable()
        mintCurQuesInd = strfirst(0)
        proto_sendqid_toserver(strfirst(1))
    End Sub

    ''' <summary>
    ''' The run was opened as the bank's preview (gblnpreview), which is free again once it closes.
    ''' </summary>
    Private Sub frmExam_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            clear_picturebox()
            gblnpreview = False
            Me.Dispose()
        End If
    End Sub

    Private Sub butexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' ModPPE's call has the server write Preview.xml for the question; the question is then read
    ''' from it and shown by its type.
    ''' </summary>
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Short)
        Dim i As Short
        ModPPE.proto_sendqid_toserver(shcurqid)
        procto_download_quesdetfile()
        If UBound(strtmpques) < 6 Then Exit Sub
        visibilityof_controls()
        gintqid = shcurqid
        strQuestType = strtmpques(1)
        strexhibitpath = strtmpques(2)
        strflashcard = strtmpques(5)
        butflashcard.Enabled = strflashcard <> "NA"
        Select Case strQuestType
            Case "S"
                populateSandMques(strtmpques(0))
                ReDim rdomcsa(-1), lblmcsaans(-1)
                For i = 0 To intansopt - 1
                    create_radiobutton(i, shcurqid, strtmpans(2 * i), strtmpans(2 * i + 1))
                Next
            Case "M"
                populateSandMques(strtmpques(0))
                ReDim chkmcma(-1), lblmcsaans(-1)
                For i = 0 To intansopt - 1
                    create_checkboxctls(i, shcurqid, strtmpans(2 * i), strtmpans(2 * i + 1))
                Next
            Case "HT"
                populate_htmltypeques(strtmpques(0))
            Case "PDF"
                populate_pdftypeques(strtmpques(0))
            Case "FB1"
                proctodisp_fillinblanktypeques()
            Case "DT1"
                populatesimulatorques()
                butsimulator.Visible = True
            Case "DT2"
                populatedragndropquesans(strtmpques(0))
            Case "DT3"
                populate_dragtype3ques()
            Case "HS"
                proctodisp_hotspottypequestion()
        End Select
        lblqid.Text = gintqid
        lblqidslno.Text = mintCurQuesInd & " of " & gintExTotQues
        displayques_enterandeditedby()
    End Sub

    ''' <summary>
    ''' Hides what the previous question showed; each type then shows its own controls.
    ''' </summary>
    Private Sub visibilityof_controls()
        WebBrowser1.Visible = False
        PdfViewerControl1.Visible = False
        panelansoption.Visible = False
        pictestletques.Visible = False
        picdragdropcorans.Visible = False
        picdragdropcorans1.Visible = False
        butsimulator.Visible = False
        butaudiovideoexpln.Visible = straudvidexpln <> ""
        butshowans.Enabled = True
        tmpmaxquslen = 0 : tmpmaxanslen = 0
        mxquswt = 0 : mxqusht = 0 : mxanswt = 0 : mxansht = 0
    End Sub

End Class

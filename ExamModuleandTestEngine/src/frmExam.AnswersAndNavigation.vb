' Shows answers, moves between questions and fetches a question's detail file for the exam form.
' The Next and Previous handlers reset the per-question toggles and remove the previous question's
' dynamic controls. They then map the new position to a question id through gstrqids and pass that
' id to proto_sendqid_toserver. procto_download_quesdetfile fetches Preview.xml through GetFile,
' loads it into dtques and splits the Question element's children into strtmpques, strtmpans,
' intansopt and the author fields. The show_* routines mark options whose Tag is 1, and
' setscreenfor_SandMinmaxmode stacks the option controls vertically.
Imports System.Management
Imports System.Net.NetworkInformation
Imports System.Xml
Partial Public Class frmExam
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raises blnshans only while append_tofile and displayquesans run, then lowers it, so the
    ''' answer view is produced for this one regeneration and later redraws go back to normal.
    ''' </summary>
    Private Sub procto_show_htmlquesans()
        blnshans = True
        append_tofile()
        displayquesans()
        blnshans = False
    End Sub
    ''' <summary>
    ''' Marks the single correct option: the first option whose Tag converts to 1 is checked and its
    ''' label turned pale green. The loop stops there, so any later option also tagged 1 is left
    ''' untouched.
    ''' </summary>
    Private Sub show_singletypeans()

        Dim i As Integer
        Dim intTmpTag As Integer = 0
        i = 0
        For i = 0 To intansopt - 1
            ' CInt on a Tag of Nothing yields 0, so untagged options count as wrong rather than
            ' raising an error.
            intTmpTag = CInt(rdomcsa(i).Tag)
            If intTmpTag = 1 Then
                rdomcsa(i).Checked = True
                lblmcsaans(i).BackColor = Color.PaleGreen
                Exit For
            End If

        Next
    End Sub
    ''' <summary>
    ''' Branches on strsubqtype rather than strQuestType because a PDF question carries its own
    ''' option style; subtypes other than "S" and "M" show nothing.
    ''' </summary>
    Private Sub procto_showpdfquesans()

        Select Case strsubqtype
            Case "S"
                show_pdfsingletypeans()
            Case "M"
                show_pdfmultipletypeans()
        End Select



    End Sub
    ''' <summary>
    ''' Checks the correct option without colouring a label, because PDF options are placed in
    ''' panelansoption with no lblmcsaans labels beside them (remove_controls removes only the
    ''' option controls there).
    ''' </summary>
    Private Sub show_pdfsingletypeans()
        Dim i As Integer
        Dim intTmpTag As Integer = 0
        i = 0
        For i = 0 To intansopt - 1
            intTmpTag = CInt(rdomcsa(i).Tag)
            If intTmpTag = 1 Then
                rdomcsa(i).Checked = True
                Exit For
            End If

        Next
    End Sub
    ''' <summary>
    ''' Unlike the single-answer routines there is no early exit: every option whose Tag is 1 gets
    ''' checked.
    ''' </summary>
    Private Sub show_pdfmultipletypeans()
        Dim i As Integer
        Dim tmpTag As Integer = 0
        i = 0

        For i = 0 To intansopt - 1

            tmpTag = CInt(chkmcma(i).Tag)
            If tmpTag = 1 Then
                chkmcma(i).Checked = True
            End If

        Next

    End Sub
    ''' <summary>
    ''' Multiple-answer variant of show_singletypeans: every option tagged 1 is checked and its
    ''' matching lblmcsaans label highlighted, so lblmcsaans must have at least intansopt entries.
    ''' </summary>
    Private Sub show_multipletypeans()

        Dim i As Integer
        Dim intTmpTag As Integer = 0
        i = 0
        For i = 0 To intansopt - 1
            intTmpTag = CInt(chkmcma(i).Tag)
            If intTmpTag = 1 Then
                chkmcma(i).Checked = True
                lblmcsaans(i).BackColor = Color.PaleGreen
            End If

        Next

    End Sub

    ''' <summary>
    ''' The action depends on strQuestType: six types open a flash card dialog on strflashcard, "HT"
    ''' toggles an explanation view in place, and "PDF" downloads the flash card file first and
    ''' opens a PDF flash card dialog.
    ''' </summary>
    Private Sub butflashcard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butflashcard.Click
        Dim frmnew As frmflashcard
        Dim frmnewpdfflashcard As frmpdfflashcard

        If strQuestType = "S" Or strQuestType = "M" Or strQuestType = "FB1" Or strQuestType = "DT2" Or strQuestType = "DT3" Or strQuestType = "HS" Then
            frmnew = New frmflashcard(strflashcard)
            frmnew.ShowDialog()
            frmnew.Text = "Flash Card"
        ElseIf strQuestType = "HT" Then
            ' The button's back colour doubles as the toggle state: Control means the explanation
            ' is hidden, Window means shown. setdefaultin_navmode puts it back to Control when the
            ' user navigates.
            If butflashcard.BackColor = Color.FromKnownColor(KnownColor.Control) Then
                butflashcard.BackColor = Color.FromKnownColor(KnownColor.Window)
                ' blnexpln is true only during the regeneration, so the explanation is built into
                ' this redraw only.
                blnexpln = True
                append_tofile()
                displayquesans()
                blnexpln = False
            ElseIf butflashcard.BackColor = Color.FromKnownColor(KnownColor.Window) Then
                butflashcard.BackColor = Color.FromKnownColor(KnownColor.Control)
                blnexpln = False
                ' Redraws with blnexpln false to drop the explanation from the displayed question.
                append_tofile()
                displayquesans()
            End If
        ElseIf strQuestType = "PDF" Then
            ' The file must be on disk before the PDF flash card form is built with the same name.
            proctodownload_examquesfiles(strflashcard)
            frmnewpdfflashcard = New frmpdfflashcard(strflashcard)
            frmnewpdfflashcard.Text = "Flash Card"
            frmnewpdfflashcard.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Steps to the next position and loads it. Each gstrqids entry is "position#questionid"; the
    ''' entry whose position equals mintCurQuesInd supplies the id sent to the server. Example: at
    ''' position 10 of 10, Next tries 11, finds nothing, disables Next, warns, drops back to 10 and
    ''' loops, so question 10 is found and reloaded.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        Dim blnFound As Boolean
        Dim intThisQuesCount As Integer
        Dim intThisQuestionid As Integer
        Dim gstrArray() As String
        Dim intqueid As Integer

        ' Clears the answer and explanation toggles and author fields before the index changes, so
        ' the next question does not start in show-answer mode.
        setdefaultin_navmode()
        mintCurQuesInd = mintCurQuesInd + 1

        Do
            If butprev.Enabled = False Then
                butprev.Enabled = True
            End If
            IntPrevQuestionId = mintCurQuesInd
            ' Removes the current question's controls while strQuestType still holds its type;
            ' proto_sendqid_toserver then loads the new one.
            remove_controls(strQuestType)
            ' The search stops one short of UBound, so the final element of gstrqids is not
            ' examined.
            For intThisQuesCount = 0 To UBound(gstrqids) - 1

                gstrArray = Split(gstrqids(intThisQuesCount), "#")
                ' Both parts are converted implicitly to Integer; an entry without a "#" or with
                ' non-numeric text makes this raise an error.
                intThisQuestionid = gstrArray(0)
                intqueid = gstrArray(1)

                If mintCurQuesInd = intThisQuestionid Then
                    blnFound = True
                    Exit For
                End If

            Next


            If blnFound = True Then

                proto_sendqid_toserver(intqueid)
                Exit Do
            Else

                IntPrevQuestionId = mintCurQuesInd
                butnext.Enabled = False
                MsgBox("You are at the Last Question", MsgBoxStyle.Information, "Exam Questions")
                ' IntPrevQuestionId was just set to mintCurQuesInd, so this steps back one
                ' position and the next pass of the loop finds and reloads the question that was
                ' showing.
                mintCurQuesInd = IntPrevQuestionId - 1


            End If
        Loop

    End Sub
    ''' <summary>
    ''' Restores the default look of the show-answer and flash card buttons and empties the author
    ''' fields that procto_download_quesdetfile fills for each question.
    ''' </summary>
    Private Sub setdefaultin_navmode()

        If butshowans.BackColor = Color.White Then
            butshowans.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
        If butflashcard.BackColor = Color.FromKnownColor(KnownColor.Window) Then
            butflashcard.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If

        strenteredby = ""
        streditedby = ""

    End Sub
    ''' <summary>
    ''' Detaches the controls built for the given question type from their panels and then disposes
    ''' the exhibit image. Controls are removed, not disposed, and the arrays keep their references.
    ''' </summary>
    Private Sub remove_controls(ByVal strqtype As String)

        Dim i As Integer

        If strqtype = "S" Or strqtype = "M" Then
            panelques.Controls.Remove(lblmcsaques)
        End If

        If strqtype = "S" Then
            For i = 0 To UBound(rdomcsa)
                panelques.Controls.Remove(rdomcsa(i))
            Next

            For i = 0 To UBound(lblmcsaans)
                panelques.Controls.Remove(lblmcsaans(i))
            Next


        ElseIf strqtype = "M" Then


            For i = 0 To UBound(chkmcma)
                panelques.Controls.Remove(chkmcma(i))
            Next

            For i = 0 To UBound(lblmcsaans)
                panelques.Controls.Remove(lblmcsaans(i))
            Next


        ElseIf strqtype = "PDF" Then
            ' PDF questions reuse a single viewer, which is hidden instead of removed.
            PdfViewerControl1.Visible = False


            If strsubqtype = "S" Then
                For i = 0 To UBound(rdomcsa)
                    panelansoption.Controls.Remove(rdomcsa(i))
                Next
            ElseIf strsubqtype = "M" Then
                For i = 0 To UBound(chkmcma)
                    panelansoption.Controls.Remove(chkmcma(i))
                Next
            End If

        ElseIf strQuestType = "FB1" Then

            For i = 0 To UBound(lblfilltypeques)
                panelques.Controls.Remove(lblfilltypeques(i))
            Next

            For i = 0 To UBound(txtfillans)
                panelques.Controls.Remove(txtfillans(i))
            Next

        ElseIf strQuestType = "DT2" Or strQuestType = "DT3" Then
            panelques.Controls.Remove(lblmcsaques)
            ' Exactly ten drag labels are assumed on each side, so lbldragtype2qus and
            ' lbldragtype2ans need at least ten elements.
            For i = 0 To 9
                panelques.Controls.Remove(lbldragtype2qus(i))
            Next

            For i = 0 To 9
                panelques.Controls.Remove(lbldragtype2ans(i))
            Next

        ElseIf strQuestType = "HS" Then
            panelques.Controls.Remove(lblmcsaques)

        End If
        ' Runs for every type, so an exhibit image never carries over to the next question.
        clear_picturebox()
    End Sub
    Private Sub clear_picturebox()
        'clear images
        If pictestletques.Image IsNot Nothing Then
            ' Disposing before clearing the reference releases the bitmap's resources at once
            ' instead of waiting for collection.
            pictestletques.Image.Dispose()
            pictestletques.Image = Nothing

        End If

    End Sub

    Private Sub butprev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprev.Click
        Dim blnFound As Boolean
        Dim intThisQuesCount As Integer
        Dim intThisQuestionid As Integer
        Dim gstrArray() As String
        Dim intqueid As Integer

        setdefaultin_navmode()
        mintCurQuesInd = mintCurQuesInd - 1

        Do
            If butnext.Enabled = False Then
                butnext.Enabled = True
            End If
            IntPrevQuestionId = mintCurQuesInd
            remove_controls(strQuestType)
            For intThisQuesCount = 0 To UBound(gstrqids) - 1

                gstrArray = Split(gstrqids(intThisQuesCount), "#")
                intThisQuestionid = gstrArray(0)
                intqueid = gstrArray(1)

                If mintCurQuesInd = intThisQuestionid Then
                    blnFound = True
                    Exit For
                End If

            Next


            If blnFound = True Then

                proto_sendqid_toserver(intqueid)
                Exit Do
            Else

                IntPrevQuestionId = mintCurQuesInd
                butprev.Enabled = False
                MsgBox("You are at the First Question", MsgBoxStyle.Information, "Exam Questions")
                mintCurQuesInd = mintCurQuesInd + 1


            End If
        Loop


    End Sub

    ''' <summary>
    ''' Re-stacks the question and option labels to the current panel width. A MaximumSize height of
    ''' 0 means no height limit, so labels wrap to width and grow downward.
    ''' </summary>
    Private Sub setscreenfor_SandMinmaxmode()

        Dim i As Integer

        If strQuestType = "S" Or strQuestType = "M" Then
            lblmcsaques.MaximumSize = New System.Drawing.Size(panelques.Width - 50, 0)
        End If


        If pictestletques.Visible = True Then
            ' The exhibit is repositioned first because the first option's Top is measured from
            ' its bottom.
            setlocationforexhibit()
        End If

        ' Each option label sits below the one before it and each option control sits 2 pixels
        ' lower than its label. Example: question label at Top 20 with Height 40 and no exhibit
        ' puts the first label at 70 and its control at 72; a 30-high first label puts the second
        ' label at 105.
        If strQuestType = "S" Then
            For i = 0 To UBound(rdomcsa)
                If i = 0 Then
                    If pictestletques.Visible = True Then
                        lblmcsaans(i).Top = pictestletques.Top + pictestletques.Height + 10
                        rdomcsa(i).Top = lblmcsaans(i).Top + 2
                    Else
                        lblmcsaans(i).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                        rdomcsa(i).Top = lblmcsaans(i).Top + 2
                    End If
                Else
                    lblmcsaans(i).Top = lblmcsaans(i - 1).Top + lblmcsaans(i - 1).Height + 5
                    rdomcsa(i).Top = lblmcsaans(i).Top + 2
                End If
                ' The width limit is set after Top, so a wrap change shows in this label's Height
                ' only the next time this routine runs.
                lblmcsaans(i).MaximumSize = New System.Drawing.Size(panelques.Width - 80, 0)
            Next


        ElseIf strQuestType = "M" Then


            For i = 0 To UBound(chkmcma)

                If i = 0 Then
                    If pictestletques.Visible = True Then
                        lblmcsaans(i).Top = pictestletques.Top + pictestletques.Height + 10
                        chkmcma(i).Top = lblmcsaans(i).Top + 2
                    Else
                        lblmcsaans(i).Top = lblmcsaques.Top + lblmcsaques.Height + 10
                        chkmcma(i).Top = lblmcsaans(i).Top + 2
                    End If
                Else
                    lblmcsaans(i).Top = lblmcsaans(i - 1).Top + lblmcsaans(i - 1).Height + 5
                    chkmcma(i).Top = lblmcsaans(i).Top + 2
                End If
                lblmcsaans(i).MaximumSize = New System.Drawing.Size(panelques.Width - 80, 0)

            Next


        End If
    End Sub
    ''' <summary>
    ''' Downloads and parses the current question's Preview.xml. The temporary arrays and intansopt
    ''' are reset first, so a failed download or an unexpected child count leaves no answers from
    ''' the previous question.
    ''' </summary>
    Private Sub procto_download_quesdetfile()

        Dim strunzipfoldername As String
        ReDim strtmpques(0)
        ReDim strtmpans(0)
        Dim i As Integer


        intansopt = 0

        Dim strgivenquestype As String
        strgivenquestype = ""

        Dim strInXmlFileName As String
        strInXmlFileName = ""

        Dim strOutXmlFileName As String

        strOutXmlFileName = ""

        Dim intTotalNodes As Integer
        intTotalNodes = 0

        strunzipfoldername = ""
        ' The server folder is per user: mode "1" uses the candidate id and mode "2" the admin id.
        ' Any other mode leaves the folder name empty.
        If gstrmode = "1" Then
            strunzipfoldername = "User" + gstrcandid + "_" + gfoldername

        ElseIf gstrmode = "2" Then
            strunzipfoldername = "User" + gstradminid + "_" + gfoldername
        End If

        strInXmlFileName = gserverurl + "/" & strunzipfoldername & "/" & "Preview.xml"

        strOutXmlFileName = App_path() & "\" & "Preview.xml"

        Dim strpath As String
        strpath = App_path() & "/"

        ' The old copy must go because GetFile writes with FileMode.OpenOrCreate, which does not
        ' truncate; a shorter download would otherwise keep trailing bytes of the previous file.
        If checkfor_fileexists(strOutXmlFileName) = True Then
            procto_delete_file(strOutXmlFileName)
        End If

        ' With no network or a failed download, nothing is parsed and the arrays stay at their
        ' reset values.
        If NetworkInterface.GetIsNetworkAvailable() Then

            If GetFile(strInXmlFileName, strOutXmlFileName) = True Then
                procto_writexmltodatatable()

                ' Only the last row's QType is kept; an empty table leaves strgivenquestype as "",
                ' which skips answer reading below.
                For Each row As DataRow In dtques.Rows
                    strgivenquestype = row("QType")
                Next

                Dim doc As New XmlDocument()
                doc.Load(strOutXmlFileName)
                ' Selects the root element only if it is named Question, so each question file is
                ' expected to hold one Question root.
                Dim nodeList As XmlNodeList = doc.SelectNodes("Question")

                For Each nodeques As XmlNode In nodeList

                    intTotalNodes = nodeques.ChildNodes.Count

                    ' The first six children are question fields. ReDim Preserve grows the array
                    ' after each store, so it always ends with one empty slot: after this loop
                    ' indices 0 to 5 hold data and UBound is 6.
                    For i = 0 To 5

                        strtmpques(UBound(strtmpques)) = nodeques.ChildNodes.Item(i).InnerText
                        ReDim Preserve strtmpques(UBound(strtmpques) + 1)

                    Next

                    If strgivenquestype = "S" Or strgivenquestype = "M" Or strgivenquestype = "HT" Or strgivenquestype = "FB1" Or strgivenquestype = "PDF" Then
                        ' The child count fixes the number of answer options: six question fields,
                        ' two fields per option, then entered-by and edited-by, so options =
                        ' (count - 8) / 2. For example, 16 children give 4 options in children 6
                        ' to 13, with 14 and 15 as the authors; 8 children are a question without
                        ' options, as the paper bank's are. Counts other than the even values 8 to
                        ' 32 leave intansopt at 0 and no answers read.
                        If intTotalNodes = 16 Then

                            intansopt = 4
                            For i = 6 To 13
                                strtmpans(UBound(strtmpans)) = nodeques.ChildNodes.Item(i).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)

                            Next

                            strenteredby = nodeques.ChildNodes.Item(14).InnerText
                            streditedby = nodeques.ChildNodes.Item(15).InnerText

                        ElseIf intTotalNodes = 18 Then

                            intansopt = 5
                            For i = 6 To 15
                                strtmpans(UBound(strtmpans)) = nodeques.ChildNodes.Item(i).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)

                            Next

                            strenteredby = nodeques.ChildNodes.Item(16).InnerText
                            streditedby = nodeques.ChildNodes.Item(17).InnerText

                        ElseIf intTotalNodes = 20 Then

                            intansopt = 6
                            For i = 6 To 17
                                strtmpans(UBound(strtmpans)) = nodeques.ChildNodes.Item(i).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)

                            Next

                            strenteredby = nodeques.ChildNodes.Item(18).InnerText
                            streditedby = nodeques.ChildNodes.Item(19).InnerText

                        ElseIf intTotalNodes = 22 Then

                            intansopt = 7
                            For i = 6 To 19
                                strtmpans(UBound(strtmpans)) = nodeques.ChildNodes.Item(i).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)

                            Next

                            strenteredby = nodeques.ChildNodes.Item(20).InnerText
                            streditedby = nodeques.ChildNodes.Item(21).InnerText

                        ElseIf intTotalNodes = 24 Then

                            intansopt = 8
                            For i = 6 To 21
                                strtmpans(UBound(strtmpans)) = nodeques.ChildNodes.Item(i).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)

                            Next

                            strenteredby = nodeques.ChildNodes.Item(22).InnerText
                            streditedby = nodeques.ChildNodes.Item(23).InnerText

                        ElseIf intTotalNodes = 26 Then

                            intansopt = 9

                            For i = 6 To 23
                                strtmpans(UBound(strtmpans)) = nodeques.ChildNodes.Item(i).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)

                            Next

                            strenteredby = nodeques.ChildNodes.Item(24).InnerText
                            streditedby = nodeques.ChildNodes.Item(25).InnerText

                        ElseIf intTotalNodes = 28 Then

                            intansopt = 10

                            For i = 6 To 25
                                strtmpans(UBound(strtmpans)) = nodeques.ChildNodes.Item(i).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)

                            Next

                            strenteredby = nodeques.ChildNodes.Item(26).InnerText
                            streditedby = nodeques.ChildNodes.Item(27).InnerText

                        ElseIf intTotalNodes = 30 Then

                            intansopt = 11

                            For i = 6 To 27
                                strtmpans(UBound(strtmpans)) = nodeques.ChildNodes.Item(i).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)

                            Next

                            strenteredby = nodeques.ChildNodes.Item(28).InnerText
                            streditedby = nodeques.ChildNodes.Item(29).InnerText

                        ElseIf intTotalNodes = 32 Then

                            intansopt = 12
                            For i = 6 To 29
                                strtmpans(UBound(strtmpans)) = nodeques.ChildNodes.Item(i).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)

                            Next

                            strenteredby = nodeques.ChildNodes.Item(30).InnerText
                            streditedby = nodeques.ChildNodes.Item(31).InnerText

                        ElseIf intTotalNodes = 8 Then

                            strenteredby = nodeques.ChildNodes.Item(6).InnerText
                            streditedby = nodeques.ChildNodes.Item(7).InnerText

                        ElseIf intTotalNodes = 10 Then

                            intansopt = 1
                            For i = 6 To 7
                                strtmpans(UBound(strtmpans)) = nodeques.ChildNodes.Item(i).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)

                            Next

                            strenteredby = nodeques.ChildNodes.Item(8).InnerText
                            streditedby = nodeques.ChildNodes.Item(9).InnerText

                        ElseIf intTotalNodes = 12 Then

                            intansopt = 2
                            For i = 6 To 9
                                strtmpans(UBound(strtmpans)) = nodeques.ChildNodes.Item(i).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)

                            Next

                            strenteredby = nodeques.ChildNodes.Item(10).InnerText
                            streditedby = nodeques.ChildNodes.Item(11).InnerText

                        ElseIf intTotalNodes = 14 Then

                            intansopt = 3
                            For i = 6 To 11
                                strtmpans(UBound(strtmpans)) = nodeques.ChildNodes.Item(i).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)

                            Next

                            strenteredby = nodeques.ChildNodes.Item(12).InnerText
                            streditedby = nodeques.ChildNodes.Item(13).InnerText

                        End If

                    End If
                Next

            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds dtques from the local Preview.xml. The new empty table is assigned first, so when
    ''' the file is missing callers iterate zero rows instead of stale data.
    ''' </summary>
    Private Sub procto_writexmltodatatable()

        Dim ds As DataSet
        ds = New DataSet
        dtques = New DataTable

        If System.IO.File.Exists(App_path() & "\" & "Preview.xml") Then

            ds.ReadXml(App_path() & "\" & "Preview.xml")
            ' Only the first table of the DataSet is used; further tables inferred from the XML
            ' are ignored.
            dtques = ds.Tables(0)
        End If

    End Sub

    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean

        Dim blnFlag As Boolean

        If System.IO.File.Exists(strfname) Then
            blnFlag = True

        End If

        Return blnFlag

    End Function
    ''' <summary>
    ''' Checks existence first so deleting an absent file is silently a no-op.
    ''' </summary>
    Private Sub procto_delete_file(ByVal strfname As String)

        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)

        End If

    End Sub

    ''' <summary>
    ''' Downloads the URL in filename to the local path newFile and returns True on success. Every
    ''' exception from the response, reading or writing ends in False, so callers just skip parsing.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean

        ' SystemDefault lets the operating system choose the TLS version for the HTTPS request.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault

        Dim strRequest As Net.HttpWebRequest

        strRequest = System.Net.WebRequest.Create(filename)
        ' gets the object response
        Try
            Using strResponse As System.Net.HttpWebResponse = strRequest.GetResponse()
            ' reads the stream being sent back to you
            Using srStream As System.IO.Stream = strResponse.GetResponseStream()
            ' name a byte array to receive the file
            Dim bytesIn(20000000) As Byte
            ' how many bytes can still be read into the array
            Dim fileSize As Integer
            ' fileSize starts as the whole buffer, 20,000,001 bytes since the array's upper bound
            ' is 20000000, and shrinks by each read, so Read is never asked for more than the
            ' space left.
            fileSize = bytesIn.Length
            ' name a variable to hold the current total bytes read

            Dim totalBytesRead As Integer = 0
            ' name a variable to hold how many bytes have been read

            Dim bytesRead As Integer

            ' makes sure you are reading the entire files

            While (fileSize > 0)
                bytesRead = srStream.Read(bytesIn, totalBytesRead, fileSize)
                ' if you get to the end of the file, stop

                If bytesRead = 0 Then Exit While

                totalBytesRead = totalBytesRead + bytesRead
                fileSize = fileSize - bytesRead
            End While
            ' opens a stream to write to the hard drive

            Using stream As New System.IO.FileStream(newFile, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
            ' Only totalBytesRead bytes are written, so unused buffer space does not reach the
            ' file.
            stream.Write(bytesIn, 0, totalBytesRead)
            ' closes streams

            srStream.Close()
            stream.Close()
            End Using
            End Using
            End Using
            Return True
            ' in case of error

        Catch ex As Exception
            Return False

        End Try

    End Function


    ''' <summary>
    ''' Collapses every pair of double-quote characters into one, using a case-sensitive binary
    ''' compare. Example: a""b becomes a"b, and four quotes in a row become two.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)

        Dim strOldString As String = ""
        Dim strNewString As String = ""

        strOldString = Chr(34) & Chr(34)
        strNewString = Chr(34)

        strtmpstring = Replace(strtmpstring, strOldString, strNewString, 1, -1, CompareMethod.Binary)
        Return strtmpstring

    End Function

    ''' <summary>
    ''' Two independent checks run on one click: the Audio/Video player opens when the button has
    ''' that caption and a file other than "" or "NA" is set, and a "DT1" question also opens the
    ''' drag-and-drop form.
    ''' </summary>
    Private Sub butsimulator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsimulator.Click
        Dim tmpForm As frmaudiovideo
        Dim tmpdandform As frmdraganddropimage

        If butsimulator.Text = "Audio/Video" Then
            If straudvidfile <> "" And straudvidfile <> "NA" Then

                tmpForm = New frmaudiovideo(straudvidfile)
                tmpForm.ShowDialog()
            End If
        End If

        Select Case strQuestType
            Case "DT1"
                ' The wait cursor shows while the drag-and-drop form is built; ShowDialog blocks
                ' until it closes, after which the cursor is restored.
                Me.Cursor = Cursors.WaitCursor


                tmpdandform = New frmdraganddropimage
                tmpdandform.ShowDialog()
                Me.Cursor = Cursors.Default

        End Select
    End Sub

End Class

' A Windows Forms dialog for editing the exam configuration row whose Index is 1 in AdminConfig,
' using the shared OleDb connection con. On load it reads an exam name from exam.enc in the app
' folder and counts the Questions table. If both are usable, it writes them into AdminDef and
' AdminConfig before filling the controls from AdminConfig. The defaults button refills the same
' controls from AdminDef instead. Saving runs the validation chain, replaces the exam count with
' one derived from the question total, writes every field back and closes. No command here opens
' con, so it must already be open when any handler runs.
Imports System.Data.OleDb
Public Class frmexamconf

    ''' <summary>
    ''' Only the controls change here; AdminConfig keeps its values until the update button is used,
    ''' so closing afterwards discards the defaults.
    ''' </summary>
    Private Sub butshowdef_Click(sender As System.Object, e As System.EventArgs) Handles butshowdef.Click
        admin_defconfdet()
    End Sub

    Private Sub butclose_Click(sender As System.Object, e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The order matters. validate_noofquesperexam overwrites txtnoofexams after validation has
    ''' passed, so the Exams value saved is the one derived from the question count, not the one
    ''' typed. When validation fails, the form stays open with focus on the first failing box.
    ''' </summary>
    Private Sub butupdateandclose_Click(sender As System.Object, e As System.EventArgs) Handles butupdateandclose.Click
        If validate_data() = False Then
            Exit Sub
        End If
        validate_noofquesperexam()
        save_adminconf()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns True unless a check fails. The ElseIf chain stops at the first failing field, so at
    ''' most one message appears per call. Empty-text branches keep the box as it is, while zero and
    ''' out-of-range branches also clear it. Val reads only leading digits, so "12a" passes as 12
    ''' and "abc" is rejected as zero.
    ''' </summary>
    Private Function validate_data() As Boolean
        Dim cmd As OleDbCommand = New OleDbCommand("select ExamsDef,NofQuesDef from AdminDef", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        validate_data = True
        ' Accepted ranges follow from the order of checks: pass percentage 1 to 100, max score 1
        ' to 1000, max time 1 to 999. Exams, questions and the three level scores must be
        ' non-zero. For example, a max time of "1000" fails the first time test and "0" fails the
        ' second.
        If txtexamname.Text = "" Then
            MsgBox("Please enter a exam name", MsgBoxStyle.Information, "Exam Name")
            validate_data = False
            txtexamname.Focus()
        ElseIf txtnoofexams.Text = "" Then
            MsgBox("Please Enter the Number of Exams", MsgBoxStyle.Information, "Exams")
            validate_data = False
            txtnoofexams.Text = ""
            txtnoofexams.Focus()
        ElseIf Val(txtnoofexams.Text) = 0 Then
            MsgBox("Number of Exams cannot be zero", MsgBoxStyle.Information, "Exams")
            validate_data = False
            txtnoofexams.Text = ""
            txtnoofexams.Focus()
        ElseIf txtnoofqusperexam.Text = "" Then
            MsgBox("Please Enter the Number of Questions", MsgBoxStyle.Information, "Exam Questions")
            validate_data = False
            txtnoofqusperexam.Focus()
        ElseIf Val(txtnoofqusperexam.Text) = 0 Then
            MsgBox("NUmber of questions per exams cannot be zero", MsgBoxStyle.Information, "Exam Questions")
            validate_data = False
            txtnoofqusperexam.Text = ""
            txtnoofqusperexam.Focus()
        ElseIf txtpasspercentage.Text = "" Then
            MsgBox("Please Enter the Pass score", MsgBoxStyle.Information, "Pass Score")
            validate_data = False
            txtpasspercentage.Focus()
        ElseIf Val(txtpasspercentage.Text) > 100 Then
            MsgBox("Pass Percentage should be Less than or Equal to 100", MsgBoxStyle.Information, "Pass Percentage")
            validate_data = False
            txtpasspercentage.Text = ""
            txtpasspercentage.Focus()
        ElseIf Val(txtpasspercentage.Text) = 0 Then
            MsgBox("Pass Percentage cannot be zero", MsgBoxStyle.Information, "Pass Percentage")
            validate_data = False
            txtpasspercentage.Text = ""
            txtpasspercentage.Focus()
        ElseIf txtmaxscore.Text = "" Then
            MsgBox("Please Enter the Maximum score", MsgBoxStyle.Information, "Maximim Score")
            validate_data = False
            txtmaxscore.Focus()
        ElseIf Val(txtmaxscore.Text) = 0 Then
            MsgBox("Maximum score cannot be zero", MsgBoxStyle.Information, "Maximim Score")
            txtmaxscore.Text = ""
            validate_data = False
            txtmaxscore.Focus()
        ElseIf Val(txtmaxscore.Text) > 1000 Then
            MsgBox("Maximum score cannot be greater than 1000", MsgBoxStyle.Information, "Maximim Score")
            validate_data = False
            txtmaxscore.Text = ""
            txtmaxscore.Focus()
        ElseIf txtmaxtime.Text = "" Then
            MsgBox("Please Enter the Maximum time", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmaxtime.Focus()
        ElseIf Val(txtmaxtime.Text) > 999 Then
            MsgBox("Please Specify the Time Less than 1000 Minutes", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmaxtime.Text = ""
            txtmaxtime.Focus()
        ElseIf Val(txtmaxtime.Text) <= 0 Then
            MsgBox("Maximum time cannot be less than or equal to zero", MsgBoxStyle.Information, "Exam Time")
            validate_data = False
            txtmaxtime.Text = ""
            txtmaxtime.Focus()
        ElseIf txtbegscore.Text = "" Then
            MsgBox("Please enter beginner score", MsgBoxStyle.Information, "Beginner Score")
            validate_data = False
            txtbegscore.Focus()
        ElseIf Val(txtbegscore.Text) = 0 Then
            MsgBox("Beginner score cannot be zero", MsgBoxStyle.Information, "Beginner Score")
            validate_data = False
            txtbegscore.Text = ""
            txtbegscore.Focus()
        ElseIf txtintscore.Text = "" Then
            MsgBox("Please enter Intermediate score", MsgBoxStyle.Information, "Intermediate Score")
            validate_data = False
            txtintscore.Focus()
        ElseIf Val(txtintscore.Text) = 0 Then
            MsgBox("Intermediate score cannot be zero", MsgBoxStyle.Information, "Intermediate Score")
            validate_data = False
            txtintscore.Text = ""
            txtintscore.Focus()
        ElseIf txtexpscore.Text = "" Then
            MsgBox("Please enter Expert score", MsgBoxStyle.Information, "Expert Score")
            validate_data = False
            txtexpscore.Focus()
        ElseIf Val(txtexpscore.Text) = 0 Then
            MsgBox("Expert score cannot be zero", MsgBoxStyle.Information, "Expert Score")
            validate_data = False
            txtexpscore.Text = ""
            txtexpscore.Focus()
        End If
        ' The chain has no early exit, so the reader is closed on every outcome, which frees con
        ' for the commands that follow.
        dr.Close()
    End Function
    Private Sub save_adminconf()
        Dim tmplearnmode, tmpexammode, tmpprev, tmpreview, tmpbookmark, tmppausemode, tmpdefuser As Boolean
        ' An Indeterminate checkbox is not Checked, so it is stored as False.
        tmplearnmode = IIf(chklearnmode.CheckState = CheckState.Checked, True, False)
        tmpexammode = IIf(chkexammode.CheckState = CheckState.Checked, True, False)
        tmpprev = IIf(chkprev.CheckState = CheckState.Checked, True, False)
        tmpreview = IIf(chkreview.CheckState = CheckState.Checked, True, False)
        tmpbookmark = IIf(chkbookmarkallowed.CheckState = CheckState.Checked, True, False)
        tmppausemode = IIf(chkpausetimer.CheckState = CheckState.Checked, True, False)
        tmpdefuser = IIf(chkdefaultuser.CheckState = CheckState.Checked, True, False)
        Dim cmd As OleDbCommand = New OleDbCommand("UPDATE AdminConfig SET ExamName=?, NofQues=" & Val(txtnoofqusperexam.Text) & ", Passpercentage=" & Val(txtpasspercentage.Text) & ", MaxScore=" & Val(txtmaxscore.Text) & ", MaxTime=" & Val(txtmaxtime.Text) & ",BeginScore=" & Val(txtbegscore.Text) & ", IntScore=" & Val(txtintscore.Text) & ",ExpScore=" & Val(txtexpscore.Text) & ",Exams=" & Val(txtnoofexams.Text) & ",LearnMode=" & tmplearnmode & ", ExamMode=" & tmpexammode & ", Previous=" & tmpprev & ", Review=" & tmpreview & ",BookmarkDef=" & tmpbookmark & ",Pausetimerdef=" & tmppausemode & ", default_user=" & tmpdefuser & " where [Index]=1 ", con)
        cmd.Parameters.AddWithValue("@ExamName", txtexamname.Text)
        cmd.ExecuteNonQuery()

        MsgBox("Configuration Updated Successfully", MsgBoxStyle.OkOnly, "Update")
    End Sub
    ''' <summary>
    ''' Sets the exam count to total questions divided by questions per exam. Math.Round uses
    ''' banker's rounding by default, so 100/40 = 2.5 gives 2, 110/40 = 2.75 gives 3 and 90/20 = 4.5
    ''' gives 4.
    ''' </summary>
    Private Sub validate_noofquesperexam()
        Dim cmd As OleDbCommand = New OleDbCommand("select count(*) from questions", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim tmpcount As Short
        Dim result As Object
        result = dr.Item(0)
        ' Failures are swallowed and txtnoofexams keeps its text. An empty box makes CDbl throw. A
        ' "0" box gives an infinite quotient that cannot fit a Short, and so does any result above
        ' 32767.
        Try
            tmpcount = Math.Round(result / CDbl(txtnoofqusperexam.Text))
            txtnoofexams.Text = CStr(tmpcount)
        Catch ex As Exception

        End Try
        dr.Close()
    End Sub

    ''' <summary>
    ''' On a user close, the form disposes itself and writes e.Cancel back unchanged, so the close
    ''' still goes ahead.
    ''' </summary>
    Private Sub frmexamconf_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel__1 As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Me.Dispose()
                e.Cancel = cancel__1
        End Select
    End Sub

    ''' <summary>
    ''' procto_update_adminconf must run first: it writes the file-derived name and question count
    ''' into AdminConfig, and disp_adminconf_det then reads that same row into the controls.
    ''' </summary>
    Private Sub frmexamconf_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        procto_update_adminconf()
        disp_adminconf_det()
        txtexamname.SelectionStart = 0
    End Sub

    ''' <summary>
    ''' Sets both tables to one exam (Exams = 1) holding every question (NofQues = total count),
    ''' named from exam.enc. Neither UPDATE has a WHERE clause, so each applies to every row of its
    ''' table. If exam.enc is absent, ReadAllText throws and nothing here catches it.
    ''' </summary>
    Private Sub procto_update_adminconf()
        Dim cmd As OleDbCommand
        Dim cmexams As Int32
        Dim tmnoofques As Int32
        Dim tmpexamname As String
        cmexams = 1
        Dim tmpfilname As String = procto_readrfrom_directory()
        tmpexamname = procto_extract_examname(tmpfilname)
        tmnoofques = fetch_questions()
        ' The update is skipped when the name comes out empty (for example, file text "_x") or the
        ' Questions table has no rows, so AdminConfig keeps its previous values.
        If tmpexamname <> "" And tmnoofques <> 0 Then
            cmd = New OleDbCommand("update AdminDef set NofQuesDef=" & tmnoofques & ", ExamsDef=" & cmexams & ",ExamNameDef=?", con)
            cmd.Parameters.AddWithValue("@ExamNameDef", tmpexamname)
            cmd.ExecuteNonQuery()
            cmd = New OleDbCommand("update AdminConfig set NofQues=" & tmnoofques & ", Exams=" & cmexams & ",ExamName=?", con)
            cmd.Parameters.AddWithValue("@ExamName", tmpexamname)
            cmd.ExecuteNonQuery()
        End If

    End Sub
    ''' <summary>
    ''' Returns the row count of Questions, read from the first column of the single result row and
    ''' converted to Int32.
    ''' </summary>
    Private Function fetch_questions() As Int32

        Dim cmd As OleDbCommand
        Dim cmexams As Int32
        cmd = New OleDbCommand("select count(*) from Questions", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        cmexams = dr(0)
        dr.Close()
        Return (cmexams)
    End Function

    ''' <summary>
    ''' Copies row Index 1 of AdminConfig into the controls. When no such row exists, the controls
    ''' keep whatever they held. Each checkbox is Checked only when its column compares equal to
    ''' True and is Unchecked otherwise.
    ''' </summary>
    Private Sub disp_adminconf_det()
        Dim tmpval As Boolean
        Dim cmd As OleDbCommand = New OleDbCommand("SELECT ExamName,Etype,NofQues,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,SimulatorMode,BeginScore,IntScore,ExpScore,Previous,Review,Exams,ExamNum,BookmarkDef,Pausetimerdef,default_user FROM AdminConfig where Index = 1 ", con)
        Dim dr As OleDbDataReader
        dr = cmd.ExecuteReader()
        If dr.HasRows Then
            dr.Read()
            txtexamname.Text = dr.Item("ExamName")
            txtnoofexams.Text = dr.Item("Exams")
            txtnoofqusperexam.Text = dr.Item("NofQues")
            txtpasspercentage.Text = dr.Item("PassPercentage")
            txtmaxtime.Text = dr.Item("MaxTime")
            txtmaxscore.Text = dr.Item("MaxScore")
            txtbegscore.Text = dr.Item("BeginScore")
            txtintscore.Text = dr.Item("IntScore")
            txtexpscore.Text = dr.Item("ExpScore")
            tmpval = IIf(dr.Item("LearnMode") = True, True, False)
            If tmpval = True Then
                chklearnmode.CheckState = CheckState.Checked
            Else
                chklearnmode.CheckState = CheckState.Unchecked
            End If
            tmpval = IIf(dr.Item("ExamMode") = True, True, False)
            If tmpval = True Then
                chkexammode.CheckState = CheckState.Checked
            Else
                chkexammode.CheckState = CheckState.Unchecked
            End If
            tmpval = IIf(dr.Item("Previous") = True, True, False)
            If tmpval = True Then
                chkprev.CheckState = CheckState.Checked
            Else
                chkprev.CheckState = CheckState.Unchecked
            End If
            tmpval = IIf(dr.Item("Review") = True, True, False)
            If tmpval = True Then
                chkreview.CheckState = CheckState.Checked
            Else
                chkreview.CheckState = CheckState.Unchecked
            End If
            tmpval = IIf(dr.Item("BookmarkDef") = True, True, False)
            If tmpval = True Then
                chkbookmarkallowed.CheckState = CheckState.Checked
            Else
                chkbookmarkallowed.CheckState = CheckState.Unchecked
            End If
            tmpval = IIf(dr.Item("Pausetimerdef") = True, True, False)
            If tmpval = True Then
                chkpausetimer.CheckState = CheckState.Checked
            Else
                chkpausetimer.CheckState = CheckState.Unchecked
            End If
            tmpval = IIf(dr.Item("default_user") = True, True, False)
            If tmpval = True Then
                chkdefaultuser.CheckState = CheckState.Checked
            Else
                chkdefaultuser.CheckState = CheckState.Unchecked
            End If
        End If
        dr.Close()
    End Sub


    ''' <summary>
    ''' Mirrors disp_adminconf_det column for column, but reads the Def columns of AdminDef row
    ''' Index 1. BookmarkDef, Pausetimerdef and default_user carry the same names in both tables.
    ''' Named lookups on OleDbDataReader fall back to a case-insensitive match, so "MaxScoredef"
    ''' still finds MaxScoreDef.
    ''' </summary>
    Private Sub admin_defconfdet()
        Dim tmpval As Boolean
        Dim cmd As OleDbCommand = New OleDbCommand("SELECT ExamNameDef,EtypeDef,NofQuesDef,PassPercentageDef,MaxScoreDef,MaxTimeDef,LearnModeDef,ExamModeDef,SimulatorModeDef,BeginScoreDef,IntScoreDef,ExpScoreDef,PreviousDef,ReviewDef,ExamsDef,ExamNum,BookmarkDef,Pausetimerdef,default_user FROM AdminDef where Index = 1 ", con)
        Dim dr As OleDbDataReader
        dr = cmd.ExecuteReader()
        If dr.HasRows Then
            dr.Read()
            txtexamname.Text = dr.Item("ExamNameDef")
            txtnoofexams.Text = dr.Item("ExamsDef")
            txtnoofqusperexam.Text = dr.Item("NofQuesDef")
            txtpasspercentage.Text = dr.Item("PassPercentageDef")
            txtmaxtime.Text = dr.Item("MaxTimeDef")
            txtmaxscore.Text = dr.Item("MaxScoredef")
            txtbegscore.Text = dr.Item("BeginScoreDef")
            txtintscore.Text = dr.Item("IntScoreDef")
            txtexpscore.Text = dr.Item("ExpScoreDef")
            tmpval = IIf(dr.Item("LearnModeDef") = True, True, False)
            If tmpval = True Then
                chklearnmode.CheckState = CheckState.Checked
            Else
                chklearnmode.CheckState = CheckState.Unchecked
            End If
            tmpval = IIf(dr.Item("ExamModeDef") = True, True, False)
            If tmpval = True Then
                chkexammode.CheckState = CheckState.Checked
            Else
                chkexammode.CheckState = CheckState.Unchecked
            End If
            tmpval = IIf(dr.Item("PreviousDef") = True, True, False)
            If tmpval = True Then
                chkprev.CheckState = CheckState.Checked
            Else
                chkprev.CheckState = CheckState.Unchecked
            End If
            tmpval = IIf(dr.Item("ReviewDef") = True, True, False)
            If tmpval = True Then
                chkreview.CheckState = CheckState.Checked
            Else
                chkreview.CheckState = CheckState.Unchecked
            End If
            tmpval = IIf(dr.Item("BookmarkDef") = True, True, False)
            If tmpval = True Then
                chkbookmarkallowed.CheckState = CheckState.Checked
            Else
                chkbookmarkallowed.CheckState = CheckState.Unchecked
            End If
            tmpval = IIf(dr.Item("Pausetimerdef") = True, True, False)
            If tmpval = True Then
                chkpausetimer.CheckState = CheckState.Checked
            Else
                chkpausetimer.CheckState = CheckState.Unchecked
            End If
            tmpval = IIf(dr.Item("default_user") = True, True, False)
            If tmpval = True Then
                chkdefaultuser.CheckState = CheckState.Checked
            Else
                chkdefaultuser.CheckState = CheckState.Unchecked
            End If
        End If
        dr.Close()
    End Sub
    ''' <summary>
    ''' Setting Handled drops any key that is neither a digit nor a control character such as
    ''' Backspace, and a message explains why. Pasted text is not filtered by this, so validate_data
    ''' still parses every box with Val. The same filter is attached to the pass percentage, max
    ''' time and max score boxes.
    ''' </summary>
    Private Sub txtnoofexams_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtnoofexams.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit")
        Else

        End If
    End Sub

    Private Sub txtpasspercentage_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtpasspercentage.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit")
        Else

        End If
    End Sub

    Private Sub txtmaxtime_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaxtime.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit")
        Else

        End If
    End Sub

    Private Sub txtmaxscore_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaxscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit")
        Else

        End If
    End Sub

    ''' <summary>
    ''' Refreshes the derived exam count as soon as focus leaves the questions-per-exam box, so the
    ''' user sees it before saving.
    ''' </summary>
    Private Sub txtnoofqusperexam_Leave(sender As Object, e As System.EventArgs) Handles txtnoofqusperexam.Leave
        validate_noofquesperexam()
    End Sub

    ''' <summary>
    ''' Lets the user pick a JPEG or GIF, copies it into the app's gfoldername folder under the same
    ''' file name, and shows only that name. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub butaddprofilepic_Click(sender As System.Object, e As System.EventArgs) Handles butaddprofilepic.Click
        Dim filename As String = ""
        Dim OpenFileDialog1 As New OpenFileDialog
        Dim lpos As Int32 = 0

        ' Set the title of the dialog
        OpenFileDialog1.Title = "Open Image Files"

        ' Set the filter of the dialog
        OpenFileDialog1.Filter = "JPEG files (*.jpg)|*.jpg|GIF files (*.gif)|*.gif"

        OpenFileDialog1.InitialDirectory = App_path() & "\" & gfoldername

        ' Check the dialog result
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            filename = OpenFileDialog1.FileName
            ' InStrRev gives the position of the last backslash, and Mid starts one character
            ' after it. For "C:\pics\a.jpg" the position is 8, leaving "a.jpg".
            lpos = InStrRev(filename, "\")
            txtprofilepic.Text = Mid(filename, lpos + 1)
            Dim tmpfn As String = Mid(filename, lpos + 1)

            copy_thefiles(filename, tmpfn)
        End If
    End Sub
    ''' <summary>
    ''' Copies the picked file into the folder only when no file of that name is already there. An
    ''' existing file is left untouched rather than overwritten, which also skips a file picked from
    ''' that very folder.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim temppath As String = App_path() & "\" & gfoldername & "\" & strfilename1
        If System.IO.File.Exists(App_path() & "\" & gfoldername & "\" & strfilename1) = False Then
        Else
            Exit Sub
        End If
        System.IO.File.Copy(strfilename, temppath)
    End Sub
    ''' <summary>
    ''' Splits on underscores and, when at least one is present, keeps the text before the first.
    ''' "Math_2_v" gives "Math", while "Math" with no underscore comes back unchanged.
    ''' </summary>
    Private Function procto_extract_examname(ByVal strtmpexamname As String) As String
        Dim sarray() As String = Split(strtmpexamname, "_", -1, CompareMethod.Binary)
        If UBound(sarray) > 0 Then
            strtmpexamname = sarray(0)
        End If
        Return (strtmpexamname)
    End Function

    ''' <summary>
    ''' Returns the full text of exam.enc in the app's gfoldername folder after passing it through
    ''' RemoveAllWhitespace, so a trailing newline does not end up in the exam name.
    ''' </summary>
    Private Function procto_readrfrom_directory() As String
        Dim tmppath As String = App_path() & "\" & gfoldername & "\exam.enc"
        Dim readText As String = System.IO.File.ReadAllText(tmppath)
        readText = RemoveAllWhitespace(readText)
        Return readText
    End Function
End Class

' Checks the paper configuration form's entries before they are used, and stops at the first bad
' field. Fields are checked in a fixed order: pass percentage, maximum score, maximum time, forced
' (minimum) time, then class title, exam title and subject name. Each failure shows a message box,
' moves focus to the offending text box and returns False. Numeric boxes are read with Val, and
' the three title boxes share one pattern of empty, validate_title and length checks.
Imports System.Net.WebRequestMethods
Imports System.Security.Cryptography
Partial Public Class frmpaperconf
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every check passes. iflag starts True and is set False just before
    ''' each early Return, so the final Return is reached only with no failure.
    ''' </summary>
    Private Function validate_data() As Boolean
        Dim iflag As Boolean

        iflag = True

        ' The blank check comes first so an empty box gets its own prompt. Without it, Val("")
        ' gives 0 and would fall through to the zero message below.
        If txtpasspercentage.Text = "" Then
            MsgBox("Please Enter the Pass score", vbInformation, "Pass Score")
            iflag = False
            txtpasspercentage.Focus()
            Return iflag
        End If
        ' Val parses only the leading numeric part of the text, so "85%" reads as 85 and passes,
        ' while "150" is cleared and rejected.
        If Val(txtpasspercentage.Text) > 100 Then
            MsgBox("Pass Percentage should be Less than or Equal to 100", vbInformation, "Pass Percentage")
            iflag = False
            txtpasspercentage.Text = ""
            txtpasspercentage.Focus()
            Return iflag
        End If
        ' Text with no leading number, such as "abc", also gives 0 from Val and is rejected here.
        If Val(txtpasspercentage.Text) = 0 Then
            MsgBox("Pass Percentage cannot be zero", vbInformation, "Pass Percentage")
            iflag = False
            txtpasspercentage.Text = ""
            txtpasspercentage.Focus()
            Return iflag
        End If
        ' The maximum score must end up from above 0 to at most 1000; 1000 itself is accepted.
        If txtmaxscore.Text = "" Then
            MsgBox("Please Enter the Maximum score", vbInformation, "Maximim Score")
            iflag = False
            txtmaxscore.Focus()
            Return iflag
        End If
        If Val(txtmaxscore.Text) = 0 Then
            MsgBox("Maximum score cannot be zero", vbInformation, "Maximim Score")
            txtmaxscore.Text = ""
            iflag = False
            txtmaxscore.Focus()
            Return iflag
        End If
        If Val(txtmaxscore.Text) > 1000 Then
            MsgBox("Maximum score cannot be greater than 1000", vbInformation, "Maximim Score")
            iflag = False
            txtmaxscore.Text = ""
            txtmaxscore.Focus()

            Return iflag
        End If

        ' Unlike the title checks, numeric failures below also clear the box before focusing it.
        If txtmaxtime.Text = "" Then
            MsgBox("Please Enter the Maximum time", vbInformation, "Exam Time")
            iflag = False
            txtmaxtime.Focus()
            Return iflag
        End If

        ' The accepted range is above 0 up to 999 minutes; 1000 is rejected here, and a fractional
        ' value such as 0.5 passes.
        If Val(txtmaxtime.Text) > 999 Then
            MsgBox("Please Specify the Time Less than 1000 Minutes", vbInformation, "Exam Time")
            iflag = False
            txtmaxtime.Text = ""
            txtmaxtime.Focus()
            Return iflag
        ElseIf Val(txtmaxtime.Text) <= 0 Then
            MsgBox("Maximum time cannot be less than or equal to zero", vbInformation, "Exam Time")
            iflag = False
            txtmaxtime.Text = ""
            txtmaxtime.Focus()
            Return iflag
        End If

        ' The forced time is compared only after the maximum time has passed its own checks. A
        ' blank forced time gives Val 0 and passes both tests, so the field is optional. With a
        ' maximum of 60, a forced time of 90 is cleared and rejected.
        If Val(txtmintime.Text) > Val(txtmaxtime.Text) Then
            MsgBox("Please Specify the Time Less than or equal to maximum time", vbInformation, "Exam Time")
            iflag = False
            txtmintime.Text = ""
            txtmintime.Focus()
            Return iflag
        End If
        If Val(txtmintime.Text) < 0 Then
            MsgBox("Forced exam time cannot be less than zero", vbInformation, "Forced Exam Time")
            iflag = False
            txtmintime.Text = ""
            txtmintime.Focus()
            Return iflag
        End If
        ' The three title boxes are not cleared on failure, so the user can correct the text in
        ' place.
        If txtclasstitle.Text = "" Then
            MsgBox("Please Enter class Title", vbInformation, "Class Title")
            iflag = False
            txtclasstitle.Focus()
            Return iflag
        End If
        If validate_title(txtclasstitle.Text) = False Then
            MsgBox("Invalid class Title,Alphanumeric,hyphen,underscore and space allowed", vbInformation, "Class Title")
            iflag = False
            txtclasstitle.Focus()
            Return iflag
        End If
        ' Len counts characters, so a title of exactly 80 characters is still accepted.
        If Len((txtclasstitle.Text)) > 80 Then
            MsgBox("Class Title name cannot be more than 80 characters", vbInformation, "Class Title")
            iflag = False
            txtclasstitle.Focus()
            Return iflag
        End If
        If txtexamtitle.Text = "" Then
            MsgBox("Please Enter exam Title", vbInformation, "Exam Title")
            iflag = False
            txtexamtitle.Focus()
            Return iflag
        End If
        If validate_title(txtexamtitle.Text) = False Then
            MsgBox("Invalid exam Title,Alphanumeric,hyphen,underscore and space allowed", vbInformation, "Exam Title")
            iflag = False
            txtexamtitle.Focus()
            Return iflag
        End If
        If Len(txtexamtitle.Text) > 80 Then
            MsgBox("Exam Title name cannot be more than 80 characters", vbInformation, "Exam Title")
            iflag = False
            txtexamtitle.Focus()
            Return iflag
        End If
        If txtsubjectname.Text = "" Then
            MsgBox("Please Enter subject name", vbInformation, "subject name")
            iflag = False
            txtsubjectname.Focus()
            Return iflag
        End If
        If validate_title(txtsubjectname.Text) = False Then
            MsgBox("Invalid subject name , Alphanumeric,hyphen,underscore and space allowed", vbInformation, "subject")
            iflag = False
            txtsubjectname.Focus()
            Return iflag
        End If
        If Len(txtsubjectname.Text) > 80 Then
            MsgBox("Subject name cannot be more than 80 characters", vbInformation, "Subject")
            iflag = False
            txtsubjectname.Focus()
            Return iflag
        End If
        ' Reached only when no check has failed, so iflag is still True here.
        Return iflag
    End Function
End Class

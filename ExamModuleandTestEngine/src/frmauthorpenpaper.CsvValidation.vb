' Checks a question-import table row by row before import and gathers every problem into one
' multi-line message, with each line tagged by the row's Slno. validateData_csvfile first accepts
' the column layout, drops blank rows, then checks each field per row. For HT and PDF question
' types it calls the helpers below, which check that referenced PDF files and HTML image sources
' exist in the import_questions folder under Modcon.App_path(). A separate routine picks the
' banner image shown in PictureBox1.
Imports System.Text.RegularExpressions

Partial Public Class frmauthorpenpaper
    Inherits System.Windows.Forms.Form

#Region "CSV file Validation"
    ''' <summary>
    ''' Every row is checked and no error stops the loop, so one call reports all problems at once.
    ''' When no row adds a message, result is never assigned and the function returns Nothing
    ''' instead of text.
    ''' </summary>
    Private Function validateData_csvfile(ByVal dtsheetone As DataTable) As String
        Dim result As String
        Dim msg As String = ""
        Dim str_ques_type As String
        Dim str_question As String
        Dim str_category As String
        Dim str_subcategory As String
        Dim str_exhibitpath As String
        Dim str_slno As String
        Dim str_totgrades As String
        ' The blank-row filter and the loop read cells by column name, and both throw for a column
        ' the table lacks, so the layout must be accepted first.
        If validatecolumninfo(dtsheetone) = False Then
            msg = "Unable to import invalid excel file format or sheet Is empty." + Environment.NewLine
            result = msg + Environment.NewLine
            Return result
        End If
        proctodelete_blankrowsfromdatatable(dtsheetone)
        ' The count is taken after the blank-row step, so a sheet holding only blank rows reports
        ' "No Data Found." and not a list of per-row errors.
        If dtsheetone.Rows.Count = 0 Then
            msg = "No Data Found."
            result = msg + Environment.NewLine
            Return result
        End If


        For Each row As DataRow In dtsheetone.Rows
            ' IIf evaluates both arguments, so the cell is always read. A DBNull cell becomes "",
            ' and other values are converted to String implicitly. A blank Slno adds its own
            ' message and is still passed to validate_slno.
            str_slno = IIf(IsDBNull(row("Slno")) = True, "", row("Slno"))
            If (str_slno = "") Then
                msg = msg & "Srl No.: " & str_slno & " Slno cannot be blank" & Environment.NewLine
            End If

            If validate_slno(str_slno) = False Then
                msg = msg & "Srl No.: " & str_slno & " Invalid Slno, only numeric" & Environment.NewLine
            End If

            ''Validate QType
            str_ques_type = IIf(IsDBNull(row("QType")) = True, "", row("QType"))
            If (str_ques_type = "") Then
                msg = msg & "Srl No.: " & str_slno & " Qtype cannot be blank" & Environment.NewLine
            End If

            If validate_Qtype(str_ques_type) = False Then
                msg = msg & "Srl No.: " & str_slno & " Invalid QType, Qtype must be S or M or HT or PDF" & Environment.NewLine
            End If

            ''Validate Question
            str_question = IIf(IsDBNull(row("Question")) = True, "", row("Question"))
            If (str_question = "") Then
                msg = msg & "Srl No.: " & str_slno & " Question cannot be blank" & Environment.NewLine
            End If
            'validate category
            str_category = IIf(IsDBNull(row("Category")) = True, "", row("Category"))
            ' Category is required, while SubCategory below may be blank and is validated only
            ' when it has text.
            If str_category <> "" Then
                If validate_category(str_category) = False Then msg = msg & "Srl No.: " & str_slno & " Invalid Category,alphanumeric character, space and hyphen is allowed and not more than 50 characters " & Environment.NewLine
            Else
                msg = msg & "Srl No.: " & str_slno & " Category cannot be blank,please check " & Environment.NewLine
            End If

            ''validate subcategory
            str_subcategory = IIf(IsDBNull(row("SubCategory")) = True, "", row("SubCategory"))
            If str_subcategory <> "" Then
                If validate_subcategory(str_subcategory) = False Then msg = msg & "Srl No.: " & str_slno & " Invalid subcategory,alphanumeric character, space and hyphen is allowed and not more than 50 characters" & Environment.NewLine
            End If

            'validate html question
            If str_ques_type <> "" Then
                If (str_ques_type = "HT") = True Then
                    str_question = IIf(IsDBNull(row("Question")) = True, "NA", row("Question"))
                    If validate_htmltypequescsv(str_question) = False Then
                        msg = msg & "Srl No.: " & str_slno & " Invalid image path of the HTML question  or image doesn't exist " & Environment.NewLine
                    End If
                    str_question = IIf(IsDBNull(row("Expln")) = True, "NA", row("Expln"))
                    If str_question <> "NA" Then
                        If validate_htmltypequescsv(str_question) = False Then
                            msg = msg & "Srl No.: " & str_slno & " Invalid image path of the HTML ans option1 or image doesn't exist " & Environment.NewLine
                        End If
                    End If
                ElseIf (str_ques_type = "PDF") = True Then
                    str_question = IIf(IsDBNull(row("Question")) = True, "NA", row("Question"))
                    If validate_pdfquescsv(str_question) = False Then
                        msg = msg & "Srl No.: " & str_slno & " Invalid PDF question file path or file doesn't exist " & Environment.NewLine
                    End If
                    str_question = IIf(IsDBNull(row("Expln")) = True, "NA", row("Expln"))
                    If str_question <> "NA" Then
                        If validate_pdfquescsv(str_question) = False Then
                            msg = msg & "Srl No.: " & str_slno & " Invalid PDF Explanation file path or file doesn't exist " & Environment.NewLine
                        End If
                    End If
                End If
            End If

            ' Exhibit paths, like the PDF and image paths checked below, are relative to App_path
            ' & "\import_questions\". For example, "img\q1.png" is looked up as
            ' App_path\import_questions\img\q1.png. A null cell skips the check.
            str_exhibitpath = IIf(IsDBNull(row("ExhibitPath")) = True, "NA", row("ExhibitPath"))
            If (str_exhibitpath <> "NA") Then
                If System.IO.File.Exists(Modcon.App_path() & "\import_questions\" & str_exhibitpath) = False Then
                    msg = msg & "Srl No.: " & str_slno & " Invalid Exhibit file path or file doesn't exist " & Environment.NewLine
                End If
            End If


            ''Validate Grade
            str_totgrades = IIf(IsDBNull(row("Grade")) = True, "", row("Grade"))
            If (str_totgrades = "") Then
                msg = msg & "Srl No.: " & str_slno & " Grade cannot be blank" & Environment.NewLine
            End If

            ' Grade uses the same numeric validator as Slno, then Val for the upper limit. "11"
            ' gives 11 and adds the over-ten message, while "10" passes. Val returns 0 for "" or
            ' "abc", so those never add the limit message.
            If validate_slno(str_totgrades) = False Then
                msg = msg & "Srl No.: " & str_slno & " Invalid Grade, only numeric" & Environment.NewLine
            End If
            If Val(str_totgrades) > 10 Then
                msg = msg & "Srl No.: " & str_slno & " Grade Field cannot be more than ten" & Environment.NewLine
            End If
        Next

        If msg <> "" Then
            result = msg
        End If
        validateData_csvfile = result

    End Function
    ''' <summary>
    ''' The extension test runs before the file lookup, so a non-PDF name fails without touching the
    ''' disk.
    ''' </summary>
    Private Function validate_pdfquescsv(ByVal strques As String) As Boolean
        Dim ret_val As Boolean = True
        Dim strExtnPath As String
        strExtnPath = System.IO.Path.GetExtension(strques)
        ' The comparison ignores case, so "Q1.PDF" yields ".PDF" and is accepted. A value with no
        ' extension gives "" and is rejected.
        If Not String.Equals(strExtnPath, ".pdf", StringComparison.OrdinalIgnoreCase) Then
            strques = ""
            ret_val = False
            Return ret_val
        End If
        If System.IO.File.Exists(Modcon.App_path() & "\import_questions\" & strques) = False Then
            ret_val = False
            Return ret_val
        End If
        validate_pdfquescsv = ret_val
    End Function

    ''' <summary>
    ''' Returns False when functoret_htmlbody yields nothing or any referenced image is missing.
    ''' Otherwise it returns True.
    ''' </summary>
    Private Function validate_htmltypequescsv(ByVal strques As String) As Boolean
        Dim ret_val As Boolean = True
        Dim strhtmlques As String
        Dim str_desca As String
        ' An empty result from functoret_htmlbody counts as invalid, so an HT question with no usable
        ' HTML always fails.
        strhtmlques = functoret_htmlbody(strques)

        If strhtmlques <> "" Then
            str_desca = strhtmlques
            ' "&nbsp;" entities become plain spaces before the image scan.
            str_desca = str_desca.Replace("&nbsp;", " ")
            If check_image_exists_csv(str_desca) = False Then ret_val = False
        Else
            ret_val = False
        End If
        validate_htmltypequescsv = ret_val

    End Function
    ''' <summary>
    ''' Returns True when the text has no usable IMG occurrence. It returns False at the first image
    ''' whose file is missing and stops checking the rest.
    ''' </summary>
    Private Function check_image_exists_csv(ByVal strres As String) As Boolean
        Dim intImageDetails As Integer
        Dim ret_val As Boolean = True
        'Check that each image referenced in the HTML exists in the import folder
        strres = Trim(strres)
        strres = replace_doublequotes1(strres)
        ' Only these four exact spellings of the paragraph tags are removed. Mixed-case forms stay
        ' in the text.
        strres = Replace(strres, "<P>", " ")
        strres = Replace(strres, "</P>", " ")
        strres = Replace(strres, "<p>", " ")
        strres = Replace(strres, "</p>", " ")

        Const START_IMAGE_TAG As String = "IMG"
        Dim strhtmlContent As String = strres
        Dim intstartsrc As Integer
        Dim intEndsrcTag As Integer
        Dim strfilename As String = ""

        Dim strimgtag As String = Regex.Escape(START_IMAGE_TAG)
        ' The pattern is the literal letters IMG matched case-insensitively, so any occurrence
        ' starts a search, including one inside a word such as "image". The SRC found is the first
        ' one after that point in the remaining text.
        For Each match As Match In Regex.Matches(strhtmlContent, strimgtag, RegexOptions.IgnoreCase)

            ' An occurrence at index 0 is skipped. A normal "<img" tag puts the letters at index 1
            ' or later.
            If (match.Index > 0) Then
                Dim strSub As String = strhtmlContent.Substring(match.Index)
                intImageDetails = InStr(strSub, "SRC", CompareMethod.Text)
                If intImageDetails > 0 Then
                    ' InStr is 1-based. For strSub = IMG src="a.png", it returns 5 and intstartsrc
                    ' becomes 9, the 0-based index of "a". The closing quote is at 14, so
                    ' Substring(8, 6) yields "a.png with the opening quote, which the Replace then
                    ' strips.
                    intstartsrc = intImageDetails + 4
                    intEndsrcTag = strSub.IndexOf("""", intstartsrc)
                    ' With no closing double quote, this occurrence is ignored and the result is
                    ' unchanged.
                    If (intEndsrcTag > -1) Then
                        strfilename = strSub.Substring(intstartsrc - 1, (intEndsrcTag + 1) - intstartsrc)
                        strfilename = strfilename.Replace("""", "")
                        If Not (System.IO.File.Exists(Modcon.App_path() & "\import_questions\" & strfilename)) Then
                            ret_val = False
                            Exit For
                        End If
                    End If
                End If
            End If
        Next
        check_image_exists_csv = ret_val
    End Function
#End Region
    ''' <summary>
    ''' A custombanner.png beside the executable takes priority and is stretched to the box.
    ''' Otherwise banner.png is shown at its own size.
    ''' </summary>
    Private Sub procto_addlogo()
        If System.IO.File.Exists(My.Application.Info.DirectoryPath + "\custombanner.png") Then
            PictureBox1.Image = Drawing.Image.FromFile(My.Application.Info.DirectoryPath + "/custombanner.png")
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            ' Image.FromFile throws when banner.png is absent, and it keeps the loaded file open
            ' while the image is in use.
            PictureBox1.Image = Drawing.Image.FromFile(My.Application.Info.DirectoryPath + "/banner.png")
            PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        End If
    End Sub
End Class

' Checks question sheets read from a workbook into a DataTable before import, and exchanges
' question files, categories and subcategories with the exam server. validateData drives the
' checks. It requires the eight expected columns, drops fully blank rows, then runs the per-field
' helpers on each row and gathers every failure into one message headed by the sheet name. HTML
' and PDF questions are also checked against files on disk, and validate_questions later escapes
' quotes and reduces PDF paths to file names. The server calls post form data to PHP pages under
' gserverurl; fetch_quscsvfile ends by calling procto_download_quescsvfiles unless no network is
' found.
Partial Public Class frmauthorpenpaper
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns an empty string when every row passes. Otherwise it returns the sheet name, a
    ''' newline and one line per failed check, each prefixed by the row's Slno. Checks never stop at
    ''' the first failure, so one row can add several lines.
    ''' </summary>
    Private Function validateData(ByVal dtsheetone As DataTable, ByVal currentwrksheetname As String) As String
        Dim strres, strtmpslno, strtmpques, strtmpqtype, strtmpcategory, strtmpexhibit As String
        Dim strsubcategory As String
        Dim errormsg As String = ""

        ' Drops the last character of the sheet name, so a name such as Sheet1$ is reported as
        ' Sheet1. The name must have at least one character, or Left receives a negative length
        ' and raises an error.
        currentwrksheetname = Microsoft.VisualBasic.Left(currentwrksheetname, Len(currentwrksheetname) - 1)
        ' A missing column ends validation at once, before any row is read, because the loop below
        ' indexes each of these columns by name.
        If Not validatecolumninfo(dtsheetone) Then
            errormsg = "Unable to import from " & currentwrksheetname & "invalid excel file format or sheet Is empty." & System.Environment.NewLine
            strres = currentwrksheetname & System.Environment.NewLine & errormsg
            Return strres
        End If
        ' Blank rows are removed before the count, so a sheet holding only empty rows reports No
        ' Data Found rather than one error per empty row.
        proctodelete_blankrowsfromdatatable(dtsheetone)

        If dtsheetone.Rows.Count = 0 Then
            errormsg = "No Data Found."
            strres = currentwrksheetname & System.Environment.NewLine & errormsg
            Return strres
        End If

        Dim strtmpgrade, strtmpresult As String
        strtmpgrade = ""
        strtmpresult = ""

        For Each dr As DataRow In dtsheetone.Rows

            ' A null cell is read as an empty string so that the blank check below can catch it.
            strtmpslno = IIf(IsDBNull(dr("Slno")) = True, "", dr("Slno"))

            If strtmpslno = "" Then
                errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Slno cannot be blank" & System.Environment.NewLine
            End If

            ' validate_slno also fails on an empty string, so a blank Slno yields both the blank
            ' message and the numeric message.
            If validate_slno(strtmpslno) = False Then
                errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Invalid Slno, only numeric" & System.Environment.NewLine
            End If

            strtmpqtype = IIf(IsDBNull(dr("QType")) = True, "", dr("QType"))

            If strtmpqtype = "" Then
                errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Qtype cannot be blank" & System.Environment.NewLine
            End If

            ' The type check ignores case, so "ht" is accepted here. The branches below ignore
            ' case as well.
            If validate_Qtype(strtmpqtype) = False Then
                errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Invalid QType, Qtype must be S or M or HT or PDF" & System.Environment.NewLine
            End If


            strtmpques = IIf(IsDBNull(dr("Question")) = True, "", dr("Question"))

            If strtmpques = "" Then
                errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Question cannot be blank" & System.Environment.NewLine
            End If

            ' Category is mandatory and, when present, must pass validate_category. SubCategory
            ' below is optional and is checked only when filled.
            strtmpcategory = IIf(IsDBNull(dr("Category")) = True, "", dr("Category"))

            If Not strtmpcategory = "" Then
                If Not validate_category(strtmpcategory) Then
                    errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Invalid Category,alphanumeric character, space and hyphen is allowed and not more than 50 characters " & System.Environment.NewLine
                End If
            Else
                errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Category cannot be blank,please check " & System.Environment.NewLine
            End If

            strsubcategory = IIf(IsDBNull(dr("SubCategory")) = True, "", dr("SubCategory"))

            If Not strsubcategory = "" Then
                If Not validate_subcategory(strsubcategory) Then
                    errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Invalid subcategory,alphanumeric character, space and hyphen is allowed and not more than 50 characters" & System.Environment.NewLine
                End If
            End If

            ' File checks depend on the type. HT rows scan the question and explanation HTML for
            ' images, and PDF rows check the paths as PDF files. S and M rows get no file check.
            If Not strtmpqtype = "" Then
                If UCase(strtmpqtype) = "HT" Then
                    ' The question is re-read with NA for a null cell and goes to
                    ' validate_htmltypeques in either case.
                    strtmpques = IIf(IsDBNull(dr("Question")) = True, "NA", dr("Question"))

                    If validate_htmltypeques(strtmpques) = False Then

                        errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Invalid image path of the HTML question  or image doesn't exist " & System.Environment.NewLine
                    End If
                    ' The explanation is checked only when its cell is not null; an empty-string
                    ' explanation still goes through the check.
                    strtmpques = IIf(IsDBNull(dr("Expln")) = True, "NA", dr("Expln"))


                    If Not strtmpques = "NA" Then

                        If validate_htmltypeques(strtmpques) = False Then
                            errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Invalid image path of the HTML ans option1 or image doesn't exist " & System.Environment.NewLine
                        End If
                    End If
                ElseIf UCase(strtmpqtype) = "PDF" Then
                    ' A null question becomes NA, which has no .pdf extension and so fails
                    ' validate_pdftypeques.
                    strtmpques = IIf(IsDBNull(dr("Question")) = True, "NA", dr("Question"))
                    If validate_pdftypeques(strtmpques) = False Then

                        errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Invalid PDF question file path or file doesn't exist " & System.Environment.NewLine
                    End If
                    strtmpques = IIf(IsDBNull(dr("Expln")) = True, "NA", dr("Expln"))
                    If Not strtmpques = "NA" Then
                        If validate_pdftypeques(strtmpques) = False Then
                            errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Invalid PDF Explanation file path or file doesn't exist " & System.Environment.NewLine
                        End If
                    End If
                End If
            End If

            ' ExhibitPath is optional. A null cell becomes NA and skips both checks below.
            strtmpexhibit = IIf(IsDBNull(dr("ExhibitPath")) = True, "NA", dr("ExhibitPath"))

            If Not strtmpexhibit = "NA" Then

                ' The existence test and the file-name test run independently, so a missing file
                ' with a bad name adds two lines.
                If Not System.IO.File.Exists(strtmpexhibit) Then
                    errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Invalid Exhibit file path or file doesn't exist " & System.Environment.NewLine
                End If

                Dim strimg As String = System.IO.Path.GetFileName(strtmpexhibit)

                If Not validate_imagefile(strimg) Then
                    errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Invalid Exhibit file name " & System.Environment.NewLine
                End If
            End If

            strtmpgrade = IIf(IsDBNull(dr("Grade")) = True, "", dr("Grade"))

            'To validate empty grade
            If strtmpgrade = "" Then
                errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Grade cannot be blank" & System.Environment.NewLine
            End If
            ' Grade reuses the Slno digit test, so values such as 2.5 or -1 are rejected, and a
            ' blank grade also fails here.
            If validate_slno(strtmpgrade) = False Then
                errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Invalid Grade, only numeric" & System.Environment.NewLine
            End If
            ' Val reads the leading number, so 10 passes and 11 fails. A grade like 12a is
            ' reported both here and by the digit test above.
            If Val(strtmpgrade) > 10 Then
                errormsg = errormsg & "Srl No.: " & strtmpslno & " " & "Grade Field cannot be more than ten" & System.Environment.NewLine
            End If
        Next
        ' The sheet-name header is added only when at least one message exists, so a clean sheet
        ' returns an empty string.
        If Not errormsg = "" Then
            errormsg = currentwrksheetname & System.Environment.NewLine & errormsg
        End If

        Return errormsg

    End Function
    ''' <summary>
    ''' Passes only when the path ends in ".pdf" in any case, the file exists, and its name passes
    ''' Modcon.validate_imagefile.
    ''' </summary>
    Private Function validate_pdftypeques(ByVal strques As String) As Boolean
        Dim fileextension As String
        Dim strfilepath As String
        Dim flag As Boolean = True
        Dim strfilename As String

        fileextension = System.IO.Path.GetExtension(strques)

        If LCase(fileextension) = ".pdf" Then
            strfilepath = strques
            If Not System.IO.File.Exists(strques) Then
                flag = False
            Else
                strfilename = System.IO.Path.GetFileName(strfilepath)
                If Not Modcon.validate_imagefile(strfilename) Then
                    flag = False
                Else

                End If
            End If
        Else
            strques = ""
            flag = False
        End If
        Return flag
    End Function
    ''' <summary>
    ''' Accepts exactly S, M, HT or PDF. Surrounding spaces are not trimmed, so " S" fails, and an
    ''' empty string fails too.
    ''' </summary>
    Private Function validate_Qtype(ByVal strtmpqtype As String) As Boolean
        Dim flag As Boolean = False
        If StrComp(strtmpqtype, "S", CompareMethod.Text) = 0 Or StrComp(strtmpqtype, "M", CompareMethod.Text) = 0 _
       Or StrComp(strtmpqtype, "HT", CompareMethod.Text) = 0 Or StrComp(strtmpqtype, "PDF", CompareMethod.Text) = 0 Then
            flag = True
        End If
        Return flag
    End Function

    ''' <summary>
    ''' Checks run in order: empty, character set, then length. Each Exit Function leaves the return
    ''' value unset, which is False, so only the final Return gives True. For example, 50 characters
    ''' pass and 51 fail.
    ''' </summary>
    Friend Shared Function validate_category(ByVal strcategory As String) As Boolean
        Dim flag As Boolean = True
        If strcategory = "" Then
            flag = False
            Exit Function
        End If
        If validate_catname(strcategory) = False Then
            flag = False
            Exit Function
        End If
        If Len(strcategory) <= 0 Then
            flag = False
            Exit Function
        End If
        If Len(strcategory) > 50 Then
            flag = False
            Exit Function
        End If
        Return flag
    End Function
    ''' <summary>
    ''' Applies the same rules as validate_category without its separate empty check, since
    ''' validate_catname already returns False for an empty string.
    ''' </summary>
    Friend Shared Function validate_subcategory(ByVal strsubcategory As String) As Boolean
        Dim flag As Boolean = True
        If validate_catname(strsubcategory) = False Then

            flag = False
            Exit Function
        End If
        If Len(strsubcategory) <= 0 Then
            flag = False
            Exit Function
        End If
        If Len(strsubcategory) > 50 Then
            flag = False
            Exit Function
        End If
        Return flag
    End Function
    ''' <summary>
    ''' Walks the text one character at a time, taking the first character of the remaining text and
    ''' then cutting it off. Allowed characters are digits, A to Z, a to z, hyphen (45) and space
    ''' (32). For example, Unit-1 A passes and C# fails at #. For an empty string the loop never
    ''' runs, isvalid stays False, and the result is False.
    ''' </summary>
    Friend Shared Function validate_catname(ByVal strtmpvalue As String) As Boolean
        Dim intctr, ascval As Integer
        Dim strtmporig As String
        Dim flag As Boolean = False
        Dim isvalid As Boolean
        strtmporig = strtmpvalue
        For intctr = 1 To Len(strtmpvalue)
            strtmpvalue = Microsoft.VisualBasic.Left(strtmporig, 1)
            ascval = Microsoft.VisualBasic.Asc(strtmpvalue)
            If (ascval >= 48 And ascval <= 57) Or (ascval >= 65 And ascval <= 90) Or (ascval >= 97 And ascval <= 122) Or ascval = 45 Or ascval = 32 Then
                isvalid = True

            Else
                isvalid = False
                Exit For
            End If
            strtmporig = Microsoft.VisualBasic.Right(strtmporig, Len(strtmporig) - 1)
        Next
        flag = False
        If isvalid = True Then
            flag = True
        End If
        Return flag
    End Function
    ''' <summary>
    ''' All eight named columns must exist; extra columns are allowed and ignored.
    ''' </summary>
    Private Function validatecolumninfo(ByVal dtquestiondtls As DataTable) As Boolean
        Dim tmpexcelcolumns() As String = {"Slno", "Question", "QType", _
       "ExhibitPath", "Grade", "Category", "SubCategory", "Expln"}
        Dim flag As Boolean = True
        For Each str As String In tmpexcelcolumns
            If Not dtquestiondtls.Columns.Contains(str) = True Then
                flag = False
                Exit For
            End If
        Next
        Return flag
    End Function
    ''' <summary>
    ''' True only when the string is non-empty and every character is a digit 0 to 9. Because flag1
    ''' starts False, an empty string fails. For example, 12 passes, while 12a, -1 and 1.5 fail.
    ''' </summary>
    Private Function validate_slno(ByVal strslno As String) As Boolean
        Dim strtmporig, strtmp As String
        Dim ascval As Integer
        Dim flag As Boolean = False
        Dim flag1 As Boolean
        flag1 = False
        strtmporig = strslno
        For intctr As Integer = 1 To Len(strslno)
            strtmp = Microsoft.VisualBasic.Left(strtmporig, 1)
            ascval = Microsoft.VisualBasic.Asc(strtmp)
            strtmporig = Microsoft.VisualBasic.Right(strtmporig, Len(strtmporig) - 1)
            If (ascval >= 48 And ascval <= 57) Then
                flag1 = True
            Else
                flag1 = False
                Exit For
            End If
        Next

        flag = flag1
        Return flag
    End Function
    Private Sub proctodelete_blankrowsfromdatatable(ByVal dtques As DataTable)
        ' A row counts as blank when Question, QType, Grade and Category are all null or empty.
        ' Slno, ExhibitPath, SubCategory and Expln are not looked at, so a row holding only an
        ' Slno is removed as well.
        Dim pmatcharr() As DataRow = dtques.Select("isnull(Question,'')='' and isnull(QType,'')='' and isnull(Grade,'')='' and isnull(Category,'')=''")

        ' Select returned a separate array, so removing rows from the table while looping over it
        ' does not disturb this enumeration.
        For Each dr As DataRow In pmatcharr
            dtques.Rows.Remove(dr)
        Next
        ' Commits the table's pending changes after the removals.
        dtques.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Besides a non-empty body, every image path that check_image_exists finds must name an
    ''' existing file.
    ''' </summary>
    Private Function validate_htmltypeques(ByVal strques As String) As Boolean
        Dim strtmp As String
        Dim flag As Boolean = True
        Dim strres As String = ""
        ' An empty result from functoret_htmlbody fails the question without any image check.
        strtmp = functoret_htmlbody(strques)
        If Not strtmp = "" Then
            strres = strtmp
            ' The &nbsp; entity is turned into a space before image paths are searched.
            strres = strres.Replace("&nbsp;", " ")
            If check_image_exists(strres) = False Then
                flag = False
            Else

            End If

        Else
            flag = False
        End If
        Return flag
    End Function
    ''' <summary>
    ''' Strips paragraph tags in both cases, then searches for IMG in any case. For each match it
    ''' takes the text from that match onward and reads the value after the first SRC. It stops at
    ''' the first missing file, and text with no IMG passes.
    ''' </summary>
    Private Function check_image_exists(ByVal strres As String) As Boolean
        Dim flag As Boolean = True
        Dim intpos1, intpos2, intpos3 As Integer
        Dim strtmp As String = ""
        strres = Trim(strres)
        strres = replace_doublequotes1(strres)
        strres = Replace(strres, "<P>", " ")
        strres = Replace(strres, "</P>", " ")
        strres = Replace(strres, "<p>", " ")
        strres = Replace(strres, "</p>", " ")
        Dim src As String = strres
        Dim regexPattern As String = "IMG"
        Dim strsource As String = ""
        regexPattern = System.Text.RegularExpressions.Regex.Escape(regexPattern)
        For Each match As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(src, regexPattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' A match at the very start of the text is not examined.
            If match.Index > 0 Then
                strtmp = src.Substring(match.Index)
                intpos1 = InStr(strtmp, "SRC", CompareMethod.Text)
                If intpos1 > 0 Then
                    ' InStr is 1-based and IndexOf is 0-based. For IMG SRC="C:\a.png", SRC is at 5
                    ' and intpos2 is 9. The closing quote searched from index 9 is at 17, and
                    ' Substring(8, 9) gives "C:\a.png with its opening quote, which the next line
                    ' strips.
                    intpos2 = intpos1 + 4
                    intpos3 = strtmp.IndexOf("""", intpos2)
                    ' If no closing quote follows SRC, that tag is skipped rather than failed.
                    If intpos3 > -1 Then

                        strsource = strtmp.Substring(intpos2 - 1, intpos3 + 1 - intpos2)
                        strsource = strsource.Replace("""", "")

                        If Not System.IO.File.Exists(strsource) Then
                            flag = False
                            Exit For
                        End If
                    End If
                End If
            End If
        Next
        Return flag
    End Function
    ''' <summary>
    ''' Posts op 1 with the candidate or admin id chosen by gstrmode; the reply is read but not used
    ''' here. The download runs after the Try even when the post threw, but not when no network is
    ''' found.
    ''' </summary>
    Private Sub fetch_quscsvfile()
        Dim strrequest As String = ""
        If gstrmode = "1" Then
            strrequest = gstrcandid
        ElseIf gstrmode = "2" Then
            strrequest = gstradminid
        End If
        Dim strop As String = "1"
        Dim stresponse As String = ""
        Dim intsignal As Integer = 0
        Dim stroutput As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ' Sets the process-wide protocol choice to the operating system default before the
                ' request is made.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
                Dim request As System.Net.HttpWebRequest = Nothing
                Dim response As System.Net.WebResponse = Nothing
                Dim reader As System.IO.StreamReader = Nothing
                Dim address As System.Uri = Nothing
                Dim data As String
                Dim dataStream As System.IO.Stream = Nothing
                Dim byteData() As Byte

                address = New Uri(gserverurl & "/AuthorImportExport.php")
                ' Create the web request
                request = DirectCast(System.Net.WebRequest.Create(address), System.Net.HttpWebRequest)

                ' Set type to POST
                data = ""
                ' The form body starts with & and joins the values as they are.
                data = "&op=" & strop & "&candidateid=" & strrequest & "&examname=" & gfoldername
                byteData = System.Text.Encoding.UTF8.GetBytes(data)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                ' Get the request stream and write the post data
                dataStream = request.GetRequestStream()
                dataStream.Write(byteData, 0, byteData.Length)
                dataStream.Close()

                ' Get response
                response = request.GetResponse()

                ' Get the response stream into a reader
                dataStream = response.GetResponseStream()
                reader = New System.IO.StreamReader(dataStream)

                ' Read the whole contents and return as a string
                stroutput = reader.ReadToEnd()

                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        procto_download_quescsvfiles()
    End Sub
    ''' <summary>
    ''' Builds the server folder as User, the id, an underscore and gfoldername. For example, mode 2
    ''' with admin id 7 and folder Exam1 gives User7_Exam1/Questions.csv. Any local Questions.csv is
    ''' deleted first, so when offline the old copy is gone and nothing replaces it.
    ''' </summary>
    Private Sub procto_download_quescsvfiles()
        Dim newfolder As String = ""
        Dim fromfile As String = ""
        Dim tofile As String = ""
        If gstrmode = "1" Then
            newfolder = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            newfolder = "User" & gstradminid & "_" & gfoldername
        End If

        fromfile = gserverurl & "/" & newfolder & "/Questions.csv"
        tofile = App_path() & "\Questions.csv"

        If checkfor_fileexists(tofile) Then
            procto_delete_file(tofile)
        End If

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(fromfile, tofile)

        End If


    End Sub
    Private Function check_category_alreadyexists(ByVal strcategory As String) As Boolean
        Dim flag As Boolean = False
        ' Compares without regard to case against strcatarr entries at indexes 0 through one below
        ' the upper bound.
        For i As Integer = 0 To UBound(strcatarr) - 1

            If UCase(strcategory) = UCase(strcatarr(i)) Then
                flag = True
                Exit For
            End If

        Next


        Return flag
    End Function

    ''' <summary>
    ''' Sends op 1 with the category and its three scores. A reply of 1 or 3 gives True and 2 gives
    ''' False. Any other reply, no network, or an exception (after a message box) gives False.
    ''' </summary>
    Friend Shared Function procto_add_category(ByVal strcategory As String, ByVal intmaxscore As Integer, ByVal intpassscore As Integer, ByVal intmustpass As Integer) As Boolean

        Dim strop As String = "1"
        Dim stresponse As String = ""
        Dim intsignal As Integer = 0
        Dim stroutput As String = ""
        Dim flag As Boolean
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
                Dim request As System.Net.HttpWebRequest = Nothing
                Dim response As System.Net.WebResponse = Nothing
                Dim reader As System.IO.StreamReader = Nothing
                Dim address As System.Uri = Nothing
                Dim data As String
                Dim dataStream As System.IO.Stream = Nothing
                Dim byteData() As Byte

                address = New Uri(gserverurl & "/AuthorExamOperations.php")
                ' Create the web request
                request = DirectCast(System.Net.WebRequest.Create(address), System.Net.HttpWebRequest)

                ' Set type to POST
                data = ""
                data = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&category=" & strcategory & "&as=" & gstrmode & "&categorymin=" & intmaxscore & "&categorypass=" & intpassscore & "&categorymust=" & intmustpass
                byteData = System.Text.Encoding.UTF8.GetBytes(data)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                ' Get the request stream and write the post data
                dataStream = request.GetRequestStream()
                dataStream.Write(byteData, 0, byteData.Length)
                dataStream.Close()

                ' Get response
                response = request.GetResponse()

                ' Get the response stream into a reader
                dataStream = response.GetResponseStream()
                reader = New System.IO.StreamReader(dataStream)

                ' Read the whole contents and return as a string
                stroutput = reader.ReadToEnd()
                reader.Close()
                dataStream.Close()
                response.Close()
                strcategory = stroutput
                If stroutput = "1" Then
                    flag = True
                    Return flag
                ElseIf stroutput = "2" Then
                    flag = False
                    Return flag
                ElseIf stroutput = "3" Then

                    flag = True
                    Return flag
                End If

            Else
                flag = False
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return flag
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return flag
    End Function
    Private Function check_subcategory_alreadyexists(ByVal strsubcategory As String, ByVal strcategory As String) As Boolean
        Dim flag As Boolean = False
        Dim strcatsubcat As String
        ' The key joins category and subcategory with #, so Math and Algebra form Math#Algebra. It
        ' is matched without case against strsubcatarr at indexes 0 through one below the upper
        ' bound.
        strcatsubcat = strcategory & "#" & strsubcategory
        For i As Integer = 0 To UBound(strsubcatarr) - 1

            If UCase(strcatsubcat) = UCase(strsubcatarr(i)) Then
                flag = True
                Exit For
            End If

        Next
        Return flag
    End Function
    ''' <summary>
    ''' Posts op 17 with the subcategory, its category and the three scores. Every reply value
    ''' leaves the same way, so the caller gets no outcome, and an exception is caught without any
    ''' message.
    ''' </summary>
    Friend Shared Sub procto_save_subcategorydetailsto_server(ByVal strcategory As String, ByVal strsubcategory As String, ByVal intmaxscore As Integer, ByVal intpassscore As Integer, ByVal intmustpass As Integer)

        Dim strop As String = "17"
        Dim stresponse As String = ""
        Dim intsignal As Integer = 0
        Dim stroutput As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
                Dim request As System.Net.HttpWebRequest = Nothing
                Dim response As System.Net.WebResponse = Nothing
                Dim reader As System.IO.StreamReader = Nothing
                Dim address As System.Uri = Nothing
                Dim data As String
                Dim dataStream As System.IO.Stream = Nothing
                Dim byteData() As Byte

                address = New Uri(gserverurl & "/AuthorExamOperations.php")
                ' Create the web request
                request = DirectCast(System.Net.WebRequest.Create(address), System.Net.HttpWebRequest)

                ' Set type to POST
                data = ""
                data = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&category=" & strcategory & "&as=" & gstrmode & "&subcategory=" & strsubcategory & "&subcategorymin=" & intmaxscore & "&subcategorypass=" & intpassscore & "&subcategorymust=" & intmustpass
                byteData = System.Text.Encoding.UTF8.GetBytes(data)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                ' Get the request stream and write the post data
                dataStream = request.GetRequestStream()
                dataStream.Write(byteData, 0, byteData.Length)
                dataStream.Close()

                ' Get response
                response = request.GetResponse()

                ' Get the response stream into a reader
                dataStream = response.GetResponseStream()
                reader = New System.IO.StreamReader(dataStream)

                ' Read the whole contents and return as a string
                stroutput = reader.ReadToEnd()
                reader.Close()
                dataStream.Close()
                response.Close()
                strcategory = stroutput
                If stroutput = "1" Then
                    Exit Sub
                ElseIf stroutput = "2" Then
                    Exit Sub

                ElseIf stroutput = "3" Then
                    Exit Sub

                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Turns a validated question into text for storage by doubling single and double quotes. For S
    ''' and M, It's "x" becomes It''s ""x"", and a question equal to NA becomes empty. For PDF, a
    ''' non-.pdf path gives an empty string; otherwise only the file name is returned. Any other
    ''' type reaches End Function and returns Nothing.
    ''' </summary>
    Private Function validate_questions(ByVal strques As String, ByVal strqtype As String) As String
        Dim fileextension, strsourcefilepath, strfilename As String
        Dim strdoublequotes_searchstr As String = ControlChars.Quote
        Dim strdoublequotes_replacestr As String = """"""
        If UCase(strqtype) = "S" Or UCase(strqtype) = "M" Then
            strques = Replace(strques, "'", "''")
            strques = Replace(strques, strdoublequotes_searchstr, strdoublequotes_replacestr)
            ' Escaping cannot change NA, so an NA question still maps to an empty string here.
            If strques = "NA" Then
                strques = ""
                Return strques
            End If
            Return strques
        ElseIf UCase(strqtype) = "PDF" Then
            fileextension = System.IO.Path.GetExtension(strques)
            If Not LCase(fileextension) = ".pdf" Then
                strques = ""
                Return strques
            End If
            strsourcefilepath = strques
            strfilename = System.IO.Path.GetFileName(strsourcefilepath)
            ' The PDF is copied next to the application unless strexcelext is .csv.
            If Not strexcelext = ".csv" Then


                copy_thefiles_toapppath(strsourcefilepath, strfilename)
            End If

            strques = System.IO.Path.GetFileName(strques)
            strques = Replace(strques, "'", "''")
            strques = Replace(strques, strdoublequotes_searchstr, strdoublequotes_replacestr)
            Return strques
        ElseIf UCase(strqtype) = "HT" Then
            ' HT text is first passed through save_editorcontent_inaddmode1, and its result is
            ' what gets escaped and returned.
            strques = save_editorcontent_inaddmode1(strques)
            functoret_imagfile(strques)

            strques = Replace(strques, "'", "''")
            strques = Replace(strques, strdoublequotes_searchstr, strdoublequotes_replacestr)
            Return strques
        End If
    End Function
End Class

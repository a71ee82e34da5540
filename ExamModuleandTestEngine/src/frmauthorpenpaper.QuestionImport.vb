Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Directory
Imports System.Text.RegularExpressions
Imports System.Net
Imports System.Management
Imports System.Text

Imports System.Net.NetworkInformation

Partial Public Class frmauthorpenpaper
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the CSV file named by strfilepath as a table through the Jet OLE DB text driver. For
    ''' each row, it copies the files the row refers to (PDF question and explanation files, images
    ''' referenced by HTML questions and explanations, and exhibits) from the CSV's own folder into
    ''' App_path()\import_questions, where the upload routines below read them.
    ''' </summary>
    Private Sub copyfilesfromfoldertoanotherfolder(strfilepath As String)
        Dim strconn As String
        Dim dtdetails As New DataTable
        Dim ftransfile As String = strfilepath
        ' InStrRev gives the 1-based position of the last separator, and Mid keeps everything
        ' before it. For example, "C:\q\list.csv" gives intpos 5 and the folder "C:\q" with no
        ' trailing separator. With no separator, strfilepath stays as it was.
        Dim intpos As Integer = InStrRev(strfilepath, IO.Path.DirectorySeparatorChar)
        If intpos > 0 Then
            strfilepath = Mid(strfilepath, 1, intpos - 1)
        End If
        Dim allfiles As String() = Nothing
        allfiles = IO.Directory.GetFiles(strfilepath)

        Dim strquestmode, strques, strexhibit, strexpln As String
        Dim fullPath As String = System.IO.Path.GetFullPath(ftransfile)
        Dim sFileName As String = System.IO.Path.GetFileName(fullPath)
        Dim sDirectory As String = System.IO.Path.GetDirectoryName(fullPath)

        ' The Jet text driver treats the folder as the data source and the file name as the table.
        ' HDR=YES makes the first CSV line supply the column names QType, Question, Expln and
        ' ExhibitPath used below. The directory is wrapped in double quotes inside the Data Source
        ' value.
        strconn = "Provider=Microsoft.jet.OLEDB.4.0;Data Source=" & _
                 """" & sDirectory & "\" & """" & ";Extended Properties=""text;HDR=YES;FMT=Delimited"""

        Dim strcmd As String = "SELECT * FROM [" & sFileName & "]"
        Dim da As New OleDbDataAdapter(strcmd, strconn)
        ' Fill opens and closes the connection itself, so no explicit connection object is needed
        ' here.
        da.Fill(dtdetails)
        da.Dispose()

        For Each myrowDS As DataRow In dtdetails.Rows
            ' Null cells become "" for type and question but "NA" for explanation and exhibit.
            ' "NA" is the marker the checks below treat as "no file".
            strquestmode = CStr(IIf(IsDBNull(myrowDS("QType")), "", myrowDS("QType")))
            strques = CStr(IIf(IsDBNull(myrowDS("Question")), "", myrowDS("Question")))
            strexpln = CStr(IIf(IsDBNull(myrowDS("Expln")), "NA", myrowDS("Expln")))

            ' The comparison is case-sensitive and QType is not uppercased here, so only exact
            ' "PDF" or "HT" rows copy question or explanation files. Exhibits are handled for
            ' every row further down.
            If strquestmode = "PDF" Then
                If strques <> "" Then
                    ' A file is copied only when its name resolves inside both the source folder
                    ' and the import folder and it exists in the source. Passing True overwrites a
                    ' copy left by an earlier row or import.
                    If isinimportfolders(strfilepath, strques) AndAlso File.Exists(strfilepath & "\" & strques) = True Then
                        File.Copy(strfilepath & "\" & strques, App_path() & "\import_questions\" & strques, True)
                    End If
                End If

                If strexpln <> "NA" Then
                    If isinimportfolders(strfilepath, strexpln) AndAlso File.Exists(strfilepath & "\" & strexpln) = True Then
                        File.Copy(strfilepath & "\" & strexpln, App_path() & "\import_questions\" & strexpln, True)
                    End If
                End If
            End If

            'till here for pdf copying
            '------------------
            'HTML import

            If strquestmode = "HT" Then
                ' In HT rows the Question and Expln cells hold HTML markup rather than file names,
                ' so the images referenced in that markup are copied instead.
                copy_htmltypequesimagefrom_htmltag(strques, strfilepath)

                copy_htmltypequesimagefrom_htmltag(strexpln, strfilepath)
            End If

            ' The exhibit is read and copied for every row, whatever its QType.
            strexhibit = CStr(IIf(IsDBNull(myrowDS("ExhibitPath")), "NA", myrowDS("ExhibitPath")))
            If strexhibit <> "NA" Then
                If isinimportfolders(strfilepath, strexhibit) AndAlso File.Exists(strfilepath & "\" & strexhibit) = True Then
                    File.Copy(strfilepath & "\" & strexhibit, App_path() & "\import_questions\" & strexhibit, True)
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Both the read side (source folder) and the write side (import folder) must contain the
    ''' relative name after path resolution. Names that climb out with ".." or point elsewhere are
    ''' therefore rejected for both copies.
    ''' </summary>
    Private Function isinimportfolders(strsourcefolder As String, strname As String) As Boolean
        Return isinsidefolder(strsourcefolder, strname) AndAlso isinsidefolder(App_path() & "\import_questions", strname)
    End Function

    ''' <summary>
    ''' Gives the folder exactly one trailing separator, then lets GetFullPath collapse "." and ".."
    ''' before a case-insensitive prefix test. For example, folder "C:\q" and name "a\..\..\b.pdf"
    ''' give base "C:\q\" and full path "C:\b.pdf", so the result is False. The trailing separator
    ''' keeps "C:\q2\x" from passing for "C:\q". Any exception from an invalid path yields False.
    ''' </summary>
    Private Shared Function isinsidefolder(strfolder As String, strname As String) As Boolean
        Try
            Dim strbase As String = Path.GetFullPath(strfolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim strfull As String = Path.GetFullPath(strbase & strname)
            Return strfull.StartsWith(strbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

#Region "import char symbol questions"


    ''' <summary>
    ''' Takes the body of an HTML question or explanation, normalises spaces and paragraph tags,
    ''' finds each "IMG" occurrence and reads the quoted value after the next "SRC". That file is
    ''' copied into import_questions only if it is not already there. Unlike the PDF and exhibit
    ''' copies, an existing file is never overwritten.
    ''' </summary>
    Private Sub copy_htmltypequesimagefrom_htmltag(strques As String, strfilepath As String)
        Dim retques, strques1 As String
        Dim Regex_Options As System.Text.RegularExpressions.RegexOptions
        Dim strurl As String = Nothing

        retques = functoret_htmlbody(strques)
        If retques <> "" Then
            strques1 = retques
            ' Non-breaking spaces and the four listed spellings of the paragraph tags become plain
            ' spaces, so the image scan works on flatter text.
            strques1 = strques1.Replace("&nbsp;", " ")
            strques1 = Trim(strques1)
            strques1 = replace_doublequotes1(strques1)
            strques1 = Replace(strques1, "<P>", " ")
            strques1 = Replace(strques1, "</P>", " ")
            strques1 = Replace(strques1, "<p>", " ")
            strques1 = Replace(strques1, "</p>", " ")

            Regex_Options = RegexOptions.IgnoreCase Or RegexOptions.Singleline
            Dim strhtml As String = strques1
            Dim m As Match

            Dim p As Integer
            Dim intbrstart As Integer
            Dim intendbr As Integer

            Dim strtag As String = "IMG"
            Dim substr As String = ""

            strtag = Regex.Escape(strtag)

            ' The pattern is the escaped literal "IMG" matched case-insensitively, so any
            ' occurrence counts, not only tag names.
            For Each m In Regex.Matches(strhtml, strtag, RegexOptions.IgnoreCase)

                ' A match at index 0 is skipped. For other matches the search continues in the
                ' rest of the string from the match onward, so the first "SRC" after it is used.
                If m.Index > 0 Then
                    substr = strhtml.Substring(m.Index)
                    ' This relies on the opening quote sitting directly after "SRC=". For substr
                    ' `IMG SRC="a.png">`, InStr gives 5 and intendbr is 9. IndexOf of the next
                    ' quote from 0-based index 9 gives p = 14. Substring(8, 6) yields `"a.png`,
                    ' and removing the quotes leaves "a.png".
                    intbrstart = InStr(substr, "SRC", CompareMethod.Text)
                    If intbrstart > 0 Then
                        intendbr = intbrstart + 4
                        p = substr.IndexOf("""", intendbr)
                        If p > -1 Then
                            strurl = substr.Substring(intendbr - 1, p + 1 - intendbr)
                            strurl = strurl.Replace("""", "")
                            If isinimportfolders(strfilepath, strurl) AndAlso File.Exists(strfilepath & "\" & strurl) = True Then
                                If Not File.Exists(App_path() & "\import_questions\" & strurl) Then
                                    File.Copy(strfilepath & "\" & strurl, App_path() & "\import_questions\" & strurl)
                                End If
                            End If
                        End If
                    End If

                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' The opening body tag is matched lazily and the capture is greedy up to the last
    ''' "&lt;/body&gt;", so everything between them is returned with leading whitespace removed.
    ''' Input without a body element is returned whole and untrimmed.
    ''' </summary>
    Private Function functoret_htmlbody(strhtml As String) As String
        Dim Regex_Options As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
        Dim strbody As String = ""
        Dim regbody As New Regex("<\s*body.*?>(?<theBody>.*)</body>", Regex_Options)
        Dim mbody As Match = regbody.Match(strhtml)
        If mbody.Success Then
            strbody = mbody.Groups("theBody").Value
            strbody = strbody.TrimStart()
        Else
            strbody = strhtml
        End If
        Return strbody
    End Function

#End Region

#Region "import test from excel file sheets"

    ''' <summary>
    ''' Opens an Excel workbook in import_questions with the Jet Excel 8.0 provider and reads every
    ''' sheet twice. The first pass collects validateData messages for all sheets and stops with an
    ''' error log if any exist. The second pass imports row by row: it creates unseen categories and
    ''' subcategories, then saves new questions or updates duplicates according to the user's dialog
    ''' choice. It returns True once any sheet has been processed, and False on a category failure
    ''' or any exception.
    ''' </summary>
    Private Function importqus_database_xls(strexcelfilename As String) As Boolean
        Dim strconn As String
        Dim dtgrid As DataTable
        Dim dadata As OleDbDataAdapter
        Dim dsdata As DataSet
        Dim cnxls As OleDbConnection
        Dim strcat As String = ""
        Dim strsubcat As String = ""
        Dim strques, strexpln, strexhibitpath, strdiffilevel As String
        Dim inti As Integer = 0
        Dim intj As Integer = 0
        Dim dtsize As DataTable = Nothing
        Dim strsheetname As String = ""

        ' These arrays always keep one spare empty slot at the end. A value is written at UBound
        ' and the array is then grown, so UBound equals the number of stored entries. For example,
        ' two categories give three slots and UBound 2.
        ReDim strcatarr(0)
        ReDim strsubcatarr(0)
        ReDim strtmpimgfiles(0)

        Dim intcount As Integer = 0
        Dim strseqnum As String

        Dim strexmsg As String = ""
        Dim inth, intexam As Integer
        Dim intn, intsubpart As Integer

        Dim inttotpages, inttotbooks, intquespage As Integer
        inttotpages = 0
        inttotbooks = 0
        intquespage = 0
        ' With gblndefserv set, a store that already holds 1000 or more questions ends the import
        ' before the file is opened, returning True.
        intcount = fetch_totalques()

        If gblndefserv = True Then
            If intcount >= 1000 Then
                MsgBox("Standard edition allows to add upto 1000 questions only", MsgBoxStyle.Information, "Import questions")
                Return True
            End If
        End If

        Try
            If strexcelfilename <> "" Then
                strconn = "provider=Microsoft.jet.OLEDB.4.0;Data Source=" & App_path() & "\import_questions\" & strexcelfilename & ";Extended Properties=Excel 8.0;"
                cnxls = New OleDbConnection(strconn)
                cnxls.Open()

                ' The schema table lists one row per sheet, and its TABLE_NAME is used directly as
                ' the table in the SELECT.
                dtsize = cnxls.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)

                Dim strerror As String = ""
                For Each dr As DataRow In dtsize.Rows
                    strsheetname = dr("TABLE_NAME").ToString()
                    dadata = New OleDbDataAdapter("Select * from [" & strsheetname & "]", cnxls)
                    dadata.TableMappings.Add("Table", "TestTable")

                    dsdata = New DataSet()
                    dadata.Fill(dsdata)

                    dtgrid = dsdata.Tables(0)
                    ' The connection is closed after each fill. The next adapter reopens it for
                    ' its own Fill and returns it to the closed state.
                    cnxls.Close()
                    ' validateData returns text for each sheet, and these are concatenated. An
                    ' empty total means every sheet passed.
                    strerror = strerror & validateData(dtgrid, strsheetname)
                Next

                If strerror <> "" Then
                    MessageBox.Show("Error occured While importing from excel file, please refer log file for details", "Import questions")
                    Dim frmobj As New frmexcelfileerrorlog(strerror)
                    frmobj.ShowDialog()
                    ' The function result has not been assigned at this point, so it returns
                    ' False.
                    Exit Function
                End If

                Dim strsheetarray As String()
                ReDim strsheetarray(dtsize.Rows.Count - 1)
                For Each dr As DataRow In dtsize.Rows
                    Cursor = Cursors.WaitCursor
                    inti = 0
                    blnskipoverwriteall = False
                    strexmsg = ""
                    gstrdialogtext = ""
                    ' inti restarts at the pre-import total for each sheet. The 1000 limit is
                    ' therefore checked against that total plus the questions saved from the
                    ' current sheet.
                    inti = intcount

                    importqus_database_xls = True

                    strsheetarray(intj) = dr("TABLE_NAME").ToString()

                    Dim strsheetname1 As String = strsheetarray(intj)
                    dadata = New OleDbDataAdapter("Select * from [" & strsheetname1 & "]", cnxls)
                    dadata.TableMappings.Add("Table", "TestTable")

                    dsdata = New DataSet()
                    dadata.Fill(dsdata)

                    dtgrid = dsdata.Tables(0)
                    cnxls.Close()
                    proctodelete_blankrowsfromdatatable(dtgrid)
                    For Each myrowDS As DataRow In dtgrid.Rows
                        Cursor = Cursors.WaitCursor
                        ' Duplicate lookups run only once some question exists (inti > 0).
                        ' Otherwise intexam stays 0 and every row is saved as new.
                        If inti > 0 Then
                            fetch_quscsvfile()
                        End If
                        strquesttype = ""
                        strcat = CStr(IIf(IsDBNull(myrowDS("Category")), "", myrowDS("Category")))
                        inth = 0
                        intn = 0
                        intsubpart = 0

                        ' QType is uppercased and kept in the form-level strquesttype, which
                        ' save_question_detailsto_server reads for the "qtype" field and to choose
                        ' what to upload.
                        strquesttype = UCase(CStr(IIf(IsDBNull(myrowDS("QType")), "", myrowDS("QType"))))
                        strseqnum = CStr(IIf(IsDBNull(myrowDS("Slno")), "", myrowDS("Slno")))


                        If gblndefserv = True Then
                            If inti >= 1000 Then
                                MsgBox("Standard edition allows to import upto 1000 questions only" & vbCrLf & "imported successfuly", MsgBoxStyle.Information, "Import questions")
                                importqus_database_xls = True
                                Cursor = Cursors.Default
                                Exit Function
                            End If
                        End If

                        ' A new category is recorded in strcatarr before procto_add_category runs,
                        ' with the three counters passed as zero. A failure there aborts the whole
                        ' import with False.
                        If Not check_category_alreadyexists(strcat) Then
                            strcatarr(UBound(strcatarr)) = strcat
                            ReDim Preserve strcatarr(UBound(strcatarr) + 1)

                            If Not procto_add_category(strcat, inth, intn, intsubpart) Then
                                importqus_database_xls = False
                                Cursor = Cursors.Default
                                Exit Function

                            End If
                        End If

                        strsubcat = CStr(IIf(IsDBNull(myrowDS("SubCategory")), "NA", myrowDS("SubCategory")))
                        inttotpages = 0
                        inttotbooks = 0
                        intquespage = 0

                        'the below code is added to allow the same subcategory as long as they are under diffferent categories
                        If Not check_subcategory_alreadyexists(strsubcat, strcat) Then
                            If strsubcat <> "NA" Then
                                ' The stored key is "category#subcategory", so the same
                                ' subcategory name under two categories is treated as two entries.
                                ' An empty cell ("NA") is never registered or sent.
                                strsubcatarr(UBound(strsubcatarr)) = strcat & "#" & strsubcat
                                ReDim Preserve strsubcatarr(UBound(strsubcatarr) + 1)

                                procto_save_subcategorydetailsto_server(strcat, strsubcat, inttotpages, inttotbooks, intquespage)
                            End If
                        End If

                        strques = CStr(IIf(IsDBNull(myrowDS("Question")), "NA", myrowDS("Question")))
                        strques = validate_questions(strques, strquesttype)
                        strexpln = CStr(IIf(IsDBNull(myrowDS("Expln")), "NA", myrowDS("Expln")))
                        strexpln = validate_explanation(strexpln, strquesttype)

                        strexhibitpath = CStr(IIf(IsDBNull(myrowDS("ExhibitPath")), "NA", myrowDS("ExhibitPath")))
                        strexhibitpath = functoret_exhibitpath(strexhibitpath)

                        strdiffilevel = CStr(IIf(IsDBNull(myrowDS("Grade")), "", myrowDS("Grade")))

                        ' A nonzero intexam identifies the existing question and is passed to
                        ' update_quesdettoserver on overwrite.
                        If inti > 0 Then
                            intexam = check_question_alreadyexists(strques)
                        End If
                        ' inti is incremented after every save call, whether or not the server
                        ' accepted the question.
                        If intexam = 0 Then
                            save_question_detailsto_server(strques, strexhibitpath, strdiffilevel, strexpln, strcat, strsubcat)

                            inti = inti + 1

                        Else
                            ' After "skipall" or "overwriteall", the dialog is no longer shown and
                            ' gstrdialogtext keeps that last answer. Every later duplicate on this
                            ' sheet then repeats the same action until both values are reset at
                            ' the start of the next sheet.
                            If Not blnskipoverwriteall Then
                                strexmsg = "Slno:    " & strseqnum & " Question already exist do you want to skip or overwrite it"
                                Dim frmobj As New frmdialog(strexmsg)
                                frmobj.ShowDialog()
                            End If

                            'here there are four options
                            If gstrdialogtext <> "" Then
                                If gstrdialogtext = "overwrite" Then
                                    blnskipoverwriteall = False
                                    update_quesdettoserver(strques, strexhibitpath, strdiffilevel, strexpln, strcat, strsubcat, intexam)
                                ElseIf gstrdialogtext = "skip" Then
                                    blnskipoverwriteall = False
                                ElseIf gstrdialogtext = "skipall" Then
                                    blnskipoverwriteall = True
                                ElseIf gstrdialogtext = "overwriteall" Then
                                    blnskipoverwriteall = True
                                    update_quesdettoserver(strques, strexhibitpath, strdiffilevel, strexpln, strcat, strsubcat, intexam)
                                End If
                            End If
                        End If

                    Next
                    intj = intj + 1
                Next

                Cursor = Cursors.Default
                ' The function result is True only if at least one sheet loop started. On success
                ' the CSV files are deleted after the message.
                If importqus_database_xls = True Then
                    MsgBox("Imported successfully", MsgBoxStyle.Information, "Import questions")

                    procto_delete_csvfiles()
                End If
            Else

                ' An empty workbook name is treated as a cancelled import.
                Cursor = Cursors.Default
                MsgBox("Operation cancelled", MsgBoxStyle.Information, "Import questions")
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Import questions")
            importqus_database_xls = False
            Cursor = Cursors.Default
        End Try
    End Function


#End Region

#Region "insert questions on server"
    ''' <summary>
    ''' Posts the question as form fields to PaperExamScripts.php with op "4", sending "NA" for the
    ''' answer status and definition level. Reply "1" or "2" shows a failure message. Reply "3"
    ''' uploads the exhibit plus either the PDF files or the HTML image list over FTP. Any other
    ''' reply does nothing. Without a network the row is not sent.
    ''' </summary>
    Private Sub save_question_detailsto_server(strques As String, strexhibitpath As String, strgrade As String, strexpln As String, strcat As String, strsubcategory As String)
        Dim stranstatus As String
        Dim strop As String
        Dim strdeflevelid As String

        stranstatus = "NA"
        strop = "4"
        strdeflevelid = "NA"

        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ' This sets the process-wide protocol list, so it also applies to the FTP requests
                ' made afterwards.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                '------------------------------
                Dim stream As Stream = Nothing

                Dim serverUri1 As New Uri(gserverurl & "/PaperExamScripts.php")

                Dim webRequest1 As HttpWebRequest = DirectCast(WebRequest.Create(serverUri1), HttpWebRequest)

                Dim data1 As String = ""

                ' Each value is URL-encoded so that "&" or "=" inside question HTML cannot split
                ' or create fields.
                data1 = "as=" & WebUtility.UrlEncode(gstrmode) & "&op=" & WebUtility.UrlEncode(strop) & "&candidateid=" & WebUtility.UrlEncode(gstrcandid) & "&examname=" & WebUtility.UrlEncode(gfoldername) & "&qname=" & WebUtility.UrlEncode(strques) & "&qtype=" & WebUtility.UrlEncode(strquesttype) & "&exhibit=" & WebUtility.UrlEncode(strexhibitpath) & "&grade=" & WebUtility.UrlEncode(strgrade) & "&catid=" & WebUtility.UrlEncode(strcat) & "&expln=" & WebUtility.UrlEncode(strexpln) & "&subcatid=" & WebUtility.UrlEncode(strsubcategory) & "&subqtype=" & WebUtility.UrlEncode(stranstatus) & "&dlevel=" & WebUtility.UrlEncode(strdeflevelid)
                Dim byteData As Byte() = Encoding.UTF8.GetBytes(data1)

                webRequest1.Method = "POST"
                webRequest1.ContentType = "application/x-www-form-urlencoded"

                ' The request body must be written and its stream closed before GetResponse sends
                ' the request. An HTTP error status makes GetResponse throw, and that exception is
                ' shown by the handler below.
                stream = webRequest1.GetRequestStream()
                stream.Write(byteData, 0, byteData.Length)
                stream.Close()

                Dim webResponse1 As WebResponse = webRequest1.GetResponse()
                stream = webResponse1.GetResponseStream()

                Dim reader As New StreamReader(stream)

                Dim strmessagetext1 As String = reader.ReadToEnd()
                reader.Close()
                stream.Close()
                webResponse1.Close()

                If strmessagetext1 = "1" Then
                    MsgBox("Could not enter question", MsgBoxStyle.Information, "insert questions")
                    Exit Sub
                End If

                If strmessagetext1 = "2" Then
                    MsgBox("Could not enter one of the answer option", MsgBoxStyle.Information, "insert questions")
                    Exit Sub
                End If

                If strmessagetext1 = "3" Then
                    If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                        upload_exhibit_toftpserver(strexhibitpath)
                    End If

                    If strquesttype = "PDF" Then
                        proctoupload_qus_explnpdffile(strques, strexpln)
                    ElseIf strquesttype = "HT" Then
                        procto_upload_imagefiles()

                    End If

                    ' strexmessage is left by the last upload_exhibit_toftpserver call, and empty
                    ' means that upload completed.
                    If strexmessage = "" Then
                        Exit Sub
                    End If
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Upload questions_function"
    ''' <summary>
    ''' Uploads every stored image name below UBound, skipping the spare last slot and empty
    ''' entries. A UBound of 0 means no images are listed.
    ''' </summary>
    Private Sub procto_upload_imagefiles()
        Dim intcount As Integer
        Dim strfilename As String
        strfilename = ""
        If UBound(strtmpimgfiles) > 0 Then
            For intcount = 0 To UBound(strtmpimgfiles) - 1
                strfilename = strtmpimgfiles(intcount)
                If strfilename <> "" Then
                    upload_exhibit_toftpserver(strfilename)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' For PDF questions the Question and Expln cells are file names already copied into
    ''' import_questions.
    ''' </summary>
    Private Sub proctoupload_qus_explnpdffile(strques As String, strexpln As String)
        If strques <> "" Then
            upload_exhibit_toftpserver(strques)
        End If

        If strexpln <> "" And strexpln <> "NA" Then
            upload_exhibit_toftpserver(strexpln)
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Uploads one file from import_questions to "&lt;ftp path&gt;/&lt;folder&gt;/&lt;name&gt;".
    ''' The folder is "User" plus the candidate id in mode "1", or the admin id in mode "2",
    ''' followed by "_" and gfoldername. Any other mode leaves the folder empty. A NotLoggedIn reply
    ''' shows the FTP login form and jumps back to go_ftp. strexmessage tells the caller whether the
    ''' last attempt failed.
    ''' </summary>
    Private Sub upload_exhibit_toftpserver(strexhibitpath As String)
        Dim intlogincount As Integer = 0
        Dim blnreq As Boolean = False
        strexmessage = ""
        ' This is called before the retry label, so retries after a login prompt do not repeat it.
        checkfor_ftploginfile()
        Dim strfileftppath As String
        Dim strfilefoldername As String
        Dim stroriginalfilepath As String
        Dim strfilename As String

go_ftp:
        ' blnreq is set only by the NotLoggedIn handler. Tracing intlogincount < 3: failures at
        ' counts 0, 1 and 2 each show the login form, and a failure at count 3 shows the final
        ' message. That gives at most three prompts and four attempts.
        If blnreq = True Then
            Dim defrmftplogin As New frmftplogin
            defrmftplogin.ShowDialog()
            blnreq = False
            intlogincount = intlogincount + 1
        End If

        Cursor = Cursors.WaitCursor
        strfileftppath = functoretfinalftppath()
        strfilefoldername = ""
        If gstrmode = "1" Then
            strfilefoldername = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfilefoldername = "User" & gstradminid & "_" & gfoldername
        End If

        stroriginalfilepath = App_path() & "\import_questions\" & strexhibitpath

        strfilename = strexhibitpath

        Try
            'Create FTP request.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Dim request = DirectCast(System.Net.WebRequest.Create(strfileftppath & "/" & strfilefoldername & "/" & strfilename), System.Net.FtpWebRequest)

            'Set Credintials
            request.Credentials = New System.Net.NetworkCredential(gstrserusername.Normalize, gstrserpasswd.Normalize)
            request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
            ' A missing local file throws a non-WebException here. It is not caught in this method
            ' and reaches the caller's handler instead.
            Dim bytes() As Byte = File.ReadAllBytes(stroriginalfilepath)
            Dim uploadStream As Stream = request.GetRequestStream()
            uploadStream.Write(bytes, 0, bytes.Length)
            uploadStream.Close()
            uploadStream.Dispose()

            strexmessage = ""

            Cursor = Cursors.Default
        Catch ex As Net.WebException
            strexmessage = ex.Message
            If TypeOf ex.Response Is FtpWebResponse AndAlso CType(ex.Response, FtpWebResponse).StatusCode = FtpStatusCode.NotLoggedIn Then
                If intlogincount < 3 And gblnftplogincancel = False Then
                    blnreq = True
                    GoTo go_ftp
                Else
                    MsgBox("Login failed or canceled", MsgBoxStyle.Information, "upload file failure")
                    blnreq = False
                    ' The cancel flag is cleared so the next upload can prompt for login again.
                    gblnftplogincancel = False
                    Cursor = Cursors.Default
                End If
            Else
                MsgBox(strexmessage, MsgBoxStyle.Information, "upload file failure")
                Cursor = Cursors.Default
            End If
        End Try
    End Sub
End Class

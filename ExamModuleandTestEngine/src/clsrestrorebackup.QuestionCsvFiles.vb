Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Partial Public Class clsrestrorebackup
    ''' <summary>
    ''' Returns True only when the exam already holds a question with the same text, the same answer
    ''' set, the same correct flags in order and the same type. It first downloads the exam's CSV
    ''' files, and it returns False for an exam with no questions.
    ''' </summary>
    Private Function check_question_alreadyexists(ByVal strexname As String, ByVal strques As String, ByVal strans1 As String,
                                                  ByVal strans2 As String, ByVal strans3 As String, ByVal strans4 As String, ByVal strans5 As String, ByVal strans6 As String,
                                                  ByVal strcor1 As String, ByVal strcor2 As String, ByVal strcor3 As String, ByVal strcor4 As String, ByVal strcor5 As String,
                                                  ByVal strcor6 As String, ByVal strquesttype As String) As Boolean
        check_question_alreadyexists = False
        Dim intqid As Int32
        Dim strqname As String
        Dim strans As String
        Dim dtans As DataTable
        Dim boolquestionexists As Boolean
        Dim boolanswerequal As Boolean
        Dim boolcorrectans As Boolean
        Dim intans As Integer
        Dim strstringans(0) As String
        Dim strstringcor(0) As String

        Dim strqindex As Int32
        Dim intans1matched As Int32

        Dim intquescount As Int32
        ' fetch_totalques returns 0 when offline or on an error, so those cases skip every check
        ' and the result stays False.
        intquescount = fetch_totalques(strexname)
        If intquescount > 0 Then
            fetch_qusanscsvfile(strexname)
            Dim questioncsvtable As DataTable
            questioncsvtable = get_quesfrom_csv()

            Dim strquestype As String = ""

            ' The expected answer count comes from which options are "NA": 5 and 6 both set gives
            ' 6; 5 set with 6 "NA" gives 5; 3 and 4 both set gives 4; anything else gives 2.
            ' Example: ans3="x", ans4="NA" falls to 2, so only ans1 and ans2 are compared.
            Select Case True
                Case strans5 <> "NA" And strans6 <> "NA"
                    strqindex = 6
                Case strans5 <> "NA" And strans6 = "NA"
                    strqindex = 5
                Case strans3 <> "NA" And strans4 <> "NA"
                    strqindex = 4
                Case Else
                    strqindex = 2
            End Select

            ' For HT questions the new text and answers are reduced to plain text with HTMLToText,
            ' so markup differences alone do not make two questions distinct.
            If strquesttype = "HT" Then
                strques = modexportexam.HTMLToText(strques)
                strans1 = modexportexam.HTMLToText(strans1)
                strans2 = modexportexam.HTMLToText(strans2)
                strans3 = modexportexam.HTMLToText(strans3)
                strans4 = modexportexam.HTMLToText(strans4)
                strans5 = modexportexam.HTMLToText(strans5)
                strans6 = modexportexam.HTMLToText(strans6)
            End If
            ' The first stored question whose text equals strques, ignoring case, wins. Exit For
            ' leaves intqid and strquestype holding that row's values for the answer pass below.
            For Each row As DataRow In questioncsvtable.Rows
                intqid = IIf(IsDBNull(row("QId")), "NA", row("QId"))
                strquestype = IIf(IsDBNull(row("QType")), "NA", row("QType"))
                strqname = IIf(IsDBNull(row("QName")), "NA", row("QName"))
                ' Stored names are converted only when their own row is typed "HT", independently
                ' of the type of the new question.
                If strquestype = "HT" Then
                    strqname = modexportexam.HTMLToText(strqname)
                End If
                If strques.Equals(strqname, StringComparison.OrdinalIgnoreCase) Then
                    boolquestionexists = True

                    Exit For
                End If
            Next

            If boolquestionexists = True Then
                dtans = get_ansfrom_csv()
                ' Answers.csv rows are linked to the question by QId. Each match is written into
                ' the last slot and then both arrays grow by one, so after n matches each array
                ' has n+1 slots, the last one empty.
                For Each row1 As DataRow In dtans.Rows
                    intans = IIf(IsDBNull(row1("QId")), "NA", row1("QId"))
                    If intans = intqid Then
                        strans = IIf(IsDBNull(row1("Answer")), "NA", row1("Answer"))
                        If strquestype = "HT" Then
                            strans = modexportexam.HTMLToText(strans)
                        End If
                        strstringans(UBound(strstringans)) = strans
                        strstringcor(UBound(strstringcor)) = IIf(IsDBNull(row1("CorrectAns")), "NA", row1("CorrectAns"))
                        ReDim Preserve strstringans(0 To UBound(strstringans) + 1)
                        ReDim Preserve strstringcor(0 To UBound(strstringcor) + 1)
                        intans1matched = intans1matched + 1
                    End If
                Next
                Dim intasncount As Int32
                ' The stored answer count must equal strqindex exactly; otherwise the question
                ' counts as different even though its text matched.
                If intans1matched = strqindex Then
                    ' Stopping at UBound-1 skips the empty trailing slot. Each stored answer must
                    ' equal one of the new answers, ignoring case and position, so reordered
                    ' options still match; one miss sets boolanswerequal to False and ends the
                    ' loop.
                    For intasncount = 0 To UBound(strstringans) - 1
                        If strqindex = 4 Then
                            If StrComp(strstringans(intasncount), strans1, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans2, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans3, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans4, vbTextCompare) = 0 Then
                                boolanswerequal = True
                            Else
                                boolanswerequal = False
                                Exit For
                            End If
                            ' The correct flags are compared by position, so stored order and new
                            ' order must agree. Within this loop boolcorrectans is only ever set
                            ' to True, never reset.
                            If (strstringcor(0) = strcor1 And strstringcor(1) = strcor2 And strstringcor(2) = strcor3 And strstringcor(3) = strcor4) Then
                                boolcorrectans = True
                            Else
                            End If
                        ElseIf strqindex = 5 Then
                            If StrComp(strstringans(intasncount), strans1, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans2, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans3, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans4, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans5, vbTextCompare) = 0 Then
                                boolanswerequal = True
                            Else
                                boolanswerequal = False
                                Exit For
                            End If
                            If (strstringcor(0) = strcor1 And strstringcor(1) = strcor2 And strstringcor(2) = strcor3 And strstringcor(3) = strcor4 And strstringcor(4) = strcor5) Then
                                boolcorrectans = True
                            End If
                        ElseIf strqindex = 6 Then
                            If StrComp(strstringans(intasncount), strans1, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans2, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans3, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans4, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans5, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans6, vbTextCompare) = 0 Then
                                boolanswerequal = True
                            Else
                                boolanswerequal = False
                                Exit For
                            End If

                            If (strstringcor(0) = strcor1 And strstringcor(1) = strcor2 And strstringcor(2) = strcor3 And strstringcor(3) = strcor4 And strstringcor(4) = strcor5 And strstringcor(5) = strcor6) Then
                                boolcorrectans = True
                            End If
                        ElseIf strqindex = 2 Then
                            If StrComp(strstringans(intasncount), strans1, vbTextCompare) = 0 Or StrComp(strstringans(intasncount), strans2, vbTextCompare) = 0 Then
                                boolanswerequal = True
                            Else
                                boolanswerequal = False
                                Exit For
                            End If
                            If (strstringcor(0) = strcor1 And strstringcor(1) = strcor2) Then
                                boolcorrectans = True
                            End If
                        End If
                    Next
                Else
                    boolanswerequal = False
                End If

            End If
            ' The type test uses strquestype from the matched row, so the same text stored under
            ' another type is not reported as a duplicate.
            If boolquestionexists = True And boolanswerequal = True Then
                If strquestype = strquesttype And boolcorrectans = True Then
                    check_question_alreadyexists = True
                End If
            Else
                check_question_alreadyexists = False
            End If

        End If

    End Function
    ''' <summary>
    ''' Reads App_path\Questions.csv into a DataTable through the Jet OLE DB text driver. The folder
    ''' is the data source, the file name is the table, and HDR=YES takes column names such as QId
    ''' and QName from the first line.
    ''' </summary>
    Private Function get_quesfrom_csv() As DataTable
        Dim dtquesimport As New DataTable()
        Dim sconnection, filename, folderName As String
        Dim myfile As String
        myfile = Modcon.App_path & "\Questions.csv"
        Dim fullPath As String = Path.GetFullPath(myfile)
        filename = Path.GetFileName(fullPath)
        folderName = Path.GetDirectoryName(fullPath)
        sconnection = "Provider=Microsoft.jet.OLEDB.4.0;" & _
                         "Data Source=""" + folderName + "\"";" & _
                         "Extended Properties=""text;HDR=YES;FMT=Delimited"""
        Dim myCommand As OleDbDataAdapter
        myCommand = New OleDbDataAdapter("SELECT * FROM [" + filename + "]", sconnection)
        ' Fill opens and closes the connection itself; a missing file or provider raises an
        ' exception here, which this function does not catch.
        myCommand.Fill(dtquesimport)
        myCommand.Dispose()
        Return dtquesimport

    End Function
    ''' <summary>
    ''' Same approach as get_quesfrom_csv, applied to Answers.csv, whose rows supply QId, Answer and
    ''' CorrectAns.
    ''' </summary>
    Private Function get_ansfrom_csv() As DataTable
        Dim dtansimport As New DataTable()
        Dim sconnection, filename, folderName As String
        Dim myfile As String
        myfile = Modcon.App_path & "\Answers.csv"
        Dim fullPath As String = Path.GetFullPath(myfile)
        filename = Path.GetFileName(fullPath)
        folderName = Path.GetDirectoryName(fullPath)
        sconnection = "Provider=Microsoft.jet.OLEDB.4.0;" & _
                         "Data Source=""" + folderName + "\"";" & _
                         "Extended Properties=""text;HDR=YES;FMT=Delimited"""
        Dim myCommand As OleDbDataAdapter
        myCommand = New OleDbDataAdapter("SELECT * FROM [" + filename + "]", sconnection)
        myCommand.Fill(dtansimport)
        myCommand.Dispose()
        Return dtansimport

    End Function
    ''' <summary>
    ''' Posts op "1" to AuthorImportExport.php for the exam, then downloads Questions.csv and
    ''' Answers.csv into App_path. The post's reply is read and discarded; the method only needs to
    ''' get through the post to reach the downloads.
    ''' </summary>
    Private Sub fetch_qusanscsvfile(ByVal strexname As String)
        Dim strcandid As String = ""
        ' Mode "1" sends the candidate id and mode "2" the admin id, both under the same
        ' candidateid field; any other mode sends an empty id.
        If Modcon.gstrmode = "1" Then
            strcandid = Modcon.gstrcandid
        ElseIf Modcon.gstrmode = "2" Then
            strcandid = Modcon.gstradminid
        End If
        Dim strfetchqus_op As String = "1"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3

                Dim stream As System.IO.Stream = Nothing
                Dim webResponse As WebResponse
                Dim request As HttpWebRequest

                Dim uri2 As Uri
                uri2 = New Uri(Modcon.gserverurl & "/AuthorImportExport.php")
                request = DirectCast(WebRequest.Create(uri2), HttpWebRequest)

                Dim value As String = ""
                ' examname is appended without URL encoding here, unlike in fetch_totalques.
                value = "&op=" + strfetchqus_op + "&candidateid=" + strcandid + "&examname=" + strexname

                Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(value)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim postStream As Stream = request.GetRequestStream()
                postStream.Write(byteData, 0, byteData.Length)
                postStream.Close()
                webResponse = request.GetResponse()
                postStream = webResponse.GetResponseStream()
                Dim reader As New StreamReader(postStream)
                Dim strreply As String
                strreply = reader.ReadToEnd()
                reader.Close()
                postStream.Close()
                webResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            ' When offline or after an exception the method returns before the downloads, so any
            ' CSV files already in App_path stay in place.
            Exit Sub
        End Try
        procto_download_quescsvfiles(strexname)
        procto_download_anscsvfiles(strexname)
    End Sub
    ''' <summary>
    ''' Downloads the exam's Answers.csv from the web folder User&lt;id&gt;_&lt;exam&gt; into
    ''' App_path, deleting the local copy first.
    ''' </summary>
    Private Sub procto_download_anscsvfiles(ByVal strexname As String)
        Dim strfileurl As String = ""
        Dim strstoragefile As String = ""
        Dim strfoldername As String = ""
        If Modcon.gstrmode = "1" Then
            strfoldername = "User" & Modcon.gstrcandid & "_" & strexname
        ElseIf Modcon.gstrmode = "2" Then
            strfoldername = "User" & Modcon.gstradminid & "_" & strexname
        End If
        strfileurl = Modcon.gserverurl & "/" & strfoldername & "/" & "Answers.csv"
        strstoragefile = Modcon.App_path & "\Answers.csv"
        ' The old file is removed first because GetFile opens with OpenOrCreate, which does not
        ' truncate; a shorter new file would otherwise keep the old file's trailing bytes. If the
        ' download then fails, no local copy remains.
        If checkfor_fileexists(strstoragefile) Then
            procto_delete_file(strstoragefile)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
            GetFile(strfileurl, strstoragefile)
        End If
    End Sub
    ''' <summary>
    ''' Same steps as procto_download_anscsvfiles, for Questions.csv.
    ''' </summary>
    Private Sub procto_download_quescsvfiles(ByVal strexname As String)
        Dim strfileurl As String = ""
        Dim strstoragefile As String = ""
        Dim strfoldername As String = ""
        If Modcon.gstrmode = "1" Then
            strfoldername = "User" & Modcon.gstrcandid & "_" & strexname
        ElseIf Modcon.gstrmode = "2" Then
            strfoldername = "User" & Modcon.gstradminid & "_" & strexname
        End If
        strfileurl = Modcon.gserverurl & "/" & strfoldername & "/" & "Questions.csv"
        strstoragefile = Modcon.App_path & "\Questions.csv"
        If checkfor_fileexists(strstoragefile) Then
            procto_delete_file(strstoragefile)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
            GetFile(strfileurl, strstoragefile)
        End If
    End Sub
    ''' <summary>
    ''' Downloads a URL into newFile by reading the whole response into memory and writing it in one
    ''' go. Errors are shown in a message box and are not returned to the caller.
    ''' </summary>
    Private Sub GetFile(filename As String, newFile As String)
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3
        Dim fileRequest As HttpWebRequest = DirectCast(WebRequest.Create(filename), HttpWebRequest)
        Try
            Using fileResponse As HttpWebResponse = DirectCast(fileRequest.GetResponse(), HttpWebResponse)
                Using stream As Stream = fileResponse.GetResponseStream()
                    ' New Byte(5000000) has 5,000,001 elements, because the number is the upper
                    ' bound.
                    Dim fileData As Byte() = New Byte(5000000) {}

                    Dim fileLength As Integer = fileData.Length
                    Dim offset As Integer = 0

                    ' fileLength is the free space left after offset. When the buffer fills, ReDim
                    ' doubles it: 5,000,001 elements become 10,000,002, with 5,000,001 free. A
                    ' Read that returns 0 marks the end of the response.
                    While fileLength > 0
                        Dim readBytes As Integer = stream.Read(fileData, offset, fileLength)
                        If readBytes = 0 Then Exit While
                        offset += readBytes
                        fileLength -= readBytes
                        If fileLength = 0 Then
                            ReDim Preserve fileData(fileData.Length * 2 - 1)
                            fileLength = fileData.Length - offset
                        End If
                    End While

                    Using fileStream As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
                        ' Only the first offset bytes are written, so the unused tail of the
                        ' buffer never reaches the file.
                        fileStream.Write(fileData, 0, offset)

                        stream.Close()
                        fileStream.Close()
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the file exists; otherwise the empty Else falls off the end and the
    ''' Boolean default False is returned.
    ''' </summary>
    Private Function checkfor_fileexists(strfname As String) As Boolean
        If System.IO.File.Exists(strfname) = True Then
            Return True
        Else
        End If
    End Function

    Private Sub procto_delete_file(strfname As String)
        If System.IO.File.Exists(strfname) = True Then
            System.IO.File.Delete(strfname)

        End If
    End Sub
    ''' <summary>
    ''' Removes both downloaded CSV files from App_path; Windows paths accept "/" as well as "\" as
    ''' a separator.
    ''' </summary>
    Private Sub procto_delete_csvfiles()
        Dim strfilestorage As String = ""
        strfilestorage = Modcon.App_path & "/Questions.csv"
        If System.IO.File.Exists(strfilestorage) = True Then
            System.IO.File.Delete(strfilestorage)
        End If
        strfilestorage = Modcon.App_path & "/Answers.csv"
        If System.IO.File.Exists(strfilestorage) = True Then
            System.IO.File.Delete(strfilestorage)
        End If
    End Sub
    ''' <summary>
    ''' Asks AuthorExamPreview.php (op "2") for the question count of an exam; the reply must be an
    ''' integer string.
    ''' </summary>
    Private Function fetch_totalques(ByVal strexname As String) As Integer
        Dim fetchqus_op As String = "2"
        Dim intquescount As Int32 = 0
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3

                Dim stream As System.IO.Stream = Nothing
                Dim webResponse As WebResponse
                Dim request As HttpWebRequest

                Dim uri2 As Uri
                uri2 = New Uri(Modcon.gserverurl & "/AuthorExamPreview.php")
                request = DirectCast(WebRequest.Create(uri2), HttpWebRequest)

                Dim value As String = ""
                value = "&op=" + fetchqus_op + "&candidateid=" + Modcon.gstrcandid + "&examname=" + WebUtility.UrlEncode(strexname) + "&as=" + Modcon.gstrmode

                Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(value)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim postStream As Stream = request.GetRequestStream()
                postStream.Write(byteData, 0, byteData.Length)
                postStream.Close()
                webResponse = request.GetResponse()
                postStream = webResponse.GetResponseStream()
                Dim reader As New StreamReader(postStream)
                Dim strtotalques As String
                strtotalques = reader.ReadToEnd()
                ' A non-numeric reply makes CType throw. The handler shows the message and the
                ' function returns its default 0, the same value it returns when offline.
                intquescount = CType(strtotalques, Integer)
                fetch_totalques = intquescount
                reader.Close()
                postStream.Close()
                webResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Deletes the folder and everything under it; a folder that does not exist is ignored.
    ''' </summary>
    Private Sub procto_delete_directory(ByVal strtmpfilepath As String)
        Dim di As DirectoryInfo = New DirectoryInfo(strtmpfilepath)
        If di.Exists Then
            di.Delete(True)

        End If
    End Sub
    ''' <summary>
    ''' Posts op "12" for the current exam in gfoldername. Only reply "2" is acted on, with a
    ''' message; any other reply is read and dropped.
    ''' </summary>
    Private Sub fetch_quesdetfor_review()
        Dim fetchqus_op As String = "12"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3

                Dim stream As System.IO.Stream = Nothing
                Dim webResponse As WebResponse
                Dim request As HttpWebRequest

                Dim uri2 As Uri
                uri2 = New Uri(Modcon.gserverurl & "/AuthorExamOperations.php")
                request = DirectCast(WebRequest.Create(uri2), HttpWebRequest)

                Dim value As String = ""
                value = "&op=" + fetchqus_op + "&candidateid=" + Modcon.gstrcandid + "&examname=" + Modcon.gfoldername + "&as=" + Modcon.gstrmode

                Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(value)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim postStream As Stream = request.GetRequestStream()
                postStream.Write(byteData, 0, byteData.Length)
                postStream.Close()
                webResponse = request.GetResponse()
                postStream = webResponse.GetResponseStream()
                Dim reader As New StreamReader(postStream)
                Dim strquesdet As String
                strquesdet = reader.ReadToEnd()
                If strquesdet = "2" Then
                    MsgBox("could not fetch any questions")
                    reader.Close()
                    postStream.Close()
                    webResponse.Close()
                    Exit Sub
                End If
                reader.Close()
                postStream.Close()
                webResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Downloads the CSV files for gfoldername and returns True as soon as checkquesmatches reports
    ''' a match for any stored question. If none does, the loop ends and the function returns False.
    ''' </summary>
    Public Function check_duplicate_quesexists(ByVal strexname As String) As Boolean
        Dim intqid As Int32
        Dim strqname As String
        Dim strtqid As String = ""
        Dim dtqid As DataTable
        fetch_qusanscsvfile(Modcon.gfoldername)
        dtqid = get_quesfrom_csv()
        Dim strqtype As String
        For Each row As DataRow In dtqid.Rows
            strtqid = IIf(IsDBNull(row("QId")), "NA", row("QId"))
            ' QId is read as text and converted to Integer before it is passed to
            ' checkquesmatches.
            intqid = CType(strtqid, Integer)
            strqtype = IIf(IsDBNull(row("QType")), "NA", row("QType"))
            strqname = IIf(IsDBNull(row("QName")), "NA", row("QName"))
            If strqtype = "HT" Then
                strqname = modexportexam.HTMLToText(strqname)
            End If
            If checkquesmatches(dtqid, strqname, intqid) = True Then
                Return True
            End If

        Next
    End Function
    ''' <summary>
    ''' Asks AuthorExamOperations.php (op "15") for the type of the question with the given id in
    ''' the current exam, and returns the reply text.
    ''' </summary>
    Private Function fetch_qtypefor_qid(ByVal intqid As String) As String
        Dim fetchqtype_op As String = "15"
        Dim strfetchresult As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3

                Dim stream As System.IO.Stream = Nothing
                Dim webResponse As WebResponse
                Dim request As HttpWebRequest

                Dim uri2 As Uri
                uri2 = New Uri(Modcon.gserverurl & "/AuthorExamOperations.php")
                request = DirectCast(WebRequest.Create(uri2), HttpWebRequest)

                Dim value As String = ""
                value = "&op=" + fetchqtype_op + "&candidateid=" + Modcon.gstrcandid + "&examname=" + Modcon.gfoldername + "&startqid=" + intqid + "&as=" + Modcon.gstrmode

                Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(value)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim postStream As Stream = request.GetRequestStream()
                postStream.Write(byteData, 0, byteData.Length)
                postStream.Close()
                webResponse = request.GetResponse()
                postStream = webResponse.GetResponseStream()
                Dim reader As New StreamReader(postStream)
                Dim strqtype As String
                strqtype = reader.ReadToEnd()
                strfetchresult = strqtype
                ' The return value is set before the "1" check, so a not-found reply is still
                ' returned as "1" after the message. When offline, or after an exception before
                ' this line, the function returns Nothing.
                fetch_qtypefor_qid = strfetchresult
                If strqtype = "1" Then
                    MsgBox("Qid not found")
                    reader.Close()
                    postStream.Close()
                    webResponse.Close()
                    Exit Function
                End If
                reader.Close()
                postStream.Close()
                webResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Downloads Review.xml for the current exam (gfoldername) into App_path, using the same
    ''' delete-then-GetFile steps as the CSV downloads; it does not parse the file.
    ''' </summary>
    Private Sub procto_readfromxmlfile()
        Dim strfileurl As String = ""
        Dim strstoragefile As String = ""
        Dim strfoldername As String = ""
        If Modcon.gstrmode = "1" Then
            strfoldername = "User" & Modcon.gstrcandid & "_" & Modcon.gfoldername
        ElseIf Modcon.gstrmode = "2" Then
            strfoldername = "User" & Modcon.gstradminid & "_" & Modcon.gfoldername
        End If
        strfileurl = Modcon.gserverurl & "/" & strfoldername & "/" & "Review.xml"
        strstoragefile = Modcon.App_path & "\Review.xml"
        If checkfor_fileexists(strstoragefile) Then
            procto_delete_file(strstoragefile)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
            GetFile(strfileurl, strstoragefile)
        End If
    End Sub
End Class

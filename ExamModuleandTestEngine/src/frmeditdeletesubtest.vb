Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Threading.Thread
Imports System.Net.Mail
''' <summary>
''' Windows form that lists a user's exams from the server in a combo box, lists the selected exam's
''' sub tests in a grid, and lets the user open one for editing or delete its file from the FTP
''' server. The server folder, the request fields and the form opened on close all depend on
''' gstrmode "1" or "2". The exam type, "Online" or "PPE", comes from the radio buttons and is sent
''' with every exam-list request.
''' </summary>
Public Class frmeditdeletesubtest
    ''' <summary>
    ''' Folder names parsed from the second "*" section of the exam-list response; grown one slot at
    ''' a time, so its upper bound equals the number of names stored and the last slot is always
    ''' empty.
    ''' </summary>
    Private str_tmpfoldername() As String
    ''' <summary>
    ''' Raw exam-list response as received, or "" after a failed request;
    ''' procto_populate_exams_incombo parses this field rather than taking a parameter.
    ''' </summary>
    Private strexams As String
    ''' <summary>
    ''' Exam numbers from the third "*" section of the exam-list response, stored with the same
    ''' trailing-empty-slot pattern as str_tmpfoldername.
    ''' </summary>
    Private strtmpexamnumber() As String
    Private stradminemailids As String
    ''' <summary>
    ''' Sub test names read from the downloaded SubTests.xml; UBound is the count, because the last
    ''' slot is always an empty placeholder.
    ''' </summary>
    Private strtmpsubtests() As String
    ''' <summary>
    ''' "Online" or "PPE"; it must be set before each exam-list fetch because it is posted as the
    ''' examtype field.
    ''' </summary>
    Private strexamtype As String
    Private Sub frmeditdeletesubtest_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close started by the user hands control back to the calling form; closes for
        ' other reasons, such as application exit, open nothing.
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' Mode "1" returns to frmaddexam and mode "2" to frmauthoraddeditques; for any
                ' other mode the form closes normally without opening a replacement.
                If gstrmode = "1" Then
                    Dim frmnew As New frmaddexam
                    frmnew.Show()
                    Me.Dispose()
                ElseIf gstrmode = "2" Then
                    Dim frmnew As New frmauthoraddeditques
                    frmnew.Show()
                    Me.Dispose()
                End If
        End Select

    End Sub
    Private Sub frmeditdeletesubtest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        ReDim strtmpsubtests(0)
        Dim strserveraddress As String
        strserveraddress = functo_display_domainname()
        lblcurserver.Text = ""
        ' The Online radio button and strexamtype are both set before the fetch, so the first
        ' request asks for online exams and the UI matches.
        rdoonline.Checked = True
        strexamtype = "Online"
        lblcurserver.Text = "Currently using: " & strserveraddress
        If gstrmode = "1" Then

            procto_fetch_examdetails_fromserver()
        ElseIf gstrmode = "2" Then
            procto_fetch_examdetails_fromserver_forauthor()

        End If

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Posts op 5 with the author and admin ids to AuthorOperations.php and stores the reply in
    ''' strexams. A reply of "1" shows "No records found" and returns before the combo is rebuilt.
    ''' Network failure also returns early. An exception clears strexams, so the combo is emptied.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver_forauthor()
        Dim strop As String
        strop = "5"
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ' Protocol flags are process-wide in ServicePointManager, so they are set again
                ' before every request in this form.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim netRequest As HttpWebRequest
                Dim netResponse As WebResponse
                Dim netResponseStream As IO.Stream = Nothing
                Dim netReader As IO.StreamReader
                Dim theUrl As System.Uri
                Dim strResponse As String
                theUrl = New Uri(gserverurl & "/AuthorOperations.php")
                netRequest = CType(WebRequest.Create(theUrl), HttpWebRequest)
                Dim ReqData As String = ""
                ReqData = "&op=" & strop & "&authid=" & gstrcandid & "&adminid=" & gstradminid & "&examtype=" & strexamtype
                Dim byteArray() As Byte = Encoding.UTF8.GetBytes(ReqData)
                netRequest.Method = "POST"
                netRequest.ContentType = "application/x-www-form-urlencoded"
                Dim netStream As IO.Stream = netRequest.GetRequestStream()
                netStream.Write(byteArray, 0, byteArray.Length)
                netStream.Close()
                netResponse = netRequest.GetResponse()
                Try
                    netResponseStream = netResponse.GetResponseStream()
                    netReader = New System.IO.StreamReader(netResponseStream)
                    ' The reply is read completely inside the inner Try, so the Finally can close
                    ' the response even when reading fails.
                    strResponse = netReader.ReadToEnd()
                Finally
                    netResponse.Close()
                End Try
                strexams = strResponse
                ' "1" and "2" are status codes from the server rather than exam data, so they are
                ' checked before anything is parsed.
                If strResponse = "1" Then
                    MsgBox("No records found", MsgBoxStyle.Information, "Edit/Delete test modules")
                    Exit Sub
                ElseIf strResponse = "2" Then
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strexams = ""
            MsgBox("Error in fetching exams: " & ex.Message, MsgBoxStyle.Information, "Edit/Delete test modules")
        End Try
        procto_populate_exams_incombo()
    End Sub
    ''' <summary>
    ''' Parses strexams, which has three "*"-separated sections: names, folders and numbers, each a
    ''' "#"-separated list. For example, "Math#Sci#*f1#f2#*10#11#" adds Math and Sci to the combo,
    ''' stores f1 and f2 as folders, and stores 10 and 11 as numbers.
    ''' </summary>
    Private Sub procto_populate_exams_incombo()
        Dim arrs() As String
        Dim strqbs As String
        Dim strfolders As String
        Dim stridfilenumber As String
        Dim intsequence As Integer
        strfolders = ""
        stridfilenumber = ""
        ' The arrays are reset to one empty slot, so repeated fetches, such as when the radio
        ' button changes, do not append to the previous lists.
        ReDim str_tmpfoldername(0)
        ReDim strtmpexamnumber(0)
        cboexamname.Items.Clear()
        If strexams <> "" Then
            arrs = Split(strexams, "*")
            ' Requires at least one "*" in the response; a reply without one, such as an error
            ' text, leaves the combo empty.
            If UBound(arrs) > 0 Then

                'get questionbanks
                strqbs = arrs(0)
                'get folder names
                strfolders = arrs(1)
                'get examnumber
                stridfilenumber = arrs(2)



                'split questionbank
                Dim arritemqbs() As String
                arritemqbs = Split(strqbs, "#")
                ' When a "#" is present, the loop stops one short of the upper bound, dropping the
                ' empty item after the trailing "#". With "Math#Sci#", Split gives Math, Sci and
                ' "", and only the first two are added.
                If UBound(arritemqbs) > 0 Then
                    For intsequence = 0 To UBound(arritemqbs) - 1
                        cboexamname.Items.Add(arritemqbs(intsequence))
                    Next

                ElseIf UBound(arritemqbs) = 0 Then
                    cboexamname.Items.Add(arritemqbs(0))
                End If
                Dim arritqbsfolds() As String
                arritqbsfolds = Split(strfolders, "#")
                If UBound(arritqbsfolds) > 0 Then
                    For intsequence = 0 To UBound(arritqbsfolds) - 1
                        ' The value is written into the current empty last slot and the array is
                        ' then grown, which keeps the trailing empty slot.
                        str_tmpfoldername(UBound(str_tmpfoldername)) = arritqbsfolds(intsequence)
                        ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
                    Next
                ElseIf UBound(arritqbsfolds) = 0 Then

                    str_tmpfoldername(UBound(str_tmpfoldername)) = arritqbsfolds(0)
                    ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
                End If


                Dim arriexamnumber() As String
                arriexamnumber = Split(stridfilenumber, "#")
                If UBound(arriexamnumber) > 0 Then
                    For intsequence = 0 To UBound(arriexamnumber) - 1

                        strtmpexamnumber(UBound(strtmpexamnumber)) = arriexamnumber(intsequence)
                        ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
                    Next
                ElseIf UBound(arriexamnumber) = 0 Then

                    strtmpexamnumber(UBound(strtmpexamnumber)) = arriexamnumber(0)
                    ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
                End If


            End If

            If cboexamname.Items.Count <> 0 Then
                ' The combo was cleared first, so its index was -1; selecting item 0 raises
                ' SelectedIndexChanged, which loads that exam's sub tests into the grid.
                cboexamname.SelectedIndex = 0

            End If
        End If

    End Sub

    Private Sub procto_populate_exams_incombo_forauthor()
        Dim i As Integer
        i = 0
        If strexams <> "" Then

            Dim arrqbexams() As String
            arrqbexams = Split(strexams, "#")
            If UBound(arrqbexams) > 0 Then
                For i = 0 To UBound(arrqbexams) - 1
                    cboexamname.Items.Add(arrqbexams(i))
                Next
            ElseIf UBound(arrqbexams) = 0 Then
                cboexamname.Items.Add(arrqbexams(0))
            End If

        End If
        If cboexamname.Items.Count <> 0 Then
            cboexamname.SelectedIndex = 0

        End If
    End Sub
    ''' <summary>
    ''' Posts op 2 with the candidate id and exam type to AuthorCreatedb.php, then parses the reply.
    ''' Replies "1" (email lookup failed) and "2" (no exams) show a message and return before
    ''' populate runs. An exception sets strexams to "", and populate then empties the combo.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver()
        Dim strop As String
        strop = "2"
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim netRequest As HttpWebRequest
                Dim netResponse As WebResponse
                Dim netResponseStream As IO.Stream = Nothing
                Dim netReader As IO.StreamReader
                Dim theUrl As System.Uri
                Dim strResponse As String
                theUrl = New Uri(gserverurl & "/AuthorCreatedb.php")
                netRequest = CType(WebRequest.Create(theUrl), HttpWebRequest)
                Dim ReqData As String = ""
                ReqData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examtype=" & strexamtype
                Dim byteArray() As Byte = Encoding.UTF8.GetBytes(ReqData)
                netRequest.Method = "POST"
                netRequest.ContentType = "application/x-www-form-urlencoded"
                Dim netStream As IO.Stream = netRequest.GetRequestStream()
                netStream.Write(byteArray, 0, byteArray.Length)
                netStream.Close()
                netResponse = netRequest.GetResponse()
                Try
                    netResponseStream = netResponse.GetResponseStream()
                    netReader = New System.IO.StreamReader(netResponseStream)
                    strResponse = netReader.ReadToEnd()
                Finally
                    netResponse.Close()
                End Try
                strexams = strResponse
                If strResponse = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "Edit/Delete test modules")
                    Exit Sub
                ElseIf strResponse = "2" Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Edit/Delete test modules")
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strexams = ""
            MsgBox("Error in fetching exams: " & ex.Message, MsgBoxStyle.Information, "Edit/Delete test modules")
        End Try

        procto_populate_exams_incombo()

    End Sub
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens frmcreatesubtest in mode "e" for the first selected grid row, then disposes this form;
    ''' the choice of row is the only input taken from the grid.
    ''' </summary>
    Private Sub butedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butedit.Click
        Dim intx As Integer
        Dim introwindex As Integer
        Dim strq As String
        If dgeditreuseract.Rows.Count = 0 Then
            MsgBox("No Exams for editing", MsgBoxStyle.Information, "Edit/Delete test modules")
            Exit Sub
        End If
        introwindex = -1
        ' Only the first selected row is used, and Exit For leaves intx equal to introwindex, so
        ' either index names the same row.
        For intx = 0 To dgeditreuseract.Rows.Count - 1
            If dgeditreuseract.Rows(intx).Selected = True Then
                introwindex = intx
                Exit For
            End If
        Next
        If introwindex = -1 Then
            MsgBox("Please select a row for editing a exam", MsgBoxStyle.Information, "Edit/Delete test modules")
            Exit Sub
        Else
            Dim strexamname, strsubtestnumber As String
            strexamname = cboexamname.Text
            strsubtestnumber = dgeditreuseract.Rows(intx).Cells(1).Value
            ' The edit form receives a "#"-joined string: exam name, sub test name from grid
            ' column 1, and exam type. For example, "Math#Unit1#Online".
            strq = strexamname & "#" & strsubtestnumber & "#" & strexamtype
            Dim frmnew As New frmcreatesubtest("e", strq)
            frmnew.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub cboexamname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboexamname.KeyPress
        ' All typed keys are swallowed, so the combo text can only be one of the exam names
        ' supplied by the server.
        e.Handled = True
    End Sub

    Private Sub cboexamname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboexamname.SelectedIndexChanged
        Dim strtmp As String
        strtmp = cboexamname.Text
        ' The grid is cleared before refetching because populate_subtests_ingrid adds rows from
        ' index 0 and assumes the grid is empty.
        dgeditreuseract.Rows.Clear()
        If strtmp <> "" Then
            fetch_subtestfromserver(strtmp)
        End If
    End Sub
    ''' <summary>
    ''' Posts op 21 with the URL-encoded exam name and the mode to AuthorExamOperations.php. The
    ''' grid is then filled by procto_download_quesdetfile, which downloads SubTests.xml for the
    ''' same exam. Any exception in either step ends in one error message.
    ''' </summary>
    Private Sub fetch_subtestfromserver(ByVal strtmpexamname As String)
        Dim strop As String
        strop = "21"
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim netRequest As HttpWebRequest
                Dim netResponse As WebResponse
                Dim netResponseStream As IO.Stream = Nothing
                Dim netReader As IO.StreamReader
                Dim theUrl As System.Uri
                Dim strResponse As String
                theUrl = New Uri(gserverurl & "/AuthorExamOperations.php")
                netRequest = CType(WebRequest.Create(theUrl), HttpWebRequest)
                Dim ReqData As String = ""
                ' The exam name is URL-encoded because it is user-visible text that may contain
                ' spaces or "&"; the ids and mode are sent as they are.
                ReqData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & WebUtility.UrlEncode(strtmpexamname) & "&as=" & gstrmode
                Dim byteArray() As Byte = Encoding.UTF8.GetBytes(ReqData)
                netRequest.Method = "POST"
                netRequest.ContentType = "application/x-www-form-urlencoded"
                Dim netStream As IO.Stream = netRequest.GetRequestStream()
                netStream.Write(byteArray, 0, byteArray.Length)
                netStream.Close()
                netResponse = netRequest.GetResponse()
                netResponseStream = netResponse.GetResponseStream()
                netReader = New System.IO.StreamReader(netResponseStream)
                strResponse = netReader.ReadToEnd()
                procto_download_quesdetfile(strtmpexamname)
                netReader.Close()
                netResponseStream.Close()
                netResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Error in fetching sub tests: " & ex.Message, MsgBoxStyle.Information, "Edit/Delete test modules")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds strtmpsubtests from the exam's SubTests.xml. An FTP size check on the
    ''' functoretfinalftppath() tree decides whether the file exists; the file is then downloaded
    ''' over HTTP from gserverurl into the application folder and parsed. If the file is absent, the
    ''' grid is just cleared.
    ''' </summary>
    Private Sub procto_download_quesdetfile(ByVal strtmpexamname As String)
        Dim strdestnpath As String = functoretfinalftppath()
        Dim strserverpath As String = ""
        Dim strftppath As String = ""
        Dim intnumquestions As Integer
        intnumquestions = 0
        Dim str_serverfolder As String
        ReDim strtmpsubtests(0)
        If gstrmode = "1" Then
            ' The server folder is "User" plus an id plus "_" plus the exam name. For example,
            ' mode "1" with candidate 42 and exam Math gives "User42_Math"; mode "2" uses the
            ' admin id instead.
            str_serverfolder = "User" & gstrcandid & "_" & strtmpexamname
        ElseIf gstrmode = "2" Then
            str_serverfolder = "User" & gstradminid & "_" & strtmpexamname
        End If
        strserverpath = gserverurl & "/" & str_serverfolder & "/SubTests.xml"
        strftppath = App_path() & "\SubTests.xml"

        Dim strlocalpath As String
        strlocalpath = App_path() & "/"
        ' GetFile opens with FileMode.OpenOrCreate, which does not truncate, so an older, longer
        ' copy is deleted first to keep its tail bytes from corrupting the new XML.
        If checkfor_fileexists(strftppath) = True Then
            procto_delete_file(strftppath)
        End If
        If CheckIfFtpFileExists(strdestnpath & "/" & str_serverfolder & "/SubTests.xml") = True Then
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                If GetFile(strserverpath, strftppath) = True Then
                    Dim doTrees As New XmlDocument()
                    doTrees.Load(strftppath)
                    ' SelectNodes with a bare name on the document matches only a root element
                    ' named SubTestList; each child element's text becomes one sub test name, in
                    ' document order.
                    Dim nlLevel As XmlNodeList = doTrees.SelectNodes("SubTestList")
                    For Each xnItem As XmlNode In nlLevel
                        intnumquestions = xnItem.ChildNodes.Count
                        For intcntr = 0 To intnumquestions - 1
                            strtmpsubtests(UBound(strtmpsubtests)) = xnItem.ChildNodes.Item(intcntr).InnerText
                            ReDim Preserve strtmpsubtests(UBound(strtmpsubtests) + 1)
                        Next
                    Next
                Else
                    MsgBox("Error in downloading sub tests", MsgBoxStyle.Information, "Edit/Delete test modules")
                End If
            End If
            ' This runs even if the download failed; strtmpsubtests then holds only its empty
            ' slot, so no rows are added.
            populate_subtests_ingrid()
        Else
            dgeditreuseract.Rows.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Adds one grid row per stored sub test: column 0 is the 1-based position and column 1 the
    ''' name. For example, {"A","B",""} gives rows 1/A and 2/B.
    ''' </summary>
    Private Sub populate_subtests_ingrid()
        Dim i As Integer
        For i = 0 To UBound(strtmpsubtests) - 1
            dgeditreuseract.Rows.Add()
            dgeditreuseract.Rows(i).Cells(0).Value = i + 1
            dgeditreuseract.Rows(i).Cells(1).Value = strtmpsubtests(i)
        Next
    End Sub
    ''' <summary>
    ''' Downloads a URL into a local file and returns True, or returns False on any exception; the
    ''' Finally closes whatever was opened.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Dim theRequest As HttpWebRequest
        Dim theResponse As HttpWebResponse = Nothing
        Dim theResponseStream As IO.Stream = Nothing
        Dim localFile As FileStream = Nothing
        Dim length As Integer
        Dim readSoFar As Integer
        theRequest = CType(WebRequest.Create(filename), HttpWebRequest)
        Try
            theResponse = CType(theRequest.GetResponse, HttpWebResponse)
            theResponseStream = theResponse.GetResponseStream

            ' VB array bounds are inclusive, so this buffer has 5,000,001 bytes; at most that many
            ' bytes are read and written, and any further content is not saved.
            Dim buf(5000000) As Byte
            length = buf.Length
            readSoFar = 0

            ' Stream.Read may return fewer bytes than requested, so reading repeats, advancing the
            ' offset, until the stream ends (n = 0) or the buffer is full.
            Do While length > 0
                Dim n As Integer = theResponseStream.Read(buf, readSoFar, length)
                If n = 0 Then Exit Do
                readSoFar += n
                length -= n
            Loop

            localFile = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            localFile.Write(buf, 0, readSoFar)

            Return True
        Catch ex As System.Exception
            Return False
        Finally
            If localFile IsNot Nothing Then localFile.Close()
            If theResponseStream IsNot Nothing Then theResponseStream.Close()
            If theResponse IsNot Nothing Then theResponse.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when the file exists; otherwise the function result keeps its default of
    ''' False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If File.Exists(strfname) = True Then
            checkfor_fileexists = True
        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) = True Then
            File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Deletes the sub test file of the first selected row from the server after a Yes/No prompt,
    ''' then removes that row from the grid. If the server call throws, the row stays and the error
    ''' is shown.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        Dim introwindex As Integer
        Dim intx, intremrowindex As Integer
        Dim strsubex As String = ""
        If dgeditreuseract.Rows.Count > 0 Then
            introwindex = -1
            If dgeditreuseract.Rows.Count = 0 Then
                MsgBox("No rows to delete", MsgBoxStyle.Information, "Delete Test Module")
                Exit Sub
            Else
                For intx = 0 To dgeditreuseract.Rows.Count - 1
                    If dgeditreuseract.Rows(intx).Selected = True Then
                        intremrowindex = intx
                        introwindex = intx
                        strsubex = dgeditreuseract.Rows(intx).Cells(1).Value
                        ' Answering No leaves both the server and the grid unchanged.
                        If MsgBox("Do you want to delete this Sub test ?", MsgBoxStyle.YesNo, "delete test module") = MsgBoxResult.No Then
                            Exit Sub
                        Else
                            Try
                                proctodelete_filefrom_server(strsubex)
                                ' The row is removed only after the server call returns without an
                                ' exception.
                                dgeditreuseract.Rows.RemoveAt(intremrowindex)
                            Catch ex As Exception
                                MsgBox("The subTest " & strsubex & " could not be deleted: " & ex.Message, MsgBoxStyle.Information, "Delete test modules")
                            End Try
                        End If
                        Exit For
                    End If
                Next
                If introwindex = -1 Then
                    MsgBox("Please select a row to delete", MsgBoxStyle.Information, "Delete test modules")
                    Exit Sub
                Else
                End If
            End If
        Else
            MsgBox("Exams are not found", MsgBoxStyle.Information, "Delete test modules")
        End If
    End Sub
    ''' <summary>
    ''' Builds the FTP path "&lt;ftp root&gt;/User&lt;id&gt;_&lt;exam&gt;/subtests/&lt;sub
    ''' test&gt;.txt", using the exam name currently shown in the combo, and sends DeleteFile only
    ''' if the size check finds the file. When it is absent, nothing is sent and no message is
    ''' shown.
    ''' </summary>
    Private Sub proctodelete_filefrom_server(ByVal strsubexamname As String)
        Dim strdestnpath As String = functoretfinalftppath()
        Dim strftppath As String = ""
        Dim str_serverfolder As String = ""
        Dim str_upfilename As String
        If gstrmode = "1" Then
            str_serverfolder = "User" & gstrcandid & "_" & cboexamname.Text
        ElseIf gstrmode = "2" Then
            str_serverfolder = "User" & gstradminid & "_" & cboexamname.Text
        End If
        str_upfilename = strsubexamname & ".txt"

        If CheckIfFtpFileExists(strdestnpath & "/" & str_serverfolder & "/subtests/" & str_upfilename) = True Then
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Dim reqFTP As FtpWebRequest
            reqFTP = DirectCast(FtpWebRequest.Create(strdestnpath & "/" & str_serverfolder & "/subtests/" & str_upfilename), FtpWebRequest)
            reqFTP.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            reqFTP.Method = WebRequestMethods.Ftp.DeleteFile


            ' GetResponse throws a WebException if the server refuses the delete, and
            ' butdelete_Click catches it.
            Dim response As FtpWebResponse = DirectCast(reqFTP.GetResponse(), FtpWebResponse)
            MsgBox("The subTest " & strsubexamname & "is deleted")
            response.Close()
        End If
    End Sub
    ''' <summary>
    ''' Uses an FTP size request as an existence test. Success gives True. A WebException with no
    ''' response, or with status 550 (file unavailable), gives False. Any other FTP error status
    ''' still gives True. Exceptions other than WebException propagate to the caller.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Dim ftpRequest As FtpWebRequest = CType(WebRequest.Create(fileUri), FtpWebRequest)
        ftpRequest.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
        ftpRequest.Method = WebRequestMethods.Ftp.GetFileSize
        Try
            Dim resp As FtpWebResponse = CType(ftpRequest.GetResponse(), FtpWebResponse)
            resp.Close()
        Catch ex As WebException
            Dim theResponse As FtpWebResponse = CType(ex.Response, FtpWebResponse)
            ' The error response is closed before its StatusCode is read; the status was already
            ' received, so it is still available.
            If theResponse IsNot Nothing Then theResponse.Close()
            If theResponse Is Nothing OrElse FtpStatusCode.ActionNotTakenFileUnavailable = theResponse.StatusCode Then
                Return False
            End If
        End Try
        Return True
    End Function

    Private Sub lblhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("https://www.examhelp.example/Help/author-edit-del-test-mod.html")
    End Sub

    ''' <summary>
    ''' Switching to PPE refetches the exam list for that type; mode "2" uses the author request and
    ''' any other mode uses the candidate request.
    ''' </summary>
    Private Sub rdooffline_Click(sender As Object, e As EventArgs) Handles rdooffline.Click
        If rdooffline.Checked = True Then
            strexamtype = "PPE"
            If gstrmode = "2" Then
                procto_fetch_examdetails_fromserver_forauthor()
            Else
                procto_fetch_examdetails_fromserver()
                ' procto_fetch_examdetails_fromserver already calls this on success, so on that
                ' path the combo is parsed twice from the same strexams; on its early-return paths
                ' this call is the one that rebuilds the combo.
                procto_populate_exams_incombo()
            End If
        End If
    End Sub

    Private Sub rdoonline_Click(sender As Object, e As EventArgs) Handles rdoonline.Click
        ' The Click event fires even when the button is already checked, so clicking Online again
        ' still triggers a refetch.
        If rdoonline.Checked = True Then
            strexamtype = "Online"
            If gstrmode = "2" Then
                procto_fetch_examdetails_fromserver_forauthor()
            Else
                procto_fetch_examdetails_fromserver()
                procto_populate_exams_incombo()
            End If
        End If
    End Sub
End Class

Imports System.Xml
''' <summary>
''' Form that lists the answer sheets of a paper-based exam for the logged-in candidate or admin.
''' From it the user opens an uncorrected sheet in frmEditpdf, and it uploads corrected sheets
''' together with their score text files. The server answers with short code strings. Files come
''' down over HTTP from gserverurl and go up over FTP. Every method here builds the per-exam server
''' folder as "User" + id + "_" + exam name. The id is gstrcandid in mode "1" and gstradminid in
''' mode "2"; any other gstrmode leaves the folder name empty.
''' </summary>
Public Class frmppecorrection
    ''' <summary>
    ''' Raw reply from the exam-list request, in three '*'-separated sections: exam names, folder
    ''' names and exam numbers. Each section is a '#'-separated list, and
    ''' procto_populate_exams_incombo parses it.
    ''' </summary>
    Dim strexams As String
    ''' <summary>
    ''' Exam numbers from the third section of strexams. The array is grown after every write, so it
    ''' always ends with one empty slot.
    ''' </summary>
    Dim strtmpexamnumber() As String
    ''' <summary>
    ''' Folder names from the second section of strexams, kept the same way as strtmpexamnumber,
    ''' with one trailing empty slot.
    ''' </summary>
    Dim str_tmpfoldername() As String
    ''' <summary>
    ''' Rows read from Papers.xml, one per answer sheet. The table is replaced each time the grid is
    ''' reloaded.
    ''' </summary>
    Dim dtques As DataTable
    ''' <summary>
    ''' Rows read from upload.xml, holding the uploading candidate's name, email, upload date and
    ''' upload time.
    ''' </summary>
    Dim dtques1 As DataTable
    ''' <summary>
    ''' Id sent as adminid when saving corrections and results. It is the candidate id in mode "1"
    ''' and the global admin id in mode "2".
    ''' </summary>
    Dim stradminid As String
    ''' <summary>
    ''' Set to True once the user opens a sheet for editing. FormClosing then skips uploading
    ''' examinerdet.xml.
    ''' </summary>
    Dim blnsaveexit As Boolean
    ''' <summary>
    ''' Working copy of examinerdet.xml, which records "yes"/other flags for corrected and uploaded
    ''' per file name.
    ''' </summary>
    Dim dtexaminer As DataTable
    ''' <summary>
    ''' The fields from here down are filled by fetch_candetails and procto_read_score_textfile and
    ''' then posted by save_resto_server. save_results_toserver clears them before each sheet, so
    ''' one sheet's values never carry into the next.
    ''' </summary>
    Dim strcname As String
    Dim stremailid As String
    Dim strexdate As String
    Dim strextime As String
    Dim intmaxscore As Integer
    Dim intpassscore As Integer
    Dim intperobt As Integer
    Dim intscoreobt As Integer
    Dim strres As String

    ''' <summary>
    ''' Swallows the Delete key so the selected exam name can't be erased from the combo.
    ''' </summary>
    Private Sub cboexamname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboexamname.KeyDown
        If (e.KeyCode = Keys.Delete) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Both branches mark the key as handled, so no typed character ever reaches the combo. An exam
    ''' can only be picked from the list.
    ''' </summary>
    Private Sub cboexamname_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboexamname.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Order matters here. The corrected_anspaper folder must exist before anything is downloaded
    ''' into it. In mode "2" the admin id is resolved from the server reply before stradminid copies
    ''' gstradminid. The exam list is fetched last, because selecting its first entry starts the
    ''' chain that loads subtests and answer sheets.
    ''' </summary>
    Private Sub frmppecorrection_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim strres As String
        blnsaveexit = False
        procto_create_directory()
        If (gstrmode = "2") Then
            strres = fetch_adminid_forauthor()
            procto_extractadmin_details(strres)
        End If
        If (gstrmode = "1") Then
            stradminid = gstrcandid
        ElseIf (gstrmode = "2") Then
            stradminid = gstradminid
        End If
        procto_fetch_examdetails_fromserver()
    End Sub
    ''' <summary>
    ''' Downloaded examiner files and the corrected sheets with their score .txt files all live in
    ''' this folder under App_path.
    ''' </summary>
    Private Sub procto_create_directory()
        'create Directory for holding files downloaded from server
        If Not IO.Directory.Exists(App_path() & "\corrected_anspaper") Then
            IO.Directory.CreateDirectory(App_path() & "\corrected_anspaper")
        End If
    End Sub
    ''' <summary>
    ''' Expects "id#name". With fewer than two '#'-separated parts, gstradminid and gstradminname
    ''' keep their previous values. For example, "A17#Examiner" sets the id to "A17" and the name to
    ''' "Examiner".
    ''' </summary>
    Private Sub procto_extractadmin_details(stradmindetails As String)
        Dim strdetails() As String
        strdetails = Split(stradmindetails, "#")
        If UBound(strdetails) > 0 Then
            gstradminid = strdetails(0)
            gstradminname = strdetails(1)
        End If
    End Sub
    ''' <summary>
    ''' Posts op "2" with the candidate id and exam type PPE to AuthorCreatedb.php. Replies "1" and
    ''' "2" show a message and return before the combo is touched; any other reply is parsed as the
    ''' exam list. With no network the method exits without rebuilding the combo. After an exception
    ''' the message is shown, and the combo is still rebuilt from whatever strexams holds.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver()
        Dim strexamtype As String = "PPE"
        Dim struserdet1 As String = "2"
        Try
            Dim objhttp As System.Net.HttpWebRequest
            Dim objstreamwriter As System.IO.Stream = Nothing
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
                ' The TLS protocol set is assigned process-wide before every request in this form,
                ' since it is a ServicePointManager setting.
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objuri As System.Uri
                objuri = New System.Uri(gserverurl & "/AuthorCreatedb.php")
                objhttp = CType(System.Net.HttpWebRequest.Create(objuri), System.Net.HttpWebRequest)
                Dim strparameters As String = ""
                strparameters = "&op=" + struserdet1 + "&candidateid=" + gstrcandid + "&examtype=" + strexamtype
                Dim byteparam() As Byte = System.Text.Encoding.UTF8.GetBytes(strparameters)
                objhttp.Method = "POST"
                objhttp.ContentType = "application/x-www-form-urlencoded"
                objstreamwriter = objhttp.GetRequestStream()
                objstreamwriter.Write(byteparam, 0, byteparam.Length)
                objstreamwriter.Close()
                Dim objwebresp As System.Net.WebResponse
                objwebresp = objhttp.GetResponse
                objstreamwriter = objwebresp.GetResponseStream
                Dim objstreamreader As System.IO.StreamReader
                objstreamreader = New System.IO.StreamReader(objstreamwriter)
                Dim strresult As String = objstreamreader.ReadToEnd
                ' The reply is stored before the code check, so after "1" or "2" strexams holds
                ' that code. The early Exit Sub keeps it from ever being parsed.
                strexams = strresult
                If strresult = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "PPE correction")
                    objstreamreader.Close()
                    objwebresp.Close()
                    Exit Sub
                ElseIf strresult = "2" Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information, "PPE correction")
                    objstreamreader.Close()
                    objwebresp.Close()
                    Exit Sub
                End If
                objstreamreader.Close()
                objstreamwriter.Close()
                objwebresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        procto_populate_exams_incombo()
    End Sub
    ''' <summary>
    ''' Both arrays are reset to a single empty slot and the combo is cleared before parsing. An
    ''' empty strexams, or a Nothing one (VB compares Nothing equal to ""), just leaves the combo
    ''' empty.
    ''' </summary>
    Private Sub procto_populate_exams_incombo()
        Dim i As Integer = 0
        Dim strcont As String
        Dim strfoldername As String = ""
        Dim examnumber As String = ""
        str_tmpfoldername = New String(0) {}
        strtmpexamnumber = New String(0) {}
        cboexamname.Items.Clear()
        If Not strexams = "" Then
            Dim strrecords() As String
            ' Worked example: "Algebra#Physics#*F1#F2#*11#12#" gives three sections. The names
            ' split to ["Algebra","Physics",""], UBound is 2, and the loop over 0..1 adds two
            ' names, skipping the empty piece after the last '#'. A section with no '#' splits to
            ' one piece (UBound 0), and that piece is added whole.
            strrecords = Split(strexams, "*")
            If UBound(strrecords) > 0 Then
                strcont = strrecords(0)
                strfoldername = strrecords(1)
                examnumber = strrecords(2)
                Dim strdata() As String
                strdata = Split(strcont, "#")
                Dim strdata1() As String
                Dim strdata2() As String
                If UBound(strdata) > 0 Then
                    For i = 0 To UBound(strdata) - 1
                        cboexamname.Items.Add(strdata(i))
                    Next
                ElseIf UBound(strdata) = 0 Then
                    cboexamname.Items.Add(strdata(0))
                End If
                strdata1 = Split(strfoldername, "#")
                'add the parts of the strings to tmpfoldername
                If UBound(strdata1) > 0 Then
                    For i = 0 To UBound(strdata1) - 1
                        ' Writes into the last slot, then grows the array by one. After F1 and F2
                        ' the array is ["F1","F2",""].
                        str_tmpfoldername(UBound(str_tmpfoldername)) = strdata1(i)
                        ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
                    Next
                ElseIf UBound(strdata1) = 0 Then
                    str_tmpfoldername(UBound(str_tmpfoldername)) = strdata1(0)
                    ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
                End If
                strdata2 = Split(examnumber, "#")
                If UBound(strdata2) > 0 Then
                    For i = 0 To UBound(strdata2) - 1
                        strtmpexamnumber(UBound(strtmpexamnumber)) = strdata2(i)
                        ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
                    Next
                ElseIf UBound(strdata2) = 0 Then
                    strtmpexamnumber(UBound(strtmpexamnumber)) = strdata2(0)
                    ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
                End If
            End If
            ' Setting SelectedIndex raises cboexamname_SelectedIndexChanged, which loads the
            ' subtests and the sheet grid for the first exam.
            If cboexamname.Items.Count <> 0 Then
                cboexamname.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Subtests are fetched first, so cbosubtest already holds the new exam's list when the sheet
    ''' request reads its text.
    ''' </summary>
    Private Sub cboexamname_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboexamname.SelectedIndexChanged
        Dim strexamname As String = cboexamname.Text
        fetch_subexams(cboexamname.Text)
        proctosend_examnameto_getansersheets(strexamname)
    End Sub
    ''' <summary>
    ''' Posts op "6" with the encoded candidate id, exam name, mode and subtest to
    ''' PaperExamScripts.php. The subtest is "NA" when the subtest combo's text is blank. Reply "1"
    ''' empties the grid, "4" downloads Papers.xml and refills it, and any other reply leaves the
    ''' grid as it was. Exceptions are shown and the cursor is reset.
    ''' </summary>
    Private Sub proctosend_examnameto_getansersheets(strexamname As String)
        Dim struserdet1 As String = "6"
        Dim strres As String = ""
        Dim strsubtestname As String = cbosubtest.Text
        If strsubtestname = "" Then
            strsubtestname = "NA"
        End If
        Try
            Dim objhttp As System.Net.HttpWebRequest
            Dim objstreamwriter As System.IO.Stream = Nothing
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objuri As System.Uri
                objuri = New System.Uri(gserverurl & "/PaperExamScripts.php")
                objhttp = CType(System.Net.HttpWebRequest.Create(objuri), System.Net.HttpWebRequest)
                Dim strparameters As String = ""
                strparameters = "&op=" + struserdet1 + "&candidateid=" + System.Net.WebUtility.UrlEncode(gstrcandid) + "&examname=" + System.Net.WebUtility.UrlEncode(strexamname) + "&as=" + gstrmode + "&subtest=" + System.Net.WebUtility.UrlEncode(strsubtestname)
                Dim byteparam() As Byte = System.Text.Encoding.UTF8.GetBytes(strparameters)
                objhttp.Method = "POST"
                objhttp.ContentType = "application/x-www-form-urlencoded"
                objstreamwriter = objhttp.GetRequestStream()
                objstreamwriter.Write(byteparam, 0, byteparam.Length)
                objstreamwriter.Close()
                Dim objwebresp As System.Net.WebResponse
                objwebresp = objhttp.GetResponse
                objstreamwriter = objwebresp.GetResponseStream
                Dim objstreamreader As System.IO.StreamReader
                objstreamreader = New System.IO.StreamReader(objstreamwriter)
                Dim strresult As String = objstreamreader.ReadToEnd
                strres = strresult
                If strresult = "1" Then
                    dganspaper.Rows.Clear()
                    Cursor = Cursors.Default
                    objstreamreader.Close()
                    objwebresp.Close()
                    Exit Sub
                ElseIf strresult = "4" Then
                    procto_readfromxmlfile(strexamname)
                    Cursor = Cursors.Default
                End If
                objstreamreader.Close()
                objstreamwriter.Close()
                objwebresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Cursor = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Example: candidate "42" in mode "1" with exam "Algebra" downloads
    ''' gserverurl/User42_Algebra/cand_uploads/Papers.xml to App_path\Papers.xml. The local copy is
    ''' deleted first, so a failed download can't leave an earlier exam's list behind for
    ''' procto_writexmltodatatable to read.
    ''' </summary>
    Private Sub procto_readfromxmlfile(strexamname1 As String)
        Dim strserverpath As String = ""
        Dim strlocalpath As String = ""
        Dim struserfolder As String = ""
        Cursor = Cursors.WaitCursor
        If gstrmode = "1" Then
            struserfolder = "User" + gstrcandid + "_" + strexamname1
        ElseIf gstrmode = "2" Then
            struserfolder = "User" + gstradminid + "_" + strexamname1
        End If
        strserverpath = gserverurl + "/" + struserfolder + "/cand_uploads/Papers.xml"
        strlocalpath = App_path() & "\Papers.xml"
        If (checkfor_fileexists(strlocalpath)) Then
            procto_delete_file(strlocalpath)
        End If
        If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
            If (GetFile(strserverpath, strlocalpath)) Then
                procto_writexmltodatatable()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads Papers.xml into a DataSet and takes its first table; every row must carry FileName and
    ''' ExamDate. Grid columns are: 0 serial number from 1, 1 file name, 2 exam date, 3 corrected
    ''' tick, 4 uploaded tick. When no file exists the table stays empty and the grid is left
    ''' cleared.
    ''' </summary>
    Private Sub procto_writexmltodatatable()
        Dim strpaperfilename As String
        Dim strexdate As String
        Dim i As Integer
        Dim objds As New DataSet
        dtques = New DataTable
        dtques.Rows.Clear()
        dganspaper.Rows.Clear()
        If IO.File.Exists(App_path() & "\Papers.xml") Then
            objds.ReadXml(App_path() & "\Papers.xml")
            dtques = objds.Tables(0)
        End If
        If dtques.Rows.Count > 0 Then
            For Each drquesrow As DataRow In dtques.Rows
                dganspaper.Rows.Add()
                dganspaper.Rows(i).Cells(0).Value = i + 1
                dganspaper.Rows(i).Cells(1).Value = drquesrow("FileName")
                strpaperfilename = drquesrow("FileName")
                strexdate = drquesrow("ExamDate")
                dganspaper.Rows(i).Cells(2).Value = strexdate
                ' Called once per sheet, so examinerdet.xml is downloaded again for every row
                ' before the ticks for row i are set. The counter i serves both as the grid row
                ' index and as the serial number minus one.
                procto_read_from_answerxmlfile(strpaperfilename, i)
                i = i + 1
            Next
        End If
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Same download pattern as procto_readfromxmlfile, but it fetches cand_uploads/upload.xml,
    ''' which carries the candidate details used when saving results.
    ''' </summary>
    Private Sub procto_readfromxmlfile1(strexamname1 As String)
        Dim strserverpath As String = ""
        Dim strlocalpath As String = ""
        Dim struserfolder As String = ""
        Cursor = Cursors.WaitCursor
        If gstrmode = "1" Then
            struserfolder = "User" + gstrcandid + "_" + strexamname1
        ElseIf gstrmode = "2" Then
            struserfolder = "User" + gstradminid + "_" + strexamname1
        End If
        strserverpath = gserverurl + "/" + struserfolder + "/cand_uploads/upload.xml"
        strlocalpath = App_path() & "\upload.xml"
        If (checkfor_fileexists(strlocalpath)) Then
            procto_delete_file(strlocalpath)
        End If
        If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
            If (GetFile(strserverpath, strlocalpath)) Then
                procto_writexmltodatatable1()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The loop assigns the four fields on every row. With several rows, the last row's values are
    ''' the ones left for save_resto_server.
    ''' </summary>
    Private Sub procto_writexmltodatatable1()
        Dim objds As New DataSet
        dtques1 = New DataTable
        dtques1.Rows.Clear()
        If IO.File.Exists(App_path() & "\upload.xml") Then
            objds.ReadXml(App_path() & "\upload.xml")
            dtques1 = objds.Tables(0)
        End If
        If dtques1.Rows.Count > 0 Then
            For Each drquesrow As DataRow In dtques1.Rows
                strcname = drquesrow("StudentName")
                stremailid = drquesrow("StudentEmail")
                strexdate = drquesrow("FileUploadDate")
                strextime = drquesrow("FileUploadTime")
            Next
        End If
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns True when a file of that name exists in corrected_anspaper, and False otherwise.
    ''' </summary>
    Private Function check_anspaperexits(strpfname As String) As Boolean
        Dim strdanssxmlfile As String
        check_anspaperexits = False
        strdanssxmlfile = App_path() & "\corrected_anspaper\" & strpfname
        If IO.File.Exists(strdanssxmlfile) Then
            check_anspaperexits = True
        End If
    End Function
    ''' <summary>
    ''' Uses the first examinerdet.xml row whose filename equals the sheet name. "yes" under
    ''' uploaded ticks column 4 and "yes" under corrected ticks column 3. Any other value, no
    ''' matching row, or no downloaded file leaves both cells untouched.
    ''' </summary>
    Private Sub procto_read_from_answerxmlfile(strpfname As String, intind As Integer)
        Dim ds As New DataSet
        Dim dtexaminer1 As New DataTable
        Dim struploaded As String = ""
        Dim strcorrected As String = ""
        dtexaminer1.Rows.Clear()
        procto_download_examinerdet_xmlfile()
        If IO.File.Exists(App_path() & "\corrected_anspaper\" & "examinerdet.xml") Then
            ds.ReadXml(App_path() & "\corrected_anspaper\" & "examinerdet.xml")
            dtexaminer1 = ds.Tables(0)
        End If
        For Each drexrow As DataRow In dtexaminer1.Rows
            If drexrow("filename") = strpfname Then
                struploaded = drexrow("uploaded")
                strcorrected = drexrow("corrected")
                Exit For
            End If
        Next
        If struploaded = "yes" Then
            dganspaper.Rows(intind).Cells(4).Value = True
        End If
        If strcorrected = "yes" Then
            dganspaper.Rows(intind).Cells(3).Value = True
        End If
    End Sub
    ''' <summary>
    ''' Plain HTTP GET. It returns True only if the whole read and write completes; any exception,
    ''' including an HTTP error status thrown by GetResponse, returns False. FileMode.OpenOrCreate
    ''' does not truncate an existing file, and every caller here deletes the target before calling.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
        Dim httpRequest As Net.HttpWebRequest = CType(Net.WebRequest.Create(filename), Net.HttpWebRequest)
        Try
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
            Dim httpResponse As Net.HttpWebResponse = CType(httpRequest.GetResponse(), Net.HttpWebResponse)
            Dim httpResponseStream As System.IO.Stream = httpResponse.GetResponseStream()
            ' VB array bounds are inclusive, so the buffer holds 50,000,001 bytes. The read loop
            ' stops when the stream returns 0 bytes or the buffer is full, and only totalBytes are
            ' written to disk.
            Dim bytes(50000000) As Byte
            Dim bytesToRead As Integer = bytes.Length
            Dim totalBytes As Integer = 0
            While bytesToRead > 0
                Dim bytesRead As Integer = httpResponseStream.Read(bytes, totalBytes, bytesToRead)
                If bytesRead = 0 Then Exit While
                totalBytes += bytesRead
                bytesToRead -= bytesRead
            End While
            Dim writeStream As New System.IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            writeStream.Write(bytes, 0, totalBytes)
            httpResponseStream.Close()
            writeStream.Close()
            GetFile = True
        Catch ex As Exception
            GetFile = False
        End Try
    End Function
    Private Sub procto_delete_file(strfname As String)
        If IO.File.Exists(strfname) Then
            IO.File.Delete(strfname)
        End If
    End Sub

    Private Sub butclose_Click(sender As System.Object, e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a close by the user is handled. If no sheet was opened (blnsaveexit False), the local
    ''' examinerdet.xml is uploaded first. Either way the form then opens frmaddexam in mode "1" or
    ''' frmauthoraddeditques in mode "2" and disposes itself.
    ''' </summary>
    Private Sub frmppecorrection_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If (blnsaveexit = False) Then
                    Me.Cursor = Cursors.WaitCursor
                    procto_upload_examinerdet_xmlfile()
                    If gstrmode = "1" Then
                        Dim frmstu As New frmaddexam
                        frmstu.Show()
                        Me.Cursor = Cursors.Default
                        Me.Dispose()
                    ElseIf gstrmode = "2" Then
                        Dim frmadmin As New frmauthoraddeditques
                        frmadmin.Show()
                        Me.Cursor = Cursors.Default
                        Me.Dispose()
                    End If
                Else
                    If (gstrmode = "1") Then
                        Dim frmstu As New frmaddexam
                        frmstu.Show()
                        Me.Cursor = Cursors.Default
                        Me.Dispose()
                    ElseIf (gstrmode = "2") Then
                        Dim frmadmin As New frmauthoraddeditques
                        frmadmin.Show()
                        Me.Cursor = Cursors.Default
                        Me.Dispose()
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Takes the first selected row in index order. The PDF is downloaded whatever its state, but
    ''' the editor opens only for a sheet whose corrected tick (column 3) is not set.
    ''' </summary>
    Private Sub butselect_Click(sender As System.Object, e As System.EventArgs) Handles butselect.Click
        Dim i As Integer
        Dim strfselrow As String
        Dim selectedrow As Integer
        Dim strexname As String = cboexamname.Text
        If (dganspaper.Rows.Count = 0) Then
            MsgBox("No Answer sheet for correcting", MsgBoxStyle.Information, "Answer sheet")
        Else
            selectedrow = -1
            For i = 0 To dganspaper.Rows.Count - 1 Step 1
                If (dganspaper.Rows(i).Selected) Then
                    selectedrow = i
                    Exit For
                End If
            Next
            If selectedrow = -1 Then
                MsgBox("Please select a row for editing a answer sheet", MsgBoxStyle.Information, "Answer sheet")
            Else
                strfselrow = dganspaper.Rows(selectedrow).Cells(1).Value
                ' Set before the download, so when the editor opens this form leaves without the
                ' close-time examinerdet.xml upload.
                blnsaveexit = True
                Me.Cursor = Cursors.WaitCursor
                procto_downloadpdffile(strfselrow)
                Dim blncorrectd As Boolean = Convert.ToBoolean(dganspaper.Rows(selectedrow).Cells(3).Value)
                If (blncorrectd = False) Then
                    ' Both conditions are required: the name must resolve inside App_path, and the
                    ' download must have produced the file.
                    If (is_within_folder(App_path(), App_path() & "\" & strfselrow) AndAlso IO.File.Exists(App_path() & "\" & strfselrow)) Then
                        Try
                            procto_show_editpdf(strfselrow, strexname)
                        Catch ex As Exception
                            ' frmEditpdf hosts WPF, which Mono lacks: there the downloaded sheet is where the correction stops.
                            MsgBox(ex.Message)
                            Me.Cursor = Cursors.Default
                        End Try
                    Else
                        MsgBox("Answer sheet file doesn't exist", MsgBoxStyle.Information, "Answer sheet")
                        Me.Cursor = Cursors.Default
                    End If
                Else
                    MsgBox("Already corrected", MsgBoxStyle.Information, "Answer sheet")
                    Me.Cursor = Cursors.Default
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hands the sheet file name and exam name to frmEditpdf, then disposes this form, so the
    ''' editor replaces it on screen.
    ''' </summary>
    Private Sub procto_show_editpdf(strfselrow As String, strexname As String)
        Dim objeditpdf As New frmEditpdf(strfselrow, strexname)
        objeditpdf.Show()
        Me.Cursor = Cursors.Default
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Downloads cand_uploads/&lt;sheet&gt; from the user folder into App_path under the same name.
    ''' It returns without downloading when the name would resolve outside App_path, for example one
    ''' containing "..\". The GetFile result isn't checked here; butselect_Click checks for the file
    ''' afterwards.
    ''' </summary>
    Private Sub procto_downloadpdffile(strpdffilename As String)
        Dim strserverpdffile As String = ""
        Dim strlocalpdffile As String = ""
        Dim struserfolder As String = ""
        Dim strexname As String = cboexamname.Text
        If gstrmode = "1" Then
            struserfolder = "User" + gstrcandid + "_" + strexname
        ElseIf gstrmode = "2" Then
            struserfolder = "User" + gstradminid + "_" + strexname
        End If
        strserverpdffile = gserverurl + "/" + struserfolder + "/cand_uploads/" + strpdffilename
        strlocalpdffile = App_path() & "\" & strpdffilename
        If Not is_within_folder(App_path(), strlocalpdffile) Then
            Exit Sub
        End If
        If checkfor_fileexists(strlocalpdffile) Then
            procto_delete_file(strlocalpdffile)
        End If
        If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
            GetFile(strserverpdffile, strlocalpdffile)
        End If
    End Sub
    ''' <summary>
    ''' Only the corrected tick (column 3) is tested. Rows already ticked as uploaded are processed
    ''' and sent again.
    ''' </summary>
    Private Sub lblupload_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblupload.LinkClicked
        Dim intrw As Integer
        Dim blncorrected As Boolean
        Dim strpaperfilename As String
        For intrw = 0 To dganspaper.Rows.Count - 1
            blncorrected = Convert.ToBoolean(dganspaper.Rows(intrw).Cells(3).Value)
            If (blncorrected = True) Then
                strpaperfilename = dganspaper.Rows(intrw).Cells(1).Value
                procto_save_correctedanspaper(strpaperfilename, intrw)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Posts op "7" to PaperExamScripts.php with exam, sheet, upload date and time,
    ''' CorrectionDone=1, ids, mode and subtest. The date format "d MMM yyyy" gives the day without
    ''' a leading zero, an abbreviated month name and a four-digit year. "hh:mm:ss" gives a 12-hour
    ''' hour with no AM/PM marker. Only reply "4" triggers the uploads; "0" and "2" change nothing
    ''' in the grid.
    ''' </summary>
    Private Sub procto_save_correctedanspaper(stranssheetfname As String, intind As Integer)
        Me.Cursor = Cursors.WaitCursor
        Dim strexamname As String = cboexamname.Text
        Dim strsubtestname As String = cbosubtest.Text
        If strsubtestname = "" Then
            strsubtestname = "NA"
        End If
        Dim struserdet1 As String
        Dim intcorrectiondone As Integer
        Dim struploaddate As String
        Dim struploadtime As String
        intcorrectiondone = 1
        struploaddate = Date.Now.ToString("d MMM yyyy")
        struploadtime = Date.Now.ToString("hh:mm:ss")
        struserdet1 = "7"
        Try
            Dim objhttp As System.Net.HttpWebRequest
            Dim objstreamwriter As System.IO.Stream = Nothing
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim strresult As String
                Dim objuri As System.Uri
                objuri = New System.Uri(gserverurl & "/PaperExamScripts.php")
                objhttp = CType(System.Net.HttpWebRequest.Create(objuri), System.Net.HttpWebRequest)
                Dim strparameters As String = ""
                strparameters = "&op=" + struserdet1 + "&ExamName=" + strexamname + "&AnswerFileName=" + System.Net.WebUtility.UrlEncode(stranssheetfname) + "&FileUploadDate=" + struploaddate + "&FileUploadTime=" + struploadtime + "&CorrectionDone=" & intcorrectiondone & "&adminid=" + stradminid + "&candidateid=" + gstrcandid + "&as=" + gstrmode + "&subtest=" + strsubtestname
                Dim byteparam() As Byte = System.Text.Encoding.UTF8.GetBytes(strparameters)
                objhttp.Method = "POST"
                objhttp.ContentType = "application/x-www-form-urlencoded"
                objstreamwriter = objhttp.GetRequestStream()
                objstreamwriter.Write(byteparam, 0, byteparam.Length)
                objstreamwriter.Close()
                Dim objwebresp As System.Net.WebResponse
                objwebresp = objhttp.GetResponse
                objstreamwriter = objwebresp.GetResponseStream
                Dim objstreamreader As System.IO.StreamReader
                objstreamreader = New System.IO.StreamReader(objstreamwriter)
                strresult = objstreamreader.ReadToEnd
                If strresult = "0" Then
                ElseIf strresult = "4" Then
                    ' The order matters. The score .txt is uploaded from corrected_anspaper, and
                    ' save_results_toserver then reads that same local file.
                    ' upload_answersheet_corrected already calls update_xmlfile, so the later call
                    ' finds the existing row and writes the same "yes" values again.
                    upload_answersheet_corrected(stranssheetfname, intind)
                    upload_scoresheet(stranssheetfname)
                    save_results_toserver(stranssheetfname)
                    update_xmlfile(stranssheetfname)
                    dganspaper.Rows(intind).Cells(4).Value = True
                    Me.Cursor = Cursors.Default
                ElseIf strresult = "2" Then
                    Me.Cursor = Cursors.Default
                End If
                objstreamreader.Close()
                objstreamwriter.Close()
                objwebresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' FTP-uploads corrected_anspaper\&lt;sheet&gt; to the user folder's examiner_uploads, using
    ''' the FTP base path from Modexportexam.functoretfinalftppath and the global server
    ''' credentials. The whole file is read into memory first. On success it marks the sheet in
    ''' examinerdet.xml and ticks uploaded in the grid. Exceptions are only shown.
    ''' </summary>
    Private Sub upload_answersheet_corrected(stranssheetfname As String, intind As Integer)
        Dim strftpuserfolder As String = ""
        Modexportexam.checkfor_ftploginfile()
        Dim strftppath As String = Modexportexam.functoretfinalftppath()
        Dim strftpsavefilepath As String = App_path() & "\corrected_anspaper" & "\" & stranssheetfname
        If gstrmode = "1" Then
            strftpuserfolder = "User" + gstrcandid + "_" + cboexamname.Text
        ElseIf gstrmode = "2" Then
            strftpuserfolder = "User" + gstradminid + "_" + cboexamname.Text
        End If
        Dim strfiletobeuploaded As String = strftpsavefilepath
        ' Returns quietly if the sheet name resolves outside corrected_anspaper, before any file
        ' is read.
        If Not is_within_folder(App_path() & "\corrected_anspaper", strfiletobeuploaded) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        'Upload Corrected answer sheet
        Try
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
            Dim request As Net.FtpWebRequest = DirectCast(Net.WebRequest.Create(strftppath & "/" & strftpuserfolder & "/examiner_uploads/" & stranssheetfname), Net.FtpWebRequest)
            request.Credentials = New Net.NetworkCredential(gstrserusername, gstrserpasswd)
            request.Method = Net.WebRequestMethods.Ftp.UploadFile
            Dim bFile() As Byte = System.IO.File.ReadAllBytes(strfiletobeuploaded)
            Dim objstremwriter As System.IO.Stream = request.GetRequestStream
            objstremwriter.Write(bFile, 0, bFile.Length)
            objstremwriter.Close()
            objstremwriter.Dispose()
            update_xmlfile(stranssheetfname)
            dganspaper.Rows(intind).Cells(4).Value = True
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Uploads the score text file that pairs with a sheet to the same examiner_uploads folder as
    ''' the sheet.
    ''' </summary>
    Private Sub upload_scoresheet(stranssheetfname As String)
        Dim strftpuserfolder As String = ""
        Dim strftpsavefilepath As String
        Dim arrpartanswerfile() As String
        Dim strnewfile As String = ""
        ' The score file name is the text before the first '.', plus ".txt". For example, "s1.pdf"
        ' gives "s1.txt" and "a.b.pdf" gives "a.txt". A name with no dot splits to one piece, so
        ' strnewfile stays "" and becomes ".txt".
        arrpartanswerfile = Split(stranssheetfname, ".")
        If (UBound(arrpartanswerfile) > 0) Then
            strnewfile = arrpartanswerfile(0)
        End If
        strnewfile = strnewfile & ".txt"
        Modexportexam.checkfor_ftploginfile()
        Dim strftppath As String = Modexportexam.functoretfinalftppath()
        strftpsavefilepath = App_path() & "\corrected_anspaper" & "\" & strnewfile
        If gstrmode = "1" Then
            strftpuserfolder = "User" + gstrcandid + "_" + cboexamname.Text
        ElseIf gstrmode = "2" Then
            strftpuserfolder = "User" + gstradminid + "_" + cboexamname.Text
        End If
        Dim strfiletobeuploaded As String = strftpsavefilepath
        Try
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
            Dim request As Net.FtpWebRequest = DirectCast(Net.WebRequest.Create(strftppath & "/" & strftpuserfolder & "/examiner_uploads/" & strnewfile), Net.FtpWebRequest)
            request.Credentials = New Net.NetworkCredential(gstrserusername, gstrserpasswd)
            request.Method = Net.WebRequestMethods.Ftp.UploadFile
            Dim bFile() As Byte = System.IO.File.ReadAllBytes(strfiletobeuploaded)
            Dim objstremwriter As System.IO.Stream = request.GetRequestStream
            objstremwriter.Write(bFile, 0, bFile.Length)
            objstremwriter.Close()
            objstremwriter.Dispose()
            Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub procto_delete_filefromlocalpath(strfilepath As String)
        If IO.File.Exists(strfilepath) Then
            IO.File.Delete(strfilepath)
        End If
    End Sub
    ''' <summary>
    ''' The return value is never assigned False, so a missing file yields the Boolean default
    ''' False.
    ''' </summary>
    Private Function checkfor_fileexists(strfname As String) As Boolean
        If IO.File.Exists(strfname) Then
            checkfor_fileexists = True
        End If
    End Function
    ''' <summary>
    ''' Resolves both paths to full form and requires the file path to start with the folder path
    ''' plus a trailing '\', compared case-insensitively. The added '\' means a folder C:\app does
    ''' not match C:\apps\x.pdf. Any exception from GetFullPath, such as an invalid character,
    ''' returns False.
    ''' </summary>
    Private Function is_within_folder(strfolder As String, strfile As String) As Boolean
        Try
            Dim strfullfolder As String = IO.Path.GetFullPath(strfolder & "\")
            Dim strfullfile As String = IO.Path.GetFullPath(strfile)
            Return strfullfile.StartsWith(strfullfolder, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works only when examinerdet.xml already exists locally; otherwise nothing is written. It
    ''' adds a row with corrected and uploaded set to "yes" for an unknown file, or sets both to
    ''' "yes" on every matching row, then writes the table back to the same path.
    ''' </summary>
    Private Sub update_xmlfile(stranssheetfname As String)
        Dim objdsexaminer As New DataSet
        dtexaminer = New DataTable
        dtexaminer.Rows.Clear()
        If IO.File.Exists(App_path() & "\corrected_anspaper\" & "examinerdet.xml") Then
            objdsexaminer.ReadXml(App_path() & "\corrected_anspaper\" & "examinerdet.xml")
            dtexaminer = objdsexaminer.Tables(0)
            Dim drexaminersr() As DataRow
            Dim dr1examiner As DataRow
            ' Single quotes are doubled for the DataTable filter syntax. For example, O'Neil.pdf
            ' becomes filename='O''Neil.pdf'.
            drexaminersr = dtexaminer.Select("filename='" & Replace(stranssheetfname, "'", "''") & "'")
            If drexaminersr.Length = 0 Then
                dr1examiner = dtexaminer.NewRow
                dr1examiner("filename") = stranssheetfname
                dr1examiner("corrected") = "yes"
                dr1examiner("uploaded") = "yes"
                dtexaminer.Rows.Add(dr1examiner)
                dtexaminer.AcceptChanges()
            Else
                For Each drexaminerrow As DataRow In dtexaminer.Rows
                    If drexaminerrow("filename") = stranssheetfname Then
                        drexaminerrow("filename") = stranssheetfname
                        drexaminerrow("corrected") = "yes"
                        drexaminerrow("uploaded") = "yes"
                    End If
                Next
            End If
            dtexaminer.WriteXml(App_path() & "\corrected_anspaper\" & "examinerdet.xml")
        End If
    End Sub
    ''' <summary>
    ''' Clears all result fields, fills the candidate fields from the server's upload.xml and the
    ''' score fields from the local .txt, then posts them. If any step fails to fill a field, that
    ''' field stays at "" or 0.
    ''' </summary>
    Private Sub save_results_toserver(stranssheetfname As String)
        strcname = ""
        stremailid = ""
        strexdate = ""
        strextime = ""
        intmaxscore = 0
        intpassscore = 0
        intperobt = 0
        intscoreobt = 0
        strres = ""
        fetch_candetails(stranssheetfname)
        procto_read_score_textfile(stranssheetfname)
        ' Saving needs at least a candidate name or an email, plus a non-empty result line.
        ' Otherwise only a "not saved" message is shown.
        If (strcname <> "" OrElse stremailid <> "") AndAlso strres <> "" Then
            save_resto_server(stranssheetfname)
        Else
            MsgBox("Results not saved for " & stranssheetfname, MsgBoxStyle.Information, "save results")
        End If
    End Sub
    ''' <summary>
    ''' Posts op "11" with the exam and sheet name. Only reply "1" downloads upload.xml and fills
    ''' strcname, stremailid, strexdate and strextime; any other reply leaves them empty.
    ''' </summary>
    Private Sub fetch_candetails(stranssheetfname As String)
        Dim struserdet1 As String
        Me.Cursor = Cursors.WaitCursor
        Dim strexname As String = cboexamname.Text
        struserdet1 = "11"
        Try
            Dim objhttp As System.Net.HttpWebRequest
            Dim objstreamwriter As System.IO.Stream = Nothing
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim strresult As String
                Dim objuri As System.Uri
                objuri = New System.Uri(gserverurl & "/PaperExamScripts.php")
                objhttp = CType(System.Net.HttpWebRequest.Create(objuri), System.Net.HttpWebRequest)
                Dim strparameters As String = ""
                strparameters = "&op=" + struserdet1 + "&examname=" + strexname + "&AnswerFileName=" + System.Net.WebUtility.UrlEncode(stranssheetfname) + "&candidateid=" + gstrcandid + "&as=" + gstrmode
                Dim byteparam() As Byte = System.Text.Encoding.UTF8.GetBytes(strparameters)
                objhttp.Method = "POST"
                objhttp.ContentType = "application/x-www-form-urlencoded"
                objstreamwriter = objhttp.GetRequestStream()
                objstreamwriter.Write(byteparam, 0, byteparam.Length)
                objstreamwriter.Close()
                Dim objwebresp As System.Net.WebResponse
                objwebresp = objhttp.GetResponse
                objstreamwriter = objwebresp.GetResponseStream
                Dim objstreamreader As System.IO.StreamReader
                objstreamreader = New System.IO.StreamReader(objstreamwriter)
                strresult = objstreamreader.ReadToEnd
                If strresult = "0" Then
                ElseIf strresult = "1" Then
                    procto_readfromxmlfile1(strexname)
                    Me.Cursor = Cursors.Default
                End If
                objstreamreader.Close()
                objstreamwriter.Close()
                objwebresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Posts op "6" to desktop_login.php with the candidate and score fields. The exam name goes
    ''' out twice, as exam and ExamName, and ExamNum, Exammode and activeexamid are the literal
    ''' "NA". Only reply "1" shows a confirmation. With no network it exits without any message.
    ''' </summary>
    Private Sub save_resto_server(stranssheetfname As String)
        Dim strexname As String = cboexamname.Text
        Dim strnum As String = "NA"
        Dim strmode As String = "NA"
        Dim strsubtestname As String = cbosubtest.Text
        If strsubtestname = "" Then
            strsubtestname = "NA"
        End If
        Dim extr As String = "NA"
        Dim struserdet1 As String
        struserdet1 = "6"
        Try
            Dim objhttp As System.Net.HttpWebRequest
            Dim objstreamwriter As System.IO.Stream = Nothing
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim strresult As String
                Dim objuri As System.Uri
                objuri = New System.Uri(gserverurl & "/desktop_login.php")
                objhttp = CType(System.Net.HttpWebRequest.Create(objuri), System.Net.HttpWebRequest)
                Dim strparameters As String = ""
                strparameters = "&op=" & struserdet1 & "&adminid=" + stradminid + "&exam=" + System.Net.WebUtility.UrlEncode(strexname) + "&CandidateName=" + System.Net.WebUtility.UrlEncode(strcname) + "&UserName=" + System.Net.WebUtility.UrlEncode(stremailid) + "&ExamName=" + System.Net.WebUtility.UrlEncode(strexname) + "&ExDate=" + System.Net.WebUtility.UrlEncode(strexdate) + "&ExTime=" + System.Net.WebUtility.UrlEncode(strextime) + "&Score=" & intscoreobt & "&PassScore=" & intpassscore & "&MaxScore=" & intmaxscore & "&Percentage=" & intperobt & "&Result=" + System.Net.WebUtility.UrlEncode(strres) + "&FileName=" + System.Net.WebUtility.UrlEncode(stranssheetfname) + "&ExamNum=" & strnum & "&Exammode=" & strmode & "&SubTestName=" & System.Net.WebUtility.UrlEncode(strsubtestname) & "&activeexamid=" & extr
                Dim byteparam() As Byte = System.Text.Encoding.UTF8.GetBytes(strparameters)
                objhttp.Method = "POST"
                objhttp.ContentType = "application/x-www-form-urlencoded"
                objstreamwriter = objhttp.GetRequestStream()
                objstreamwriter.Write(byteparam, 0, byteparam.Length)
                objstreamwriter.Close()
                Dim objwebresp As System.Net.WebResponse
                objwebresp = objhttp.GetResponse
                objstreamwriter = objwebresp.GetResponseStream
                Dim objstreamreader As System.IO.StreamReader
                objstreamreader = New System.IO.StreamReader(objstreamwriter)
                strresult = objstreamreader.ReadToEnd
                If strresult = "0" Then
                ElseIf strresult = "1" Then
                    MsgBox("Results Saved", MsgBoxStyle.Information, "save results")
                ElseIf strresult = "2" Then
                End If
                objstreamreader.Close()
                objstreamwriter.Close()
                objwebresp.Close()
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reads corrected_anspaper\&lt;name&gt;.txt, with the name derived as in upload_scoresheet.
    ''' When the file is missing, the score fields keep the zero and empty values set by
    ''' save_results_toserver.
    ''' </summary>
    Private Sub procto_read_score_textfile(stranssheetname As String)
        Dim stranssheetfilename() As String
        Dim stranssheettextfilename As String = ""
        stranssheetfilename = Split(stranssheetname, ".")
        If (UBound(stranssheetfilename) > 0) Then
            stranssheettextfilename = stranssheetfilename(0)
        End If
        stranssheettextfilename = stranssheettextfilename + ".txt"
        Dim strnline As String
        Dim strtxtfile As String = App_path() & "\corrected_anspaper\" & stranssheettextfilename
        If IO.File.Exists(strtxtfile) Then
            Dim MyFile As New IO.FileStream(strtxtfile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim MyReader As New System.IO.StreamReader(MyFile)
            While MyReader.Peek <> -1
                strnline = MyReader.ReadLine
                strnline = Trim(strnline)
                ' InStr returning 1 means the trimmed line begins with the key exactly as written,
                ' for example "Passscore" or "result". Lines that start with no key are ignored,
                ' and a repeated key overwrites the earlier value.
                If InStr(strnline, "MaxScore") = 1 Then
                    intmaxscore = functoret_score(strnline)
                ElseIf InStr(strnline, "Passscore") = 1 Then
                    intpassscore = functoret_score(strnline)
                ElseIf InStr(strnline, "Percobt") = 1 Then
                    intperobt = functoret_score(strnline)
                ElseIf InStr(strnline, "Scoreobt") = 1 Then
                    intscoreobt = functoret_score(strnline)
                ElseIf InStr(strnline, "result") = 1 Then
                    strres = functoret_result(strnline)
                End If
            End While
            MyReader.Close()
        End If
    End Sub
    ''' <summary>
    ''' Takes the text after the first ':', trims it, and relies on VB's implicit String-to-Integer
    ''' conversion. For example, "MaxScore : 50" gives 50. A line with no ':' or a non-numeric value
    ''' throws, and the exception reaches the Try in procto_save_correctedanspaper.
    ''' </summary>
    Private Function functoret_score(strnline As String) As Integer
        Dim strtmp() As String
        Dim intscore As Integer
        strtmp = Split(strnline, ":")
        strtmp(1) = Trim(strtmp(1))
        intscore = strtmp(1)
        Return intscore
    End Function
    ''' <summary>
    ''' Returns only the piece between the first and second ':', trimmed. For example, "result:
    ''' Pass" gives "Pass", and "result: Pass:x" also gives "Pass".
    ''' </summary>
    Private Function functoret_result(strnline As String) As String
        Dim strres As String
        Dim strtmp() As String
        strtmp = Split(strnline, ":")
        strtmp(1) = Trim(strtmp(1))
        strres = strtmp(1)
        Return Trim(strres)
    End Function
    ''' <summary>
    ''' Fetches examiner_uploads/examinerdet.xml from the user folder into corrected_anspaper,
    ''' deleting the local copy first, in the same way as procto_download_examinerdet_xmlfile.
    ''' </summary>
    Private Sub procto_download_examineruploadxmlfile()
        Dim strserversavefilepath As String = ""
        Dim strlocalsavefilepath As String = ""
        Dim struserfolder As String = ""
        Dim strexname As String = cboexamname.Text
        If gstrmode = "1" Then
            struserfolder = "User" + gstrcandid + "_" + strexname
        ElseIf gstrmode = "2" Then
            struserfolder = "User" + gstradminid + "_" + strexname
        End If
        strserversavefilepath = gserverurl + "/" + struserfolder + "/examiner_uploads/examinerdet.xml"
        strlocalsavefilepath = App_path() & "\corrected_anspaper\" & "examinerdet.xml"
        If (checkfor_fileexists(strlocalsavefilepath)) = True Then
            procto_delete_file(strlocalsavefilepath)
        End If
        If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
            GetFile(strserversavefilepath, strlocalsavefilepath)
        End If
    End Sub
    ''' <summary>
    ''' Sends the local examinerdet.xml back to examiner_uploads over FTP, so the corrected and
    ''' uploaded flags persist on the server. When no local file exists, nothing is sent and only
    ''' the cursor is reset.
    ''' </summary>
    Private Sub procto_upload_examinerdet_xmlfile()
        Dim strftpuserfolder As String = ""
        Dim strexaminerxmlfile As String = "examinerdet.xml"
        Modexportexam.checkfor_ftploginfile()
        Dim strftppath As String = Modexportexam.functoretfinalftppath()
        Dim strftpsavefilepath As String = App_path() & "\corrected_anspaper" & "\" & strexaminerxmlfile
        If gstrmode = "1" Then
            strftpuserfolder = "User" + gstrcandid + "_" + cboexamname.Text
        ElseIf gstrmode = "2" Then
            strftpuserfolder = "User" + gstradminid + "_" + cboexamname.Text
        End If
        Dim strfiletobeuploaded As String = strftpsavefilepath
        If IO.File.Exists(strfiletobeuploaded) Then
            Try
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim request As Net.FtpWebRequest = DirectCast(Net.WebRequest.Create(strftppath & "/" & strftpuserfolder & "/examiner_uploads/" & strexaminerxmlfile), Net.FtpWebRequest)
                request.Credentials = New Net.NetworkCredential(gstrserusername, gstrserpasswd)
                request.Method = Net.WebRequestMethods.Ftp.UploadFile
                Dim bFile() As Byte = System.IO.File.ReadAllBytes(strfiletobeuploaded)
                Dim objstremwriter As System.IO.Stream = request.GetRequestStream
                objstremwriter.Write(bFile, 0, bFile.Length)
                objstremwriter.Close()
                objstremwriter.Dispose()
                Cursor = Cursors.Default
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' The local copy is deleted before downloading. If the download fails, no file remains, so the
    ''' grid ticks stay unset and update_xmlfile writes nothing.
    ''' </summary>
    Private Sub procto_download_examinerdet_xmlfile()
        Dim strserverexminerxmlpath As String = ""
        Dim strlocalexminerxmlpath As String = ""
        Dim struserfolder As String = ""
        Dim strexname As String = cboexamname.Text
        Dim strexaminerxmlfile As String = "examinerdet.xml"
        If gstrmode = "1" Then
            struserfolder = "User" + gstrcandid + "_" + strexname
        ElseIf gstrmode = "2" Then
            struserfolder = "User" + gstradminid + "_" + strexname
        End If
        strserverexminerxmlpath = gserverurl + "/" + struserfolder + "/examiner_uploads/" + strexaminerxmlfile
        strlocalexminerxmlpath = App_path() & "\corrected_anspaper" & "\" & strexaminerxmlfile
        If checkfor_fileexists(strlocalexminerxmlpath) Then
            procto_delete_file(strlocalexminerxmlpath)
        End If
        If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
            GetFile(strserverexminerxmlpath, strlocalexminerxmlpath)
        End If
    End Sub

    ''' <summary>
    ''' Every key press is swallowed, so a subtest can only be chosen from the list.
    ''' </summary>
    Private Sub cbosubtest_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbosubtest.KeyPress
        e.Handled = True
    End Sub

    Private Sub cbosubtest_KeyDown(sender As Object, e As KeyEventArgs) Handles cbosubtest.KeyDown

    End Sub
    ''' <summary>
    ''' Posts op "21" to AuthorExamOperations.php. The reply is read but not inspected; any
    ''' successful request goes on to download SubTests.xml. An exception hides the subtest combo
    ''' and its label and clears the combo.
    ''' </summary>
    Private Sub fetch_subexams(strtmpexamname As String)
        Dim struseroperation As String = "21"
        Try
            Dim objhttp As System.Net.HttpWebRequest
            Dim objstreamwriter As System.IO.Stream = Nothing
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim objuri As System.Uri
                objuri = New System.Uri(gserverurl & "/AuthorExamOperations.php")
                objhttp = CType(System.Net.HttpWebRequest.Create(objuri), System.Net.HttpWebRequest)
                Dim strparameters As String = ""
                strparameters = "&op=" + struseroperation + "&candidateid=" + gstrcandid + "&examname=" + strtmpexamname + "&as=" + gstrmode
                Dim byteparam() As Byte = System.Text.Encoding.UTF8.GetBytes(strparameters)
                objhttp.Method = "POST"
                objhttp.ContentType = "application/x-www-form-urlencoded"
                objstreamwriter = objhttp.GetRequestStream()
                objstreamwriter.Write(byteparam, 0, byteparam.Length)
                objstreamwriter.Close()
                Dim objwebresp As System.Net.WebResponse
                objwebresp = objhttp.GetResponse
                objstreamwriter = objwebresp.GetResponseStream
                Dim objstreamreader As System.IO.StreamReader
                objstreamreader = New System.IO.StreamReader(objstreamwriter)
                Dim strresult As String = objstreamreader.ReadToEnd
                procto_download_subtests(strtmpexamname)
                objstreamreader.Close()
                objstreamwriter.Close()
                objwebresp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            cbosubtest.Items.Clear()
            cbosubtest.Visible = False
            lblsubtest.Visible = False
        End Try
    End Sub
    ''' <summary>
    ''' The existence check goes through FTP with the base path from
    ''' Modexportexam.functoretfinalftppath, while the file itself is fetched over HTTP from
    ''' gserverurl; both use the same user folder. When the file is absent, or yields no entries,
    ''' the subtest combo and label are hidden.
    ''' </summary>
    Private Sub procto_download_subtests(strtmpexamname As String)
        Dim strserversavefilepath As String = ""
        Dim strlocalsavefilepath As String = ""
        Dim struserfolder As String = ""
        Dim intchildcount As Integer
        Dim i As Integer
        Dim tmpsubtest() As String
        Dim strftppath As String = Modexportexam.functoretfinalftppath()
        tmpsubtest = New String(0) {}
        If gstrmode = "1" Then
            struserfolder = "User" + gstrcandid + "_" + strtmpexamname
        ElseIf gstrmode = "2" Then
            struserfolder = "User" + gstradminid + "_" + strtmpexamname
        End If
        strserversavefilepath = gserverurl + "/" + struserfolder + "/SubTests.xml"
        strlocalsavefilepath = App_path() & "\SubTests.xml"
        If (checkfor_fileexists(strlocalsavefilepath)) = True Then
            procto_delete_file(strlocalsavefilepath)
        End If
        If (CheckIfFtpFileExists(strftppath & "/" & struserfolder & "/SubTests.xml")) Then
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable) Then
                If (GetFile(strserversavefilepath, strlocalsavefilepath)) Then
                    Dim xd As New XmlDocument
                    xd.Load(strlocalsavefilepath)
                    Dim nodelist As XmlNodeList
                    ' The XPath is evaluated from the document node, so it matches the root
                    ' element only when that element is named SubTestList. For example,
                    ' <SubTestList><T>A</T><T>B</T></SubTestList> fills tmpsubtest with
                    ' ["A","B",""].
                    nodelist = xd.SelectNodes("SubTestList")
                    For Each node As XmlNode In nodelist
                        intchildcount = node.ChildNodes.Count
                        For i = 0 To intchildcount - 1 Step 1
                            tmpsubtest(UBound(tmpsubtest)) = node.ChildNodes.Item(i).InnerText
                            ReDim Preserve tmpsubtest(UBound(tmpsubtest) + 1)
                        Next
                    Next
                End If
            End If
            cbosubtest.Items.Clear()
            ' A UBound above 0 means at least one entry, because the array always keeps one
            ' trailing empty slot.
            If UBound(tmpsubtest) > 0 Then
                cbosubtest.Visible = True
                lblsubtest.Visible = True
                For i = 0 To UBound(tmpsubtest) - 1
                    cbosubtest.Items.Add(tmpsubtest(i))
                Next
            Else
                cbosubtest.Items.Clear()
                cbosubtest.Visible = False
                lblsubtest.Visible = False
            End If
        Else
            cbosubtest.Items.Clear()
            cbosubtest.Visible = False
            lblsubtest.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Asks the FTP server for the file size. A normal response counts as present. A WebException
    ''' with no response, or with status 550 (ActionNotTakenFileUnavailable), returns False; any
    ''' other FTP status still returns True. Exceptions that are not WebException propagate to the
    ''' caller.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
        Dim request As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create(fileUri)
        request.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
        request.Method = System.Net.WebRequestMethods.Ftp.GetFileSize
        Try
            Dim response As System.Net.FtpWebResponse = request.GetResponse()
            response.Close()
        Catch ex As System.Net.WebException
            Dim response As System.Net.FtpWebResponse = ex.Response
            If response IsNot Nothing Then response.Close()
            If response Is Nothing OrElse System.Net.FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                Return False
            End If
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Choosing a subtest reloads the sheet grid for the current exam with that subtest sent in the
    ''' request.
    ''' </summary>
    Private Sub cbosubtest_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosubtest.SelectedIndexChanged
        Dim strexamname As String = cboexamname.Text
        proctosend_examnameto_getansersheets(strexamname)
    End Sub
End Class

Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Net.NetworkInformation
Imports System.Data.OleDb
Partial Public Class clsrestrorebackup
    ''' <summary>
    ''' Returns True as soon as some other question in dtques has the same text as strques, ignoring
    ''' case. The row whose QId equals inttempqid is skipped, so a question never matches itself.
    ''' With no match or an empty table, the Boolean default False is returned.
    ''' </summary>
    Private Function checkquesmatches(ByVal dtques As DataTable, ByVal strques As String, ByVal inttempqid As Integer) As Boolean
        Dim qrychk As Boolean
        Dim strtype, str, strqid As String
        Dim intnewqid As Integer
        Dim drques As DataRow
        For Each drques In dtques.Rows
            ' A null QId reads as 0, so such a row is skipped only when inttempqid is also 0. A
            ' non-numeric QId makes CInt throw.
            strqid = IIf(IsDBNull(drques.Item("QId")), "0", drques.Item("QId"))
            intnewqid = CInt(strqid)
            If inttempqid <> intnewqid Then
                ' A null name and a null type both become "NA", so an strques of "na" in any case
                ' matches a row whose name is null.
                str = IIf(IsDBNull(drques.Item("QName")), "NA", drques.Item("QName"))
                strtype = IIf(IsDBNull(drques.Item("QType")), "NA", drques.Item("QType"))
                ' HT questions hold HTML, so their text goes through HTMLToText and strques is
                ' compared against the converted text, not the markup.
                If strtype = "HT" Then
                    str = HTMLToText(str)
                End If
                If strques.Equals(str, StringComparison.OrdinalIgnoreCase) Then
                    qrychk = True
                    Exit For
                End If
            End If
        Next
        Return qrychk
    End Function
    ''' <summary>
    ''' Each results.csv row is posted as one result. Only after that post returns are the results
    ''' file, the exam status and the video uploaded for that row's exam. Progress advances exactly
    ''' once per row, whether the post succeeds or fails.
    ''' </summary>
    Private Sub procto_saveresults(ByVal destfilepath As String)
        Dim dt As DataTable

        dt = get_datafrom_csv(destfilepath)
        Dim strusername, strexname, strexmode,
            strres, strexdate, strextime, strexamnum, strcandname, strexamfilename,
            strsubtestname As String
        Dim intmaxscore, intperc, intscore, intpassscore As Integer
        For Each drresult As DataRow In dt.Rows
            strcandname = IIf(IsDBNull(drresult.Item("CandidateName")), "", drresult.Item("CandidateName"))
            strusername = IIf(IsDBNull(drresult.Item("UserName")), "", drresult.Item("UserName"))
            strexname = IIf(IsDBNull(drresult.Item("ExamName")), "", drresult.Item("ExamName"))
            strexdate = IIf(IsDBNull(drresult.Item("ExDate")), "", drresult.Item("ExDate"))
            strextime = IIf(IsDBNull(drresult.Item("ExTime")), "", drresult.Item("ExTime"))
            ' These numeric cells are converted to Integer outside the Try. A non-numeric Score,
            ' PassScore, MaxScore or Percentage value therefore throws out of the whole loop, and
            ' no later rows are sent.
            intscore = IIf(IsDBNull(drresult.Item("Score")), 0, drresult.Item("Score"))
            intpassscore = IIf(IsDBNull(drresult.Item("PassScore")), 0, drresult.Item("PassScore"))
            intmaxscore = IIf(IsDBNull(drresult.Item("MaxScore")), 0, drresult.Item("MaxScore"))
            intperc = IIf(IsDBNull(drresult.Item("Percentage")), 0, drresult.Item("Percentage"))
            strres = IIf(IsDBNull(drresult.Item("Result")), "", drresult.Item("Result"))
            strexamfilename = IIf(IsDBNull(drresult.Item("FileName")), "", drresult.Item("FileName"))
            strexamnum = IIf(IsDBNull(drresult.Item("ExamNum")), "", drresult.Item("ExamNum"))
            strexmode = IIf(IsDBNull(drresult.Item("Exammode")), "", drresult.Item("Exammode"))
            strsubtestname = IIf(IsDBNull(drresult.Item("SubTestName")), "", drresult.Item("SubTestName"))

            Try
                ' save_resultdetailsto_server rethrows every exception, so a failed post lands
                ' here. The message is shown, progress is advanced and the row's uploads are
                ' skipped.
                save_resultdetailsto_server(strcandname, strusername, strexname, strexdate, strextime,
                                  intscore, intpassscore, intmaxscore, intperc, strres, strexamfilename,
                                  strexamnum, strexmode, strsubtestname)
            Catch ex As Exception
                MsgBox(ex.Message)
                procto_increment_progress()
                ' Progress has already been advanced here. Falling through would advance it a
                ' second time and would upload files for a result whose post failed.
                Continue For
            End Try
            ' This is also reached when no network is available, because the save then returns
            ' without an exception.
            procto_upload_resultsfile_toserver(strexname, strexamfilename)
            procto_update_userexamstatus(strexname)
            procto_upload_uservideo(strexname)
            procto_increment_progress()
        Next
    End Sub
    ''' <summary>
    ''' Posts one result row to desktop_login.php as operation 6. Text fields are URL-encoded, while
    ''' the four integers are appended as plain digits. The exam name goes out twice, as exam and as
    ''' ExamName.
    ''' </summary>
    Private Sub save_resultdetailsto_server(ByVal strcandname As String, ByVal struname As String,
        ByVal strexname As String, ByVal strexdate As String, ByVal strextime As String, ByVal intscore As Integer,
        ByVal intpassscore As Integer, ByVal intmaxscore As Integer, ByVal intperc As Integer, ByVal strres As String,
        ByVal strfname As String, ByVal strexamnum As String, ByVal strexmode As String, ByVal strsubtestname As String)
        Dim op As String = "6"

        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ' This process-wide setting lets the OS pick the TLS version. Other methods of
                ' this class set an explicit Ssl3/Tls/Tls11/Tls12 mask instead, so the active
                ' value depends on which one ran last.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim uri As New Uri(Modcon.gserverurl & "/desktop_login.php")
                Dim request As HttpWebRequest = HttpWebRequest.Create(uri)
                Dim value As String = ""
                value = "&op=" & op & "&adminid=" & WebUtility.UrlEncode(stradminid) & "&exam=" & WebUtility.UrlEncode(strexname) & "&CandidateName=" & WebUtility.UrlEncode(strcandname) &
                    "&UserName=" & WebUtility.UrlEncode(struname) & "&ExamName=" & WebUtility.UrlEncode(strexname) & "&ExDate=" & WebUtility.UrlEncode(strexdate) & "&ExTime=" & WebUtility.UrlEncode(strextime) & "&Score=" & intscore &
                    "&PassScore=" & intpassscore & "&MaxScore=" & intmaxscore & "&Percentage=" & intperc &
                    "&Result=" & WebUtility.UrlEncode(strres) & "&FileName=" & WebUtility.UrlEncode(strfname) & "&ExamNum=" & WebUtility.UrlEncode(strexamnum) & "&Exammode=" & WebUtility.UrlEncode(strexmode) & "&SubTestName=" & WebUtility.UrlEncode(strsubtestname)

                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(value)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = request.GetRequestStream()
                newStream.Write(postBytes, 0, postBytes.Length)
                newStream.Close()

                Dim response As WebResponse = request.GetResponse()
                newStream = response.GetResponseStream()
                Dim reader As New StreamReader(newStream)
                Dim strresp As String = reader.ReadToEnd()
                If strresp = "0" Then
                ElseIf strresp = "1" Then
                End If
                reader.Close()
                newStream.Close()
                response.Close()
            Else
                ' With no network the method returns early, sends nothing and raises no error.
                Exit Sub
            End If
        Catch ex As Exception
            ' Rethrowing hands every failure to procto_saveresults, which then skips the row's
            ' uploads.
            Throw

        Finally
        End Try
    End Sub
    ''' <summary>
    ''' The four branches reduce to chkonline Or chkppe, which is False only when both checks return
    ''' False. Both checks always run, so each may show its own message. For example, online False
    ''' and PPE True gives True.
    ''' </summary>
    Private Function checkfor_exams() As Boolean
        Dim chkexists, chkonline, chkppe As Boolean
        chkexists = True
        chkonline = checkfor_onlineexam()
        chkppe = checkfor_PPEexam()
        If chkonline = False And chkppe = False Then
            chkexists = False
        ElseIf chkonline = True And chkppe = False Then
            chkexists = True
        ElseIf chkonline = False And chkppe = True Then
            chkexists = True
        ElseIf chkonline = True And chkppe = True Then
            chkexists = True
        End If
        Return chkexists
    End Function
    ''' <summary>
    ''' Asks AuthorCreatedb.php (operation 2) about Online exams for the current candidate. The
    ''' result starts True and becomes False only on reply "1" or "2" or on an exception. Any other
    ''' reply, and a missing network, leave it True.
    ''' </summary>
    Private Function checkfor_onlineexam() As Boolean
        Dim chkexists As Boolean
        Dim exmtype As String
        Dim op As String
        chkexists = True
        exmtype = "Online"
        op = "2"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim uri As New Uri(Modcon.gserverurl & "/AuthorCreatedb.php")
                Dim request As HttpWebRequest = HttpWebRequest.Create(uri)
                Dim value As String = ""

                value = "&op=" & op & "&candidateid=" & gstrcandid & "&examtype=" & exmtype

                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(value)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = request.GetRequestStream()
                newStream.Write(postBytes, 0, postBytes.Length)
                newStream.Close()

                Dim response As WebResponse = request.GetResponse()
                newStream = response.GetResponseStream()
                Dim reader As New StreamReader(newStream)
                Dim strresp As String = reader.ReadToEnd()
                reader.Close()
                newStream.Close()
                response.Close()
                If strresp = "1" Then
                    chkexists = False
                    Exit Try
                ElseIf strresp = "2" Then
                    chkexists = False
                    Exit Try
                End If
            Else
                ' Only a message is shown, and chkexists keeps its initial True. With no network,
                ' checkfor_exams therefore reports that exams exist, and candidate data is still
                ' sent.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
            chkexists = False
            MsgBox(ex.Message)
        Finally
        End Try

        Return chkexists
    End Function
    ''' <summary>
    ''' Uses the same request and reply handling as checkfor_onlineexam, with examtype PPE. A
    ''' missing network again returns True.
    ''' </summary>
    Private Function checkfor_PPEexam() As Boolean
        Dim chkexists As Boolean
        Dim exmtype As String
        Dim op As String
        chkexists = True
        exmtype = "PPE"
        op = "2"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim uri As New Uri(Modcon.gserverurl & "/AuthorCreatedb.php")
                Dim request As HttpWebRequest = HttpWebRequest.Create(uri)
                Dim value As String = ""

                value = "&op=" & op & "&candidateid=" & gstrcandid & "&examtype=" & exmtype

                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(value)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = request.GetRequestStream()
                newStream.Write(postBytes, 0, postBytes.Length)
                newStream.Close()

                Dim response As WebResponse = request.GetResponse()
                newStream = response.GetResponseStream()
                Dim reader As New StreamReader(newStream)
                Dim strresp As String = reader.ReadToEnd()
                reader.Close()
                newStream.Close()
                response.Close()
                If strresp = "1" Then
                    chkexists = False
                    Exit Try
                ElseIf strresp = "2" Then
                    chkexists = False
                    Exit Try
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
            chkexists = False
            MsgBox(ex.Message)
        Finally
        End Try

        Return chkexists
    End Function
    ''' <summary>
    ''' This is the author-mode counterpart of checkfor_exams. It returns True when either author
    ''' check returns True, and both checks always run.
    ''' </summary>
    Private Function checkfor_exams_forauthor() As Boolean
        Dim chkexists, chkonline, chkppe As Boolean
        chkexists = True
        chkonline = checkfor_onlineexam_forauthor()
        chkppe = checkfor_PPEexam_forauthor()
        If chkonline = False And chkppe = False Then
            chkexists = False
        ElseIf chkonline = True And chkppe = False Then
            chkexists = True
        ElseIf chkonline = False And chkppe = True Then
            chkexists = True
        ElseIf chkonline = True And chkppe = True Then
            chkexists = True
        End If
        Return chkexists
    End Function
    ''' <summary>
    ''' Asks AuthorOperations.php (operation 5) about PPE exams for the author, sending gstrcandid
    ''' as authid along with gstradminid. Unlike the candidate checks, the default is False, so a
    ''' missing network or an exception gives False. Any reply other than "1" gives True.
    ''' </summary>
    Private Function checkfor_PPEexam_forauthor() As Boolean
        Dim chkexists As Boolean
        Dim exmtype As String
        Dim op As String
        chkexists = False
        exmtype = "PPE"
        op = "5"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim uri As New Uri(Modcon.gserverurl & "/AuthorOperations.php")
                Dim request As HttpWebRequest = HttpWebRequest.Create(uri)
                Dim value As String = ""

                value = "&op=" & op & "&authid=" & gstrcandid & "&adminid=" & gstradminid & "&examtype=" & exmtype

                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(value)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = request.GetRequestStream()
                newStream.Write(postBytes, 0, postBytes.Length)
                newStream.Close()

                Dim response As WebResponse = request.GetResponse()
                newStream = response.GetResponseStream()
                Dim reader As New StreamReader(newStream)
                Dim strresp As String = reader.ReadToEnd()
                reader.Close()
                newStream.Close()
                response.Close()
                If strresp = "1" Then
                    chkexists = False
                Else
                    chkexists = True
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
        End Try

        Return chkexists
    End Function
    ''' <summary>
    ''' Same as checkfor_PPEexam_forauthor, with examtype Online.
    ''' </summary>
    Private Function checkfor_onlineexam_forauthor() As Boolean
        Dim chkexists As Boolean
        Dim exmtype As String
        Dim op As String
        chkexists = False
        exmtype = "Online"
        op = "5"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim uri As New Uri(Modcon.gserverurl & "/AuthorOperations.php")
                Dim request As HttpWebRequest = HttpWebRequest.Create(uri)
                Dim value As String = ""

                value = "&op=" & op & "&authid=" & gstrcandid & "&adminid=" & gstradminid & "&examtype=" & exmtype

                Dim postBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(value)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As Stream = request.GetRequestStream()
                newStream.Write(postBytes, 0, postBytes.Length)
                newStream.Close()

                Dim response As WebResponse = request.GetResponse()
                newStream = response.GetResponseStream()
                Dim reader As New StreamReader(newStream)
                Dim strresp As String = reader.ReadToEnd()
                reader.Close()
                newStream.Close()
                response.Close()
                If strresp = "1" Then
                    chkexists = False
                Else
                    chkexists = True
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
        End Try

        Return chkexists
    End Function
    ''' <summary>
    ''' Restores the notes folder named by dest under the extracted backup. The notes category CSV
    ''' is sent before the notes CSV, and each one is skipped if its file is absent. The SubNotes
    ''' and status uploads then run whether or not either CSV existed.
    ''' </summary>
    Private Sub procto_read_usernotes(ByVal dest As String)
        Dim destfilepath, filepath As String
        ' check_addnotestableexists runs on every call, before anything is read.
        check_addnotestableexists()

        destfilepath = App_path() & "\" & "User" & strbackupadminid & "_Backup" & "\" &
                    dest
        filepath = ""
        If Not String.IsNullOrEmpty(destfilepath) Then
            filepath = destfilepath & "\NotesCategoryBackup.csv"
        Else
            Exit Sub
        End If
        If File.Exists(filepath) Then
            procto_add_levelstoserver(filepath)
        End If
        filepath = destfilepath & "\NotesBackup.csv"
        If File.Exists(filepath) Then
            procto_add_notestoserver(filepath)
        End If
        upload_subnotes_toserver(dest)
        upload_user_statusfiles(dest)
    End Sub
    ''' <summary>
    ''' Uploads the top-level files of NotesFiles\SubNotes to the SubNotes FTP folder; subfolders
    ''' are not searched. A missing folder sends nothing and adds no progress.
    ''' </summary>
    Private Sub upload_subnotes_toserver(ByVal dest As String)
        Dim subdir As String
        subdir = App_path() & "\" & "User" & strbackupadminid & "_Backup" & "\" &
                    dest & "\NotesFiles\SubNotes"
        Dim fileext As String = ""
        Dim strftfilename As String = ""
        If Directory.Exists(subdir) Then
            For Each foundFile As String In Directory.GetFiles(subdir)
                fileext = Path.GetExtension(foundFile)
                strftfilename = Path.GetFileName(foundFile)
                ' Only .xml files are sent, but progress still advances once for every file found.
                If fileext = ".xml" Then
                    procto_upload_subnotestoserver(foundFile, strftfilename, "SubNotes")
                End If

                procto_increment_progress()
            Next
        Else
            Exit Sub

        End If

    End Sub
    ''' <summary>
    ''' Uploads every top-level file in NotesFiles\status to the status FTP folder, with no
    ''' extension filter. Progress advances once per file.
    ''' </summary>
    Private Sub upload_user_statusfiles(ByVal dest As String)
        Dim subdir As String
        subdir = App_path() & "\" & "User" & strbackupadminid & "_Backup" & "\" &
                    dest & "\NotesFiles\status"
        Dim fileext As String = ""
        Dim strftfilename As String = ""
        If Directory.Exists(subdir) Then
            For Each foundFile As String In Directory.GetFiles(subdir)
                fileext = Path.GetExtension(foundFile)
                strftfilename = Path.GetFileName(foundFile)
                procto_upload_subnotestoserver(foundFile, strftfilename, "status")
                procto_increment_progress()
            Next
        Else
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Uploads one local file to &lt;ftp
    ''' root&gt;/User&lt;id&gt;_NotesFiles/&lt;ftpfoldername&gt;/&lt;strftpfilename&gt;. Mode 1 uses
    ''' the candidate id and mode 2 the admin id. Any other mode leaves the folder segment empty,
    ''' which puts two slashes together in the path.
    ''' </summary>
    Private Sub procto_upload_subnotestoserver(ByVal sourcefile As String, ByVal strftpfilename As String,
                                               ByVal ftpfoldername As String)
        Dim ftplink As String = functoretfinalftppath()
        Dim strftpfolder As String = ""
        If gstrmode = "1" Then 'general user
            strftpfolder = "User" & gstrcandid & "_NotesFiles"
        ElseIf gstrmode = "2" Then 'Admin
            strftpfolder = "User" & gstradminid & "_NotesFiles"
        End If

        Try
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

            Dim request As FtpWebRequest = FtpWebRequest.Create(ftplink & "/" & strftpfolder & "/" & ftpfoldername & "/" & strftpfilename)
            ' Credentials come from shared globals and are Unicode-normalized to form C before
            ' use.
            request.Credentials = New NetworkCredential(gstrserusername.Normalize, gstrserpasswd.Normalize)
            request.Method = WebRequestMethods.Ftp.UploadFile
            ' The whole file is read into memory and written in one call. Errors from ReadAllBytes
            ' are not WebExceptions, so they escape this method.
            Dim bytes As Byte() = File.ReadAllBytes(sourcefile)
            Dim requestStream = request.GetRequestStream
            requestStream.Write(bytes, 0, bytes.Length)
            requestStream.Close()

            requestStream.Dispose()
            ' Clearing the shared strexmessage on success matters because
            ' save_candidatedetailsto_server posts a candidate only when it is empty. A stale
            ' failure message would block later candidates.
            strexmessage = ""
        Catch ex As WebException
            ' Only WebException is caught here. Its message is stored for the candidate check and
            ' also shown to the user.
            strexmessage = ex.Message
            MsgBox(strexmessage)
        End Try

    End Sub
    ''' <summary>
    ''' Records in level1cont.xml which level-1 name a sub-module belongs to. The sub-module name is
    ''' strfname up to its first dot, so "Algebra.part.xml" gives "Algebra". The level-1 name comes
    ''' from sourcefile, and the master table is then loaded or created and updated.
    ''' </summary>
    Private Sub update_level1contfile(ByVal sourcefile As String, ByVal strfname As String)

        Dim dslevel1conf, dstemp As DataSet
        Dim dtsource As DataTable
        dslevel1conf = New DataSet
        dtsource = New DataTable
        dstemp = New DataSet
        Dim strlevel1name As String = ""
        Dim strsubname As String
        Dim arr() As String = Split(strfname, ".")
        strsubname = arr(0)
        If File.Exists(sourcefile) Then
            dslevel1conf.ReadXml(sourcefile)
            ' Tables(0) assumes the XML yields at least one table. A missing sourcefile leaves
            ' dtsource empty and the level-1 name as an empty string.
            dtsource = dslevel1conf.Tables(0)
        End If
        For Each drow As DataRow In dtsource.Rows
            ' When there are several rows, the last row's Level1Name wins.
            strlevel1name = drow("Level1Name")
        Next

        If Not File.Exists(App_path() & "\level1cont.xml") Then
            ' Creating the file needs dtlevel1conf to already have its columns from
            ' create_datatable_forlevels. The seed row is written to the file before the real
            ' entry is added.
            add_level1det_todatatable()
            dtlevel1conf.WriteXml(App_path() & "\level1cont.xml")
        Else
            dtlevel1conf = New DataTable
            If dtlevel1conf IsNot Nothing Then
                dtlevel1conf.Rows.Clear()
            End If
            dstemp.ReadXml(App_path() & "\level1cont.xml")
            ' The table is replaced by the one read back from disk. The file holds no schema, so
            ' DataSet.ReadXml infers string columns, and slno is therefore read with CInt later.
            dtlevel1conf = dstemp.Tables(0)
        End If
        insert_update_datatable(strlevel1name, strsubname)
    End Sub
    ''' <summary>
    ''' Adds a placeholder row with slno 0 and "NA" names, so the first real entry gets slno 1.
    ''' </summary>
    Private Sub add_level1det_todatatable()
        Dim slno As Integer = 0
        Dim strl1name, strsubname As String
        strl1name = "NA"
        strsubname = "NA"
        Dim newrow As DataRow
        newrow = dtlevel1conf.NewRow()
        newrow.Item("slno") = slno
        newrow.Item("level1name") = strl1name
        newrow.Item("submodname") = strsubname
        dtlevel1conf.Rows.Add(newrow)
    End Sub
    ''' <summary>
    ''' Builds the empty level1det table with the columns slno (Int32), level1name and submodname.
    ''' The table name becomes the element name in level1cont.xml. Captions differ in case from the
    ''' column names, but lookups use the names.
    ''' </summary>
    Private Sub create_datatable_forlevels()
        Dim column As DataColumn
        dtlevel1conf = New DataTable("level1det")
        column = New DataColumn()
        column.DataType = Type.GetType("System.Int32")
        column.ColumnName = "slno"
        column.Caption = "SlNo"
        dtlevel1conf.Columns.Add(column)

        column = New DataColumn()
        column.DataType = Type.GetType("System.String")
        column.ColumnName = "level1name"
        column.Caption = "Level1Name"
        dtlevel1conf.Columns.Add(column)

        column = New DataColumn()
        column.DataType = Type.GetType("System.String")
        column.ColumnName = "submodname"
        column.Caption = "SubModName"
        dtlevel1conf.Columns.Add(column)
    End Sub
    ''' <summary>
    ''' Adds or updates the row for strsubtestname, then rewrites level1cont.xml. A new row gets one
    ''' more than the largest non-null slno, so 0, 1 and 4 give 5. An existing row keeps its slno
    ''' and only its names change.
    ''' </summary>
    Private Sub insert_update_datatable(ByVal strl1name As String, ByVal strsubtestname As String)
        Dim drow As DataRow
        Dim intslno As Integer
        strsubtestname = strsubtestname.Trim

        intslno = 0
        For Each drslno As DataRow In dtlevel1conf.Rows ' column slno
            If Not IsDBNull(drslno("slno")) AndAlso CInt(drslno("slno")) > intslno Then intslno = CInt(drslno("slno"))
        Next
        intslno = intslno + 1
        Dim rowsFound() As DataRow
        ' Single quotes are doubled to escape them inside the filter string, so O'Brien becomes
        ' 'O''Brien'. If several rows share the name, only the first match is used.
        rowsFound = dtlevel1conf.Select("submodname='" & strsubtestname.Replace("'", "''") & "'")
        If rowsFound.Length = 0 Then
            drow = dtlevel1conf.NewRow()
        Else
            drow = rowsFound(0)
        End If
        ' delete_rowfrom_datatable runs after the target row is chosen and before its values are
        ' set. The rowsFound count taken above therefore still decides between add and update.
        delete_rowfrom_datatable()

        If rowsFound.Length = 0 Then
            drow("slno") = intslno
            drow("level1name") = strl1name
            drow("submodname") = strsubtestname
            dtlevel1conf.Rows.Add(drow)
        Else
            drow("level1name") = strl1name
            drow("submodname") = strsubtestname
        End If
        ' AcceptChanges commits the edit before the whole table overwrites level1cont.xml.
        dtlevel1conf.AcceptChanges()
        dtlevel1conf.WriteXml(App_path() & "\level1cont.xml")

    End Sub
End Class

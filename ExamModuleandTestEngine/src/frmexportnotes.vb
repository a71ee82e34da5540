Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.IO.Compression
Imports System.ComponentModel
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Management
''' <summary>
''' Builds a content export package for one Level1 subject. butok_Click validates the form and posts
''' op 22 for the subject. procto_zipfilesandfolders then copies the .mdb files from imagefiles into
''' a timestamped working folder under App_path and downloads the notes, category, candidate, group,
''' section, subsection and exam-group CSVs from the owner's User&lt;id&gt;_NotesFiles folder into
''' author_db.mdb. It downloads the files the notes point to and writes notes.enc and notespass.enc.
''' Finally it converts the database, zips the folder to the chosen location, renames the zip to
''' .auth and uploads it by FTP. The owner is gstrcandid in mode 1 and gstradminid in mode 2.
''' </summary>
Public Class frmexportnotes
    ''' <summary>
    ''' Last '#'-separated name list from the server. The subject and subtopic fetches both write
    ''' it, so each fetch replaces the previous list before its fill routine parses it.
    ''' </summary>
    Dim strsubjectnames As String
    ''' <summary>
    ''' Owner id set by butok_Click before the export starts: gstrcandid in mode 1, gstradminid in
    ''' mode 2. The CSV downloads build their folder names from it, and it becomes the Admin user id
    ''' in the exported database.
    ''' </summary>
    Dim stradminid As String
    ''' <summary>
    ''' Working folder and package name: the file name box + "_" + hhmmss, e.g. "Physics_031522".
    ''' The folder lives under App_path and the package becomes Physics_031522.auth.
    ''' </summary>
    Dim strnotesfname As String
    ''' <summary>
    ''' Checked by butok_Click to decide whether to close the form. It is cleared at the start of
    ''' each export and on each early exit of procto_zipfilesandfolders.
    ''' </summary>
    Dim blnexp As Boolean
    ''' <summary>
    ''' Trimmed subject text. It names the level in server queries, the sub-notes XML file and the
    ''' exam name written into AdminConfig.
    ''' </summary>
    Dim strlvlname As String
    ''' <summary>
    ''' HTTP address of the uploaded package, set before the upload is tried and shown in the
    ''' success message.
    ''' </summary>
    Dim struploadedpath As String = ""
    Dim dsnodedtls As New DataSet
    ''' <summary>
    ''' Rows read from SubNotes.xml, which populate_submodules filters by level1name to list a
    ''' subject's modules. It stays an empty table with no columns when no SubNotes.xml could be
    ''' fetched.
    ''' </summary>
    Dim dtnodedtls As New DataTable

    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub frmexportnotes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim stradmindetails As String
        cbonotes.SelectedIndex = 0
        Dim struri As String
        struri = functo_display_domainname()

        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & struri
        ' In mode 2, an author without a cached admin id fetches "id#name" from the server and
        ' splits it into gstradminid and gstradminname, which later folder names and notes.enc
        ' use.
        If gstrmode = "2" And gstradminid = "" Then
            stradmindetails = fetch_adminid_forauthor()
            procto_extractadmin_details(stradmindetails)
        End If
        ' Subjects come from the server (op 6) and the module list comes from SubNotes.xml. Both
        ' are loaded here, before any pick, since populate_submodules only reads what is already
        ' in dtnodedtls.
        fetch_subjectdetails()
        add_level1to_datatable()

    End Sub
    ''' <summary>
    ''' fetch_subnotesfromserver runs first, then the owner's SubNotes.xml is fetched fresh.
    ''' </summary>
    Private Sub add_level1to_datatable()
        fetch_subnotesfromserver()
        Dim strftppath, strloacalfilpath, struri, strfoldname As String
        strftppath = functoretfinalftppath()
        struri = ""
        strloacalfilpath = ""
        strfoldname = ""
        If gstrmode = "1" Then
            strfoldname = "User" + gstrcandid + "_NotesFiles"
        ElseIf gstrmode = "2" Then
            strfoldname = "User" + gstradminid + "_NotesFiles"
        End If
        struri = gserverurl + "/" & strfoldname + "/" + "SubNotes.xml"
        strloacalfilpath = App_path() & "\" & "SubNotes.xml"
        Dim strapppath As String = App_path() & "/"
        ' The old local copy is deleted first, so when the server has no SubNotes.xml nothing
        ' stale is loaded and dtnodedtls keeps its empty table.
        If checkfor_fileexists(strloacalfilpath) = True Then
            procto_delete_file(strloacalfilpath)
        End If
        ' Existence is checked on the FTP path from functoretfinalftppath, while the download
        ' itself goes over HTTP from gserverurl; both name User<id>_NotesFiles/SubNotes.xml.
        If CheckIfFtpFileExists(strftppath + "/" & strfoldname + "/" + "SubNotes.xml") = True Then
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                GetFile(struri, strloacalfilpath)
                procto_writexmltodatatable()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Asks the FTP server for the file's SIZE. Success means the file exists. No response or a
    ''' file-unavailable reply means it doesn't, and other failure codes also leave False.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        Dim exists As Boolean
        Dim retry As Integer
        Dim retrycheck As Boolean
        retry = 0
        exists = False
        retrycheck = False
        Call checkfor_ftploginfile()
        While True
            ' A not-logged-in reply loops back here: frmftplogin is shown, then the request is
            ' rebuilt with the current gstrserusername and gstrserpasswd.
            If retrycheck = True Then
                Dim obj As New frmftplogin
                obj.ShowDialog()
                retrycheck = False
                retry = retry + 1
            End If
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Dim request As FtpWebRequest = WebRequest.Create(fileUri)
            request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            'check to see if the file exists.
            request.Method = "SIZE"
            Dim response As FtpWebResponse
            Try
                response = CType(request.GetResponse, FtpWebResponse)
                response.Close()
                exists = True
            Catch ex As WebException
                Dim response1 = CType(ex.Response, FtpWebResponse)
                If response1 Is Nothing OrElse response1.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then

                    exists = False
                ElseIf response1.StatusCode = FtpStatusCode.NotLoggedIn Then
                    ' retry starts at 0, so up to three login dialogs and four SIZE requests run
                    ' before the failure message. A true gblnftplogincancel ends the loop early
                    ' and is reset here for the next call.
                    If retry < 3 And gblnftplogincancel = False Then
                        retrycheck = True
                        Continue While
                    Else
                        MsgBox("Login failed or canceled", vbInformation, "upload test module failure")
                        retrycheck = False
                        gblnftplogincancel = False
                        exists = False
                    End If
                End If
            End Try
            ' Every path except a retry reaches this exit, so each pass of the loop is one login
            ' attempt.
            Exit While
        End While
        Return exists
    End Function
    ''' <summary>
    ''' Replaces dtnodedtls with a fresh table before reading, so rows from an earlier load don't
    ''' mix in. ReadXml's first table supplies the level1name and subnotesname columns that
    ''' populate_submodules reads.
    ''' </summary>
    Private Sub procto_writexmltodatatable()
        Dim ds As New DataSet
        dtnodedtls = New DataTable
        dtnodedtls.Rows.Clear()
        If System.IO.File.Exists(App_path() & "\" & "SubNotes.xml") Then
            ds.ReadXml(App_path() & "\" & "SubNotes.xml")
            dtnodedtls = ds.Tables(0)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Function getuniquefilename(ByVal s_input As String) As String

        s_input = Replace(s_input, "/", "")
        s_input = Replace(s_input, "\", "")
        s_input = Replace(s_input, ",", "")
        s_input = Replace(s_input, ")", "")
        s_input = Replace(s_input, "(", "")
        getuniquefilename = s_input
    End Function

    ''' <summary>
    ''' Also runs after the form's own Me.Close calls, which report UserClosing, so the preview flag
    ''' and the export password and version are cleared then too.
    ''' </summary>
    Private Sub frmexportnotes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim close_reason As CloseReason
        close_reason = e.CloseReason
        If close_reason = CloseReason.UserClosing Then
            If gblnpreview = True Then
                gblnpreview = False
            End If
            exportpass = ""
            expversnum = ""
            Me.TopMost = False
        End If
    End Sub

    ''' <summary>
    ''' Order matters: validation comes first, then the op 22 request, then stradminid and
    ''' strnotesfname, which every download and file name in procto_zipfilesandfolders depends on.
    ''' </summary>
    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click

        Dim k As Integer = 0
        strlvlname = ""
        blnexp = False
        ' An empty version becomes "1.0" and is stored at once. A non-empty one is stored by
        ' validate_exortpassandversion only after it passes.
        If txtversnum.Text = "" Then
            txtversnum.Text = "1.0"
            expversnum = txtversnum.Text
        End If
        If validate_export_notes() = False Then
            Exit Sub
        End If
        If validate_exortpassandversion() = False Then
            Exit Sub
        End If
        strlvlname = cbosubject.Text
        strlvlname = Trim(strlvlname)
        procto_export_subjectwise()
        If gstrmode = "1" Then
            stradminid = gstrcandid
        ElseIf gstrmode = "2" Then
            stradminid = gstradminid
        End If
        ' "hhmmss" uses a 12-hour clock, so 03:15:22 and 15:15:22 both give "031522"; a file name
        ' "Physics" becomes "Physics_031522".
        Dim strtime As String = Date.Now.ToString("hhmmss")

        strnotesfname = txtfilename.Text + "_" + strtime
        If cbosubtest.Visible = True Then
            ' Picking a module other than "Default" switches to a module export and fetches
            ' "<subject>_<module>.xml", which update_table_notes later uses to mark the chosen
            ' notes. A hidden picker or "Default" exports the whole subject.
            If cbosubtest.Text <> "Default" Then
                gstrexportmode = "st"
                gstrsubtest = cbosubtest.Text
                Dim stremail As String = strlvlname + "_" + gstrsubtest
                procto_download_subtestfile(stremail)
            Else
                gstrexportmode = "mt"
            End If
        Else
            gstrexportmode = "mt"
        End If


        ' Assignment is checked only when the server reports candidate details (reply "2"). An
        ' unassigned subject offers frmassignlessonstoclass before packaging.
        If check_candidatedetails_exists() = True Then

            If check_candidate_assigned_toexam() = False Then
                If MsgBox("Content is not assigned to class, do you want to assign it ?", vbYesNo, "Export content") = vbYes Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim obj As New frmassignlessonstoclass("exp", strlvlname)
                    obj.ShowDialog()
                    Me.Cursor = Cursors.Default
                End If
            End If
        End If

        ' All copying, importing, zipping and uploading happen here; on success it closes the form
        ' itself.
        procto_zipfilesandfolders(strnotesfname)

        ' Removes the working folder again for exits that leave it behind, such as a database that
        ' failed to open.
        procto_delete_folder(strnotesfname)
        Me.Cursor = Cursors.Default

        ' Both paths clear exportpass and expversnum, so a retry after a failure takes them again
        ' from the text boxes; only blnexp decides the close.
        If blnexp = True Then

            exportpass = ""
            expversnum = ""
            Me.Close()
        Else
            exportpass = ""
            expversnum = ""
        End If

    End Sub


    ''' <summary>
    ''' Posts op 8 with the candidate, type "lg", subject name, mode and admin id; reply "1" means
    ''' assigned. A reply of "0" or anything else, no network (after a message) or any exception
    ''' gives False.
    ''' </summary>
    Private Function check_candidate_assigned_toexam() As Boolean
        ' In mode 1 the global gstradminid is set to "0" here and stays so after the call.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        check_candidate_assigned_toexam = False
        Dim strtypeid As String = "lg"
        Dim stroper As String = "8"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim uri1 As Uri
                Dim responseStream As System.IO.Stream = Nothing
                uri1 = New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim req As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData As String = ""

                postData += "&op=" + stroper + "&candidateid=" + gstrcandid + "&typeid=" + strtypeid + "&examname=" + strlvlname + "&as=" + gstrmode + "&adminid=" + gstradminid
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                Select Case responseFromServer
                    Case "0"
                        check_candidate_assigned_toexam = False
                    Case "1"
                        check_candidate_assigned_toexam = True
                End Select

                reader.Close()
                dataStream.Close()
                response.Close()
                Return check_candidate_assigned_toexam
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' The shared con is closed and dropped first because an open Jet connection keeps
    ''' author_db.mdb inside the folder in use, and the recursive delete would fail on it.
    ''' </summary>
    Private Sub procto_delete_folder(ByVal strfoldername As String)
        Dim strdtpath As String
        strdtpath = App_path() & "\" & strfoldername
        If Not (con Is Nothing) Then
            If con.State = ConnectionState.Open Then
                con.Close()
            End If
            con = Nothing
        End If
        Dim di As New DirectoryInfo(strdtpath)
        If di.Exists Then
            di.Delete(True)
        End If
    End Sub
    ''' <summary>
    ''' Relies on butok_Click having set strnotesfname and stradminid. A cancelled folder dialog
    ''' stops before anything is created, with blnexp False.
    ''' </summary>
    Private Sub procto_zipfilesandfolders(ByVal strnotesfname As String)
        Me.Cursor = Cursors.WaitCursor
        Dim strbrowsepath As String

        strbrowsepath = ""
        Dim fbd As New FolderBrowserDialog
        Dim strapppath As String = App_path()
        Dim strnotesfolderpath As String = App_path() & "\" & strnotesfname
        With fbd
            .SelectedPath = App_path()
            .Description = "Select the source directory"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                strbrowsepath = .SelectedPath
            Else
                blnexp = False
                MsgBox("Operation cancelled")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End With
        ' The application folder is refused because the working folder is built under it; the form
        ' stays open for another try.
        If strbrowsepath = strapppath Then
            MsgBox("select a any folder or drive to export")
            blnexp = False
            Me.Cursor = Cursors.Default
        Else
            ' The .mdb copy must come first, since the imports open author_db.mdb in the working
            ' folder. Each download replaces any older CSV in App_path.
            procto_copy_dbfromimagefilesfolder(strnotesfname)
            procto_download_notesfiles()
            procto_download_notescategory()
            procto_download_candcsvfiles()
            procto_download_groupcsvfiles()
            procto_download_sectioncsvfiles()
            procto_download_subsectioncsvfiles()
            procto_download_candexamgroupcsvfiles()
            ' A database that would not open leaves con as Nothing. Stopping here leaves the
            ' half-built folder for butok_Click to delete.
            procto_addnotestodb(strnotesfname)
            If con Is Nothing Then
                blnexp = False
                Me.Cursor = Cursors.Default
                Return
            End If

            ' notes.enc is always written; notespass.enc is written only when an export password
            ' was given.
            create_textfile_fornotesenc()
            If exportpass <> "" Then
                create_textfile_fornotespass()

            End If
            Dim blnconfigfileexists As Boolean = check_configfileexists()
            If blnconfigfileexists = True Then
                proctocopy_configfile(strnotesfname)
            End If
            Dim blnftpfileexists As Boolean = check_ftplogingfile_exists()
            If blnftpfileexists = True Then
                Call proctocopy_ftploginfile(strnotesfname)
            End If
            ' The database is released before ConvertDatabase works on the folder and the folder
            ' is copied for zipping.
            If Not (con Is Nothing) Then
                If con.State = ConnectionState.Open Then
                    con.Close()
                End If
                con = Nothing
            End If
            Dim objconverter As New dllConvertDBLesson.LessonDatabaseConverter
            objconverter.ConvertDatabase(strnotesfolderpath)
            ' A chosen D:\Exports gives D:\Exports\Physics_031522.zip. An old zip is deleted
            ' because ZipFile.CreateFromDirectory fails when the destination exists.
            Dim strzipfile As String = strbrowsepath + "\" + strnotesfname + ".zip"
            If File.Exists(strzipfile) Then File.Delete(strzipfile)
            ' The folder is copied to the temp path and zipped from there. GetTempPath ends with a
            ' separator, so plain concatenation gives a valid folder path.
            Dim directoryToZip = Path.GetTempPath() & strnotesfname
            My.Computer.FileSystem.CopyDirectory(App_path() & "\" & strnotesfname, directoryToZip, True)
            Dim destinationDirectory = strzipfile

            If Directory.Exists(directoryToZip) Then
                ZipFile.CreateFromDirectory(directoryToZip, destinationDirectory)
            Else
                MsgBox("Exam folder doesn't exist", vbInformation, "Export content")
                blnexp = False
                Me.Cursor = Cursors.Default
                Return

            End If
            Dim di2 As New DirectoryInfo(directoryToZip)
            If di2.Exists Then
                di2.Delete(True)
            End If
            Dim strauthsource As String = destinationDirectory
            Dim strauthtarget As String = destinationDirectory
            ' The .zip is renamed to .auth in place. An existing .auth is deleted first because
            ' File.Move fails when the target exists.
            strauthtarget = strauthtarget.Replace(".zip", ".auth")
            If File.Exists(strauthtarget) = True Then
                File.Delete(strauthtarget)
            End If
            File.Move(strauthsource, strauthtarget)
            ' The success message appears only when the FTP upload returns True; the local .auth
            ' stays either way.
            If upload_exportfileto_ftp(strauthtarget, strnotesfname) Then
                MsgBox("Auth file for content is exported to selected location and also uploaded to following FTP path" & vbCrLf & struploadedpath & " and for your reference FTP path for auth file is copied to clipboard", vbInformation, "Export content")
            End If

            ' The working folder and connection are cleaned up before closing; the temp copy was
            ' already removed above.
            procto_delete_folder(strnotesfname)
            If Not (con Is Nothing) Then
                If con.State = ConnectionState.Open Then
                    con.Close()
                End If
                con = Nothing
            End If
            Me.Cursor = Cursors.Default

            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Writes the single line of notes.enc as "&lt;name&gt;_&lt;admin
    ''' name&gt;_&lt;dd-MM-yy&gt;_v&lt;version&gt;": subject "Physics" with version "1.0" gives
    ''' "Physics_&lt;admin name&gt;_dd-MM-yy_v1.0".
    ''' </summary>
    Private Sub create_textfile_fornotesenc()
        Dim strexpdatetime, strreadstring, strexamname, struniquename, strmodtext As String
        strmodtext = ""
        strreadstring = ""
        strexamname = ""
        strexpdatetime = ""
        struniquename = functoextract_filename()
        ' For the "allcontent" level, the name comes from the file name's first part instead of
        ' the subject.
        If strlvlname = "allcontent" Then
            strexamname = struniquename + "_" + gstradminname
        Else
            strexamname = strlvlname + "_" + gstradminname
        End If
        strexpdatetime = Format(Date.Now, "dd-MM-yy")
        strexamname = strexamname + "_" + strexpdatetime

        ' The old line is read before the file is emptied below, since afterwards it would be
        ' gone.
        strreadstring = proctoreadfromfile()


        Dim strfoldpath As String
        strfoldpath = App_path() & "\" & strnotesfname
        Dim path As String = strfoldpath + "\notes.enc"

        If Not (File.Exists(path)) Then
            Dim fs As FileStream = File.Create(path)
            fs.Dispose()
            Dim sw As New StreamWriter(path, True)
            strmodtext = strexamname + "_v" + expversnum
            sw.WriteLine(strmodtext)
            sw.Close()
        Else
            File.WriteAllText(path, "")
            Dim sw As New StreamWriter(path, True)
            Dim words() As String = Split(strreadstring, "_")
            ' An existing file keeps its first three "_" parts and gets the new version, so
            ' "Physics_X_dd-MM-yy_v1.0" with version 2.0 becomes "Physics_X_dd-MM-yy_v2.0". Text
            ' with no underscore writes an empty line.
            If UBound(words) > 0 Then
                strmodtext = words(0) + "_" + words(1) + "_" + words(2) + "_v" + expversnum
            End If
            sw.WriteLine(strmodtext)
            sw.Close()
        End If
    End Sub


    ''' <summary>
    ''' Returns the part of strnotesfname before the first underscore. "Physics_031522" gives
    ''' "Physics", but "My_Notes_031522" gives "My", since the file name may itself contain
    ''' underscores.
    ''' </summary>
    Private Function functoextract_filename() As String


        Dim words() As String = Split(strnotesfname, "_")
        Dim strtempname As String
        If UBound(words) > 0 Then
            strtempname = words(0)
        End If
        functoextract_filename = strtempname
    End Function
    ''' <summary>
    ''' Returns notes.enc's text with carriage returns and all spaces removed. The line feed from
    ''' WriteLine stays at the end, inside the last "_" part, which create_textfile_fornotesenc
    ''' discards.
    ''' </summary>
    Private Function proctoreadfromfile() As String
        Dim strreadstring, strfoldernename As String

        strreadstring = ""
        strfoldernename = App_path() & "\" & strnotesfname
        Dim strencpath As String = strfoldernename + "\notes.enc"
        Dim strencfile As String = Path.Combine(strfoldernename, Path.GetFileName(strencpath))
        If File.Exists(strencfile) Then
            strreadstring = File.ReadAllText(strencfile)
        End If
        If strreadstring <> "" Then
            strreadstring = Replace(strreadstring, vbCr, "")
            strreadstring = strreadstring.Replace(" ", "")
            strreadstring = Trim_spaces(strreadstring)
            proctoreadfromfile = strreadstring
        End If
        proctoreadfromfile = strreadstring
    End Function

    ''' <summary>
    ''' Collapses runs of spaces to one: "a  b   c" gives "a b c", and a leading space survives as a
    ''' single space.
    ''' </summary>
    Private Function Trim_spaces(query As String) As String
        If query <> "" Then
            Dim qArr() As String = Split(query, " ")
            Dim totCnt As Integer = UBound(qArr)
            Dim cleanQuery = qArr(0)
            For i As Integer = 1 To totCnt
                If qArr(i) <> "" Then
                    cleanQuery += " " & qArr(i)
                End If
            Next
            Return cleanQuery
        End If
    End Function
    ''' <summary>
    ''' The file is emptied or created, then gets one line: exportpass passed through base64Encode.
    ''' The global exportpass keeps that encoded form until butok_Click clears it.
    ''' </summary>
    Private Sub create_textfile_fornotespass()
        Dim strfoldernename As String
        strfoldernename = App_path() & "\" & strnotesfname
        Dim path As String = strfoldernename + "\notespass.enc"
        If Not (File.Exists(path)) Then
            Dim fs As FileStream = File.Create(path)
            fs.Dispose()

        Else
            File.WriteAllText(path, "")
        End If
        Dim sw As New StreamWriter(path, True)

        exportpass = base64Encode(exportpass)
        sw.WriteLine(exportpass)
        sw.Close()
    End Sub
    Private Function check_configfileexists() As Boolean
        Dim strfilename, strconffile As String
        strfilename = "config.inc"
        strconffile = App_programdatapath() & "\" & strfilename
        If File.Exists(strconffile) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' config.inc from App_programdatapath is copied into the working folder, overwriting any copy
    ''' there, so the package carries the current settings.
    ''' </summary>
    Private Sub proctocopy_configfile(ByVal strfoldername As String)
        Dim strfilename, strconffile, tarpath As String
        strfilename = "config.inc"
        strconffile = App_programdatapath() & "\" & strfilename
        tarpath = App_path() & "\" & strfoldername
        If Not Directory.Exists(tarpath) Then
            Directory.CreateDirectory(tarpath)
        End If

        Dim file As New IO.FileInfo(strconffile)
        file.CopyTo(Path.Combine(tarpath, file.Name), True)

    End Sub

    ''' <summary>
    ''' Prepares the working folder: it is created if new, otherwise its top-level files are deleted
    ''' and subfolders kept. Then every imagefiles file whose extension is exactly ".mdb" is copied
    ''' in; procto_accdatabase1 later opens author_db.mdb from here.
    ''' </summary>
    Private Sub procto_copy_dbfromimagefilesfolder(ByVal strnfname As String)
        Dim srcdtpath, tardtpath, tarpath, strext As String
        srcdtpath = App_path() & "\imagefiles\"
        tarpath = App_path() & "\" & strnfname

        If Not Directory.Exists(tarpath) Then
            Directory.CreateDirectory(tarpath)
        Else
            For Each strfile As String In System.IO.Directory.GetFiles(tarpath)
                tardtpath = Path.Combine(tarpath, Path.GetFileName(strfile))
                If (File.Exists(tardtpath)) Then
                    File.Delete(tardtpath)
                End If
            Next
        End If

        For Each strfile As String In Directory.GetFiles(srcdtpath)
            Dim tardtfilpath = Path.Combine(tarpath, Path.GetFileName(strfile))
            strext = Path.GetExtension(strfile)
            If strext = ".mdb" Then
                If Not (File.Exists(tardtfilpath)) Then
                    File.Copy(strfile, tardtfilpath)
                ElseIf File.Exists(tardtfilpath) Then
                    File.Delete(tardtfilpath)
                    File.Copy(strfile, tardtfilpath)
                End If

            End If
        Next

    End Sub



    ''' <summary>
    ''' Fetches User&lt;owner&gt;_NotesFiles/Notes.csv over HTTP into App_path. The old copy is
    ''' deleted first because GetFile opens the target with OpenOrCreate, which doesn't shorten an
    ''' existing file. With the network down nothing is fetched and no old copy remains.
    ''' </summary>
    Private Sub procto_download_notesfiles()
        Dim struri, strfilename, strfoldername As String
        strfoldername = ""
        strfilename = ""
        struri = ""
        strfoldername = "User" + stradminid + "_NotesFiles"
        struri = gserverurl + "/" & strfoldername + "/" + "Notes.csv"
        strfilename = App_path() & "\" & "Notes.csv"
        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then
            GetFile(struri, strfilename)
        End If
    End Sub


    ''' <summary>
    ''' Order: open the package database, import the CSVs, write the Admin user and exam name, then
    ''' mark chosen notes for a module export, which needs the notes and categories already
    ''' imported. After that the notes CSVs are deleted, and last the files are downloaded, which
    ''' reads the selected flags.
    ''' </summary>
    Private Sub procto_addnotestodb(ByVal strnotefname As String)
        procto_accdatabase1(strnotefname)
        If con Is Nothing Then Exit Sub
        insertinto_Notes_table()
        insertinto_Notes_category_table()
        insertinto_candidates_table()
        insertinto_groups_table()
        insertinto_section_table()
        insertinto_subsection_table()
        insertinto_examgroup_table()

        procto_update_adminid_insinguserlogin()
        procto_update_adminconf_table()
        update_table_notes()
        procto_delete_csvfiles()

        fetch_imagefiles(strnotesfname)

    End Sub
    ''' <summary>
    ''' The Jet text driver reads a CSV in App_path as a table ([Text;DATABASE=folder].[file]) and
    ''' maps its header columns SrNo, Title, Notes, Type, L1, L2, L3 onto Tbl_Notes. Rows are
    ''' appended to what the copied database already holds.
    ''' </summary>
    Private Sub insertinto_Notes_table()
        Dim apppath As String = App_path()
        Dim tablename As String = "Notes.csv"
        Dim cmd As New OleDb.OleDbCommand("insert into Tbl_Notes(notes_ind,notes_title,notes_cont,notes_type,l1id,l2id,l3id) select SrNo,Title,Notes,Type,L1,L2,L3 from [Text;DATABASE=" & apppath & "].[" & tablename & "]", con)
        cmd.ExecuteNonQuery()

    End Sub
    Private Sub insertinto_Notes_category_table()
        Dim apppath As String = App_path()
        Dim tablename As String = "NotesCategories.csv"
        Dim cmd As New OleDb.OleDbCommand("insert into Tbl_Notes_category(notes_ind,notes_catname,notes_type,l1id,l2id) select SrNo,Name,Type,L1,L2 from [Text;DATABASE=" & apppath & "].[" & tablename & "]", con)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Walks Tbl_Notes. A module export ("st") handles only rows whose selected flag is true; a
    ''' whole-subject export ("mt") handles every row. Rows of the listed types get their file
    ''' downloaded into the working folder, and HTML files are then scanned for images.
    ''' </summary>
    Private Sub fetch_imagefiles(ByVal strfoldername As String)
        Dim strsql, strexhibitpath, strtype As String
        Dim blnsel As Boolean
        strsql = "select * from Tbl_Notes"
        Dim cmd As New OleDb.OleDbCommand(strsql, con)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
        While dr.Read = True
            strexhibitpath = dr("notes_cont")
            strtype = dr("notes_type")
            blnsel = CBool(dr("selected"))


            If gstrexportmode = "st" Then
                If blnsel = True Then
                    Select Case strtype
                        ' For example, notes_cont "ch1.html" of type "HTML" for owner 7 comes from
                        ' gserverurl/User7_NotesFiles/HTML/ch1.html into <working
                        ' folder>\ch1.html.
                        Case "HTML", "PDF", "TEXT", "DOC", "PPT", "IMAGE", "DOCX", "XLSX", "RTF", "MEDIA", "ODT", "ODP", "ODS"
                            procto_download_imagefile(strexhibitpath, strnotesfname, strtype)
                    End Select
                    If strtype = "HTML" Then
                        Call functoextractimage_fromhtmlfile(strexhibitpath, strtype)
                    End If
                End If
            ElseIf gstrexportmode = "mt" Then
                Select Case strtype
                    Case "HTML", "PDF", "TEXT", "DOC", "PPT", "IMAGE", "DOCX", "XLSX", "RTF", "MEDIA", "ODT", "ODP", "ODS"
                        procto_download_imagefile(strexhibitpath, strnotesfname, strtype)
                End Select
                If strtype = "HTML" Then
                    Call functoextractimage_fromhtmlfile(strexhibitpath, strtype)
                End If
            End If


        End While
        dr.Close()
    End Sub
    ''' <summary>
    ''' The server path is the file's type folder plus notes_cont. The local target must stay inside
    ''' the working folder; otherwise the file is skipped.
    ''' </summary>
    Private Sub procto_download_imagefile(ByVal strexhibitpath As String, ByVal strfoldername As String, ByVal strtype As String)
        Dim strtargetfname, strsourcepath, strsubfolder As String
        strsourcepath = ""
        strtargetfname = ""
        strsubfolder = ""
        If gstrmode = "1" Then
            strsubfolder = "User" + gstrcandid + "_NotesFiles"
        ElseIf gstrmode = "2" Then
            strsubfolder = "User" + gstradminid + "_NotesFiles"
        End If
        strsourcepath = gserverurl + "/" & strsubfolder + "/" + strtype + "/" + strexhibitpath

        strtargetfname = functoret_pathinfolder(App_path() & "\" & strfoldername, strexhibitpath)
        If strtargetfname = "" Then
            Exit Sub
        End If
        If checkfor_fileexists(strtargetfname) = True Then
            procto_delete_file(strtargetfname)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then
            GetFile(strsourcepath, strtargetfname)
        End If


    End Sub


    ''' <summary>
    ''' Returns the full path of strrelpath under strbasefolder, or "" when it resolves outside the
    ''' base or is malformed. With base C:\App\P_1, "img\a.png" gives C:\App\P_1\img\a.png and
    ''' "..\a.png" gives "". The added trailing separator stops a sibling such as C:\App\P_10 from
    ''' counting as inside C:\App\P_1.
    ''' </summary>
    Private Function functoret_pathinfolder(ByVal strbasefolder As String, ByVal strrelpath As String) As String
        Try
            Dim strbase As String = Path.GetFullPath(strbasefolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim strfull As String = Path.GetFullPath(strbasefolder & "\" & strrelpath)
            If strfull.StartsWith(strbase, StringComparison.OrdinalIgnoreCase) Then
                Return strfull
            End If
        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Only the two notes CSVs are removed; the other CSVs stay in App_path until the next export
    ''' replaces them.
    ''' </summary>
    Private Sub procto_delete_csvfiles()
        Dim strfilename As String
        strfilename = App_path() & "/" & "Notes.csv"
        If System.IO.File.Exists(strfilename) Then
            System.IO.File.Delete(strfilename)
        End If
        strfilename = App_path() & "/" & "NotesCategories.csv"
        If System.IO.File.Exists(strfilename) Then
            System.IO.File.Delete(strfilename)
        End If
    End Sub

    ''' <summary>
    ''' Points the shared con at author_db.mdb inside the given working folder. On failure it shows
    ''' a message and leaves con as Nothing, which procto_addnotestodb and procto_zipfilesandfolders
    ''' check.
    ''' </summary>
    Private Sub procto_accdatabase1(ByVal strfoldername As String)
        Try
            con = New OleDb.OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\" & strfoldername & "\" & "author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=<db-password>")
            con.Open()


        Catch ex As Exception
            MsgBox("Connection failed", vbInformation, "Export content")
            con = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Same pattern for NotesCategories.csv, the source of Tbl_Notes_category.
    ''' </summary>
    Private Sub procto_download_notescategory()
        Dim struri, strfilename, strfoldername As String
        strfilename = ""
        struri = ""
        strfoldername = ""
        Dim strfptpath As String = functoretfinalftppath()

        strfoldername = "User" + stradminid + "_NotesFiles"
        struri = gserverurl + "/" & strfoldername + "/" + "NotesCategories.csv"
        strfilename = App_path() & "\" & "NotesCategories.csv"
        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then

            GetFile(struri, strfilename)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for Cand_Details.csv; the group, section, subsection and exam-group CSVs below
    ''' follow it too.
    ''' </summary>
    Private Sub procto_download_candcsvfiles()
        Dim struri, strfilename, strfoldername As String
        strfilename = ""
        struri = ""
        strfoldername = ""
        strfoldername = "User" + stradminid + "_NotesFiles"
        struri = gserverurl + "/" & strfoldername + "/" + "Cand_Details.csv"
        strfilename = App_path() & "\" & "Cand_Details.csv"
        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then
            GetFile(struri, strfilename)
        End If
    End Sub
    Private Sub procto_download_groupcsvfiles()
        Dim struri, strfilename, strfoldername As String
        strfilename = ""
        struri = ""
        strfoldername = ""
        strfoldername = "User" + stradminid + "_NotesFiles"
        struri = gserverurl + "/" & strfoldername + "/" + "group_details.csv"
        strfilename = App_path() & "\" & "group_details.csv"
        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then
            GetFile(struri, strfilename)
        End If

    End Sub
    Private Sub procto_download_sectioncsvfiles()
        Dim struri, strfilename, strfoldername As String
        strfilename = ""
        struri = ""
        strfoldername = ""
        strfoldername = "User" + stradminid + "_NotesFiles"
        struri = gserverurl + "/" & strfoldername + "/" + "section_details.csv"
        strfilename = App_path() & "\" & "section_details.csv"
        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then
            GetFile(struri, strfilename)
        End If

    End Sub
    Private Sub procto_download_subsectioncsvfiles()
        Dim struri, strfilename, strfoldername As String
        strfilename = ""
        struri = ""
        strfoldername = ""
        strfoldername = "User" + stradminid + "_NotesFiles"
        struri = gserverurl + "/" & strfoldername + "/" + "subsection_details.csv"
        strfilename = App_path() & "\" & "subsection_details.csv"
        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then
            GetFile(struri, strfilename)
        End If

    End Sub
    Private Sub procto_download_candexamgroupcsvfiles()
        Dim struri, strfilename, strfoldername As String
        strfilename = ""
        struri = ""
        strfoldername = ""
        strfoldername = "User" + stradminid + "_NotesFiles"
        struri = gserverurl + "/" & strfoldername + "/" + "Tbl_Examgrouplink.csv"
        strfilename = App_path() & "\" & "Tbl_Examgrouplink.csv"
        If checkfor_fileexists(strfilename) = True Then
            procto_delete_file(strfilename)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then
            GetFile(struri, strfilename)
        End If

    End Sub

    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim exists As Boolean
        If System.IO.File.Exists(strfname) Then
            exists = True
        End If
        Return exists
    End Function

    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)

        End If
    End Sub
    ''' <summary>
    ''' Saves an HTTP GET to newFile. It reads into a 20,000,001-byte buffer (VB array bounds are
    ''' inclusive), writes the buffer out each time it fills, and writes the remainder at the end: a
    ''' 30,000,000-byte body gives one full write, then 9,999,999 bytes. Any error is only shown in
    ''' a message box, so callers carry on with a missing or partial file.
    ''' </summary>
    Private Sub GetFile(ByVal filename As String, ByVal newFile As String)
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Dim IPHostRequest As HttpWebRequest = CType(WebRequest.Create(filename), HttpWebRequest)
        Try
            Dim IPHostResponse As HttpWebResponse = CType(IPHostRequest.GetResponse(), HttpWebResponse)
            Dim iphoststream As Stream = IPHostResponse.GetResponseStream
            Dim byBuffer(20000000) As Byte
            Dim iBytesToRead As Integer = byBuffer.Length
            Dim iTotalBytesRead As Integer = 0
            Using FS As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            While iBytesToRead > 0
                Dim iBytesReadThisRead As Integer = iphoststream.Read(byBuffer, iTotalBytesRead, iBytesToRead)
                If iBytesReadThisRead = 0 Then
                    Exit While
                End If

                iTotalBytesRead += iBytesReadThisRead
                iBytesToRead -= iBytesReadThisRead
                If iBytesToRead = 0 Then
                    FS.Write(byBuffer, 0, iTotalBytesRead)
                    iTotalBytesRead = 0
                    iBytesToRead = byBuffer.Length
                End If
            End While

            FS.Write(byBuffer, 0, iTotalBytesRead)
            iphoststream.Close()
            FS.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Splits "id#name": "12#Admin" sets gstradminid to "12" and gstradminname to "Admin". A reply
    ''' without '#' leaves both unchanged.
    ''' </summary>
    Private Sub procto_extractadmin_details(ByVal stradmindetails As String)
        Dim words() As String = Split(stradmindetails, "#")
        If UBound(words) > 0 Then
            gstradminid = words(0)
            gstradminname = words(1)
        End If

    End Sub
    Private Sub procto_export_allnotes()
        Dim strop As String
        strop = "21"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim uri1 As Uri
                Dim responseStream As System.IO.Stream = Nothing
                uri1 = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                Dim req As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData As String = ""
                If gstrmode = "1" Then
                    postData += "&op=" + strop + "&adminid=" + gstrcandid
                ElseIf gstrmode = "2" Then
                    postData += "&op=" + strop + "&adminid=" + gstradminid
                End If
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                Select Case responseFromServer
                    Case "0"
                        Exit Sub
                End Select
                reader.Close()
                dataStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Posts op 22 with the owner id and the subject's L1 id, before butok_Click builds the
    ''' package. A "0" reply returns early, any other reply is ignored, and network errors are
    ''' swallowed.
    ''' </summary>
    Private Sub procto_export_subjectwise()
        Dim strop As String = "22"
        Dim strsubjectid As String = fetch_subjectid(cbosubject.Text)
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim uri1 As Uri
                Dim responseStream As System.IO.Stream = Nothing
                uri1 = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                Dim req As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData As String = ""
                If gstrmode = "1" Then
                    postData += "&op=" + strop + "&adminid=" + gstrcandid + "&L1Id=" + strsubjectid
                ElseIf gstrmode = "2" Then
                    postData += "&op=" + strop + "&adminid=" + gstradminid + "&L1Id=" + strsubjectid
                End If

                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                Select Case responseFromServer
                    Case "0"
                        Exit Sub
                End Select
                reader.Close()
                dataStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Looks up an id by name (op 5, Type L1). A "0" reply, no network or an exception leaves the
    ''' result Nothing, which then goes into the caller's post as an empty value.
    ''' </summary>
    Private Function fetch_subjectid(ByVal strsubject As String) As String
        Dim strop As String = "5"
        Dim strtype As String = "L1"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim uri1 As Uri
                Dim responseStream As System.IO.Stream = Nothing
                uri1 = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                Dim req As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData As String = ""
                If gstrmode = "1" Then
                    postData += "&op=" + strop + "&adminid=" + gstrcandid + "&Name=" + strsubject + "&Type=" + strtype
                ElseIf gstrmode = "2" Then
                    postData += "&op=" + strop + "&adminid=" + gstradminid + "&Name=" + strsubject + "&Type=" + strtype
                End If
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                Select Case responseFromServer
                    Case "0"
                        Exit Function

                    Case Else
                        fetch_subjectid = responseFromServer


                End Select
                reader.Close()
                dataStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Both branches mark the key handled, so typing is blocked entirely. With Delete stopped in
    ''' KeyDown, the list changes only by picking an item; the other pickers use the same pair of
    ''' handlers.
    ''' </summary>
    Private Sub cbonotes_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbonotes.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub cbonotes_KeyDown(sender As Object, e As KeyEventArgs) Handles cbonotes.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    Private Sub cbosubject_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbosubject.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub cbosubject_KeyDown(sender As Object, e As KeyEventArgs) Handles cbosubject.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    Private Sub cbotopic_KeyDown(sender As Object, e As KeyEventArgs) Handles cbotopic.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    Private Sub cbotopic_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbotopic.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub cbosubtopic_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbosubtopic.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub cbosubtopic_KeyDown(sender As Object, e As KeyEventArgs) Handles cbosubtopic.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A subject must be selected, and the file name must be 1 to 25 letters, digits, hyphens,
    ''' underscores or spaces: "Unit-1 Notes" passes and "Notes.v2" fails on the period. With the
    ''' "_hhmmss" suffix, the working folder name is at most 32 characters.
    ''' </summary>
    Private Function validate_export_notes() As Boolean
        validate_export_notes = True

        Dim iTotalCount As Integer = cbosubject.SelectedIndex
        If iTotalCount = -1 Then
            MsgBox("Please select Level1", vbInformation, "Export content")
            Return False
        End If

        If txtfilename.Text = "" Then
            MsgBox("File name cannot be blank.", vbInformation, "Export content")
            Return False
        Else

            If Not Len(txtfilename.Text) > 0 Then
                MsgBox("Filename cannot be blank", vbInformation, "Export content")
                txtfilename.Focus()
                Return False
            Else
                If Len(txtfilename.Text) > 25 Then
                    MsgBox("Filename length cannot be more than 25 characters", vbInformation, "Export content")
                    txtfilename.Focus()
                    Return False
                Else
                    If (validate_exportfname(txtfilename.Text) = False) Then
                        MsgBox("Enter valid file name, alphanumeric character,hyphen,undescore and space allowed", vbInformation, "Export content")
                        txtfilename.Focus()
                        Return False
                    End If
                End If
            End If
        End If

    End Function
    ''' <summary>
    ''' The version may hold only digits and periods, must not start with a period, and may have at
    ''' most one period: "1.0" and "2" pass, ".5" and "1.2.3" fail; it is stored in expversnum. A
    ''' password, if any, is 6 to 10 letters, digits or - _ $ # @ and is stored in exportpass. A
    ''' failure clears that box and refocuses it.
    ''' </summary>
    Private Function validate_exortpassandversion() As Boolean
        Dim k As Integer
        validate_exortpassandversion = True
        If txtversnum.Text <> "" Then
            If validate_versionnumber(txtversnum.Text) = False Then
                MsgBox("Enter valid version number numeric and period is allowed", vbInformation, "Export content")
                validate_exortpassandversion = False
                txtversnum.Text = ""
                txtversnum.Focus()
                Exit Function
            Else
                If check_number_notenetred() = False Then
                    MsgBox("Enter valid version number numeric and period is allowed", vbInformation, "Export content")
                    validate_exortpassandversion = False
                    txtversnum.Text = ""
                    txtversnum.Focus()
                    Exit Function
                Else

                    If Me.CountCharacter(txtversnum.Text, "."c) > 1 Then
                        MsgBox("Enter valid version number numeric and period is allowed", vbInformation, "Export content")
                        validate_exortpassandversion = False
                        txtversnum.Text = ""
                        txtversnum.Focus()
                        Exit Function
                    Else
                        expversnum = txtversnum.Text
                    End If
                End If
            End If
        End If
        If txtexppassword.Text <> "" Then
            If validate_exportpass(txtexppassword.Text) = False Then
                MsgBox("Enter valid export password,minimum 6 characters,alphanumeric characters allowed", vbInformation, "Export content")
                validate_exortpassandversion = False
                txtexppassword.Text = ""
                txtexppassword.Focus()
                Exit Function

            Else
                k = Len(txtexppassword.Text)
                If k < 6 Then
                    MsgBox("Password length should be 6 characters.", vbInformation, "Export content")
                    validate_exortpassandversion = False
                    txtexppassword.Text = ""
                    txtexppassword.Focus()
                    Exit Function
                ElseIf k > 10 Then
                    MsgBox("Password length should be 10 characters.", vbInformation, "Export content")
                    validate_exortpassandversion = False
                    txtexppassword.Text = ""
                    txtexppassword.Focus()
                    Exit Function
                Else
                    exportpass = txtexppassword.Text
                End If
            End If
        End If
    End Function
    Private Function check_number_notenetred() As Boolean
        Dim strtmpstring As String
        Dim k As Integer

        strtmpstring = txtversnum.Text
        ' InStr is 1-based, so 1 means the text starts with a period; 0 (no period) is accepted.
        k = InStr(strtmpstring, ".")

        If k = 1 Then
            check_number_notenetred = False
        Else
            check_number_notenetred = True
        End If
        Return check_number_notenetred
    End Function
    ''' <summary>
    ''' Walks the text one character at a time from the left and stops at the first character
    ''' outside the allowed set. An empty string never enters the loop and returns False.
    ''' </summary>
    Private Function validate_exportpass(ByVal strtmpvalue As String) As Boolean
        validate_exportpass = False
        Dim intptr, ch As Integer

        Dim strtext As String
        Dim strtmpstr As String
        strtmpstr = strtmpvalue
        Dim Blnvalidinput As Boolean
        For intptr = 1 To Len(strtmpvalue)
            strtext = Microsoft.VisualBasic.Left(strtmpstr, 1)
            ch = Asc(strtext)
            If (ch >= 48 And ch <= 57) Or (ch >= 65 And ch <= 90) Or (ch >= 97 And ch <= 122) Or (ch = 45) _
            Or (ch = 95) Or (ch = 36) Or (ch = 35) Or (ch = 64) Then
                Blnvalidinput = True
            Else
                Blnvalidinput = False
                Exit For
            End If

            strtmpstr = Microsoft.VisualBasic.Right((strtmpstr), Len(strtmpstr) - 1)
        Next
        validate_exportpass = False
        If Blnvalidinput = True Then
            validate_exportpass = True
        End If
    End Function
    ''' <summary>
    ''' Same walk as validate_exportpass, but the allowed set swaps $ # @ for the space.
    ''' </summary>
    Private Function validate_exportfname(ByVal strtmpvalue As String) As Boolean
        validate_exportfname = False
        Dim intptr, ch As Integer

        Dim strtext As String
        Dim strtmpstr As String
        strtmpstr = strtmpvalue
        Dim Blnvalidinput As Boolean
        For intptr = 1 To Len(strtmpvalue)
            strtext = Microsoft.VisualBasic.Left(strtmpstr, 1)
            ch = Asc(strtext)
            If (ch >= 48 And ch <= 57) Or (ch >= 65 And ch <= 90) Or (ch >= 97 And ch <= 122) Or (ch = 45) _
            Or (ch = 95) Or (ch = 32) Then
                Blnvalidinput = True
            Else
                Blnvalidinput = False
                Exit For
            End If

            strtmpstr = Microsoft.VisualBasic.Right((strtmpstr), Len(strtmpstr) - 1)
        Next
        If Blnvalidinput = True Then
            validate_exportfname = True
        End If


    End Function
    Private Function CountCharacter(ByVal value As String, ByVal ch As Char) As Integer
        Dim cnt As Integer = 0
        For Each c As Char In value
            If c = ch Then
                cnt = cnt + 1
            End If
        Next
        Return cnt
    End Function
    ''' <summary>
    ''' Like "*[!0-9.]*" matches when any character is neither a digit nor a period, so a match
    ''' means the version is invalid.
    ''' </summary>
    Private Function validate_versionnumber(ByVal strtmpstring As String) As Boolean
        If strtmpstring Like "*[!0-9.]*" = False Then
            validate_versionnumber = True
        Else
            validate_versionnumber = False
        End If

    End Function
    ''' <summary>
    ''' Fetches all Level1 names (op 6, Type L1). A "0" reply or no network returns without touching
    ''' the list, while an exception still falls through to fill_subjectdetails.
    ''' </summary>
    Private Sub fetch_subjectdetails()
        Dim strop As String = "6"
        Dim strtype As String = "L1"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim uri1 As Uri
                Dim responseStream As System.IO.Stream = Nothing
                uri1 = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                Dim req As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData As String = ""
                If gstrmode = "1" Then
                    postData += "&op=" + strop + "&adminid=" + gstrcandid + "&Type=" + strtype
                ElseIf gstrmode = "2" Then
                    postData += "&op=" + strop + "&adminid=" + gstradminid + "&Type=" + strtype
                End If
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                Select Case responseFromServer
                    Case "0"
                        Exit Sub
                    Case Else
                        strsubjectnames = responseFromServer


                End Select
                reader.Close()
                dataStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        fill_subjectdetails()
    End Sub
    ''' <summary>
    ''' Parses strsubjectnames. With two or more '#' parts the last part is skipped, so a trailing
    ''' '#' adds no empty entry: "Math#Physics#" adds Math and Physics. A single name without '#' is
    ''' added alone. "[SELECT]" is shown as text only, so SelectedIndex stays -1 until a real pick.
    ''' </summary>
    Private Sub fill_subjectdetails()
        cbosubject.Items.Clear()
        cbosubject.Text = ""
        If strsubjectnames <> "" Then
            Dim words() As String = Split(strsubjectnames, "#")
            If UBound(words) > 0 Then
                For knt As Integer = 0 To UBound(words) - 1
                    cbosubject.Items.Add(words(knt))
                Next
            ElseIf UBound(words) = 0 Then
                cbosubject.Items.Add(words(0))

            End If
            cbosubject.Text = "[SELECT]"
        End If
    End Sub

    Private Sub procto_export_subjectandtopic()
        Dim strop As String = "23"
        Dim strsubjectid As String = fetch_subjectid(cbosubject.Text)
        Dim strtopicid As String = fetch_topicid(cbotopic.Text)
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim uri1 As Uri
                Dim responseStream As System.IO.Stream = Nothing
                uri1 = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                Dim req As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData As String = ""
                If gstrmode = "1" Then
                    postData += "&op=" + strop + "&adminid=" + gstrcandid + "&L1Id=" + strsubjectid + "&L2Id=" + strtopicid
                ElseIf gstrmode = "2" Then
                    postData += "&op=" + strop + "&adminid=" + gstradminid + "&L1Id=" + strsubjectid + "&L2Id=" + strtopicid
                End If
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                Select Case responseFromServer
                    Case "0"
                        Exit Sub
                End Select
                reader.Close()
                dataStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Looks up a topic id (op 5, Type L2), posting cbotopic.Text as the name. Failures behave as
    ''' in fetch_subjectid.
    ''' </summary>
    Private Function fetch_topicid(ByVal strtopic As String) As String
        Dim strop As String = "5"
        Dim strtype As String = "L2"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim uri1 As Uri
                Dim responseStream As System.IO.Stream = Nothing
                uri1 = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                Dim req As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData As String = ""
                If gstrmode = "1" Then
                    postData += "&op=" + strop + "&adminid=" + gstrcandid + "&Name=" + cbotopic.Text + "&Type=" + strtype
                ElseIf gstrmode = "2" Then
                    postData += "&op=" + strop + "&adminid=" + gstradminid + "&Name=" + cbotopic.Text + "&Type=" + strtype
                End If
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                Select Case responseFromServer
                    Case "0"
                        Exit Function

                    Case Else
                        fetch_topicid = responseFromServer


                End Select
                reader.Close()
                dataStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

        End Try
    End Function
    Private Sub procto_export_subjecttopicandsubtopic()
        Dim strop As String = "24"
        Dim strsubjectid As String = fetch_subjectid(cbosubject.Text)
        Dim strtopicid As String = fetch_topicid(cbotopic.Text)
        Dim strsubtopicid As String = fetch_subtopicid(cbosubtopic.Text)
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim uri1 As Uri
                Dim responseStream As System.IO.Stream = Nothing
                uri1 = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                Dim req As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData As String = ""
                If gstrmode = "1" Then
                    postData += "&op=" + strop + "&adminid=" + gstrcandid + "&L1Id=" + strsubjectid + "&L2Id=" + strtopicid + "&L3Id=" + strsubtopicid
                ElseIf gstrmode = "2" Then
                    postData += "&op=" + strop + "&adminid=" + gstradminid + "&L1Id=" + strsubjectid + "&L2Id=" + strtopicid + "&L3Id=" + strsubtopicid
                End If
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                Select Case responseFromServer
                    Case "0"
                        Exit Sub
                End Select
                reader.Close()
                dataStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Function fetch_subtopicid(ByVal strsubtopic As String) As String
        Dim strop As String = "5"
        Dim strtype As String = "L3"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim uri1 As Uri
                Dim responseStream As System.IO.Stream = Nothing
                uri1 = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                Dim req As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData As String = ""
                If gstrmode = "1" Then
                    postData += "&op=" + strop + "&adminid=" + gstrcandid + "&Name=" + strsubtopic + "&Type=" + strtype
                ElseIf gstrmode = "2" Then
                    postData += "&op=" + strop + "&adminid=" + gstradminid + "&Name=" + strsubtopic + "&Type=" + strtype
                End If
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                Select Case responseFromServer
                    Case "0"
                        Exit Function

                    Case Else
                        fetch_subtopicid = responseFromServer


                End Select
                reader.Close()
                dataStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Picking a subject rebuilds the module list from dtnodedtls without contacting the server.
    ''' </summary>
    Private Sub cbosubject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosubject.SelectedIndexChanged
        populate_submodules()
    End Sub
    Private Sub fetch_topicnameforsubject()
        Dim strop As String = "7"
        Dim strtype As String = "L2"
        Dim strsubjectid As String = fetch_subjectid(cbosubject.Text)
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim uri1 As Uri
                Dim responseStream As System.IO.Stream = Nothing
                uri1 = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                Dim req As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData As String = ""
                If gstrmode = "1" Then
                    postData += "&op=" + strop + "&adminid=" + gstrcandid + "&Type=" + strtype + "&L1Id=" + strsubjectid
                ElseIf gstrmode = "2" Then
                    postData += "&op=" + strop + "&adminid=" + gstradminid + "&Type=" + strtype + "&L1Id=" + strsubjectid
                End If
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                strsubjectnames = responseFromServer
                Select Case responseFromServer
                    Case "0"
                        cbotopic.Items.Clear()
                        cbotopic.Text = ""
                        Exit Sub
                    Case Else
                        strsubjectnames = responseFromServer


                End Select
                reader.Close()
                dataStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        fill_topicdetails()
    End Sub
    Private Sub fill_topicdetails()
        cbotopic.Items.Clear()
        cbotopic.Text = ""
        If strsubjectnames <> "" Then
            Dim words() As String = Split(strsubjectnames, "#")
            If UBound(words) > 0 Then
                For knt As Integer = 0 To UBound(words) - 1
                    cbotopic.Items.Add(words(knt))
                Next
            ElseIf UBound(words) = 0 Then
                cbotopic.Items.Add(words(0))

            End If
            If cbotopic.Items.Count > 0 Then
                cbotopic.Text = "[SELECT]"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picking a topic fetches its subtopics. The subject and topic ids are looked up first, so
    ''' three requests run per change.
    ''' </summary>
    Private Sub cbotopic_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbotopic.SelectedIndexChanged
        fetch_subtopicnamefortopic()
    End Sub
    ''' <summary>
    ''' Posts op 8 with Type L3. A "0" reply clears the subtopic box and stops; otherwise the reply
    ''' replaces strsubjectnames and fill_subtopicdetails parses it by the same rules as
    ''' fill_subjectdetails.
    ''' </summary>
    Private Sub fetch_subtopicnamefortopic()
        Dim strop As String = "8"
        Dim strtype As String = "L3"
        Dim strsubjectid As String = fetch_subjectid(cbosubject.Text)
        Dim strtopicid As String = fetch_topicid(cbotopic.Text)
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim uri1 As Uri
                Dim responseStream As System.IO.Stream = Nothing
                uri1 = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                Dim req As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData As String = ""
                If gstrmode = "1" Then
                    postData += "&op=" + strop + "&adminid=" + gstrcandid + "&Type=" + strtype + "&L1Id=" + strsubjectid + "&L2Id=" + strtopicid
                ElseIf gstrmode = "2" Then
                    postData += "&op=" + strop + "&adminid=" + gstradminid + "&Type=" + strtype + "&L1Id=" + strsubjectid + "&L2Id=" + strtopicid
                End If

                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                strsubjectnames = responseFromServer
                Select Case responseFromServer
                    Case "0"
                        cbosubtopic.Items.Clear()
                        cbosubtopic.Text = ""
                        Exit Sub
                    Case Else
                        strsubjectnames = responseFromServer

                End Select
                reader.Close()
                dataStream.Close()
                response.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        fill_subtopicdetails()
    End Sub
    Private Sub fill_subtopicdetails()
        cbosubtopic.Items.Clear()
        cbosubtopic.Text = ""
        If strsubjectnames <> "" Then
            Dim words() As String = Split(strsubjectnames, "#")
            If UBound(words) > 0 Then
                For knt As Integer = 0 To UBound(words) - 1
                    cbosubtopic.Items.Add(words(knt))
                Next
            ElseIf UBound(words) = 0 Then
                cbosubtopic.Items.Add(words(0))

            End If
            If cbosubtopic.Items.Count > 0 Then
                cbosubtopic.Text = "[SELECT]"
            End If
        End If
    End Sub

    Private Sub functoret_imagefile(ByVal strfilename As String, ByVal strnotetype As String)
        Dim strtmpstr, strurl, strurlname As String

        Dim strline As String = ""
        Dim strmatch As String

        strmatch = "IMG src="
        strmatch = Regex.Escape(strmatch)
        Dim strtmpstring As String
        Dim intsrcstart, intsrcend As Integer
        Dim myWords() As String
        Dim Match As Match
        Dim strfolderpath As String = App_path() & "/" & strnotesfname & "/" & strfilename
        If System.IO.File.Exists(strfolderpath) Then
            Dim fs As New FileStream(strfolderpath, FileMode.Open, FileAccess.Read)
            Dim sr As New StreamReader(fs)
            While sr.Peek() <> -1

                strline = sr.ReadLine()
                strline = Trim(strline)
                strline = replace_doublequotes1(strline)
                If strline <> "" Then
                    strtmpstring = Replace(strline, """", "")
                    For Each Match In Regex.Matches(strtmpstring, strmatch, RegexOptions.IgnoreCase)
                        If Match.Index > 0 Then
                            intsrcstart = Match.Index + 8
                            intsrcend = strtmpstring.IndexOf(">", Match.Index)
                            strurl = strtmpstring.Substring(intsrcstart, intsrcend - intsrcstart)
                            myWords = Split(strurl, " ")
                            If UBound(myWords) > 0 Then
                                strtmpstr = myWords(0)

                                strurlname = System.IO.Path.GetFileName(strtmpstr)

                                procto_download_imagefile(strtmpstr, strnotesfname, strnotetype)
                            Else
                                Call procto_download_imagefile(strurl, strnotesfname, strnotetype)
                            End If

                        End If
                    Next
                End If
            End While
            sr.Close()
        End If

    End Sub

    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim str1, str2 As String
        str1 = Chr(34) + Chr(34)
        str2 = Chr(34)
        strtmpstring = Replace(strtmpstring, str1, str2)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Scans a downloaded HTML file in the working folder for images. For each case-insensitive
    ''' "IMG" not at the line's start, it finds the next "SRC" and takes the text up to the closing
    ''' quote. In &lt;img src="pics/a.png"&gt;, IMG is at index 1, SRC at 1-based position 5, k = 9,
    ''' the next quote is at 19, and Substring(8, 11) gives the path with its opening quote, which
    ''' is then removed. The image is fetched from the HTML file's own type folder.
    ''' </summary>
    Private Function functoextractimage_fromhtmlfile(ByVal strfilename As String, ByVal strnotetype As String)
        Dim strurl, strurlname As String

        Dim strline As String = ""
        Dim strmatch As String
        strmatch = "IMG"
        strmatch = Regex.Escape(strmatch)
        Dim strtmpstring As String
        Dim intimgpos, k, endpos As Integer
        Dim Match As Match
        Dim strfoldernename As String = App_path() & "/" & strnotesfname & "/" & strfilename

        If System.IO.File.Exists(strfoldernename) Then
            Dim fs As New FileStream(strfoldernename, FileMode.Open, FileAccess.Read)
            Dim sr As New StreamReader(fs)
            While sr.Peek() <> -1
                strurl = ""
                strline = sr.ReadLine()
                strline = Trim(strline)
                strline = replace_doublequotes1(strline)
                If strline <> "" Then
                    strtmpstring = strline
                    For Each Match In Regex.Matches(strtmpstring, strmatch, RegexOptions.IgnoreCase)
                        ' A match at index 0 is skipped; since lines are trimmed, a tag's "<"
                        ' normally sits before IMG.
                        If Match.Index > 0 Then

                            Dim value As String = strtmpstring.Substring(Match.Index)
                            intimgpos = InStr(value, "SRC", CompareMethod.Text)

                            If intimgpos > 0 Then
                                k = intimgpos + 4
                                endpos = value.IndexOf(Chr(34), k)
                                If endpos > -1 Then
                                    strurl = value.Substring(k - 1, (endpos + 1) - k)
                                    strurl = strurl.Replace(Chr(34), "")
                                    strurlname = System.IO.Path.GetFileName(strurl)

                                    procto_download_imagefile(strurl, strnotesfname, strnotetype)
                                End If
                            End If
                        End If
                    Next
                End If
            End While
            sr.Close()
        End If


    End Function

    Private Sub proctodownload_mediafile(ByVal strexhibitpath As String, ByVal strfoldername As String, ByVal strtype As String)

        Dim strmedsourcepath, strtargetfilname, strsubfldrname As String
        Dim strtmpstr As String = ""
        Dim strfptpath As String = functoretfinalftppath()

        strmedsourcepath = ""
        strtargetfilname = ""
        strsubfldrname = ""
        If gstrmode = "1" Then
            strsubfldrname = "User" + gstrcandid + "_NotesFiles"
        ElseIf gstrmode = "2" Then
            strsubfldrname = "User" + gstradminid + "_NotesFiles"
        End If
        strmedsourcepath = strfptpath + "/" & strsubfldrname + "/" + strtype + "/" + strexhibitpath
        strtargetfilname = functoret_pathinfolder(App_path() & "\" & strfoldername, strexhibitpath)
        If strtargetfilname = "" Then
            Exit Sub
        End If
        If checkfor_fileexists(strtargetfilname) = True Then
            procto_delete_file(strtargetfilname)
        End If
        DownloadFile(strmedsourcepath, strtargetfilname)


    End Sub

    Private Sub DownloadFile(ByVal ftpSourceFilePath As String, ByVal localDestinationFilePath As String)
        Dim ftpStream As IO.Stream = Nothing
        Dim fileStream As IO.FileStream = Nothing
        Dim byteBuffer(2047) As Byte
        Dim bytesSent As Integer = 0
        Dim retry As Integer = 0
        Dim retrycheck As Boolean = False
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Try
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(New Uri(ftpSourceFilePath)), FtpWebRequest)
            request.Proxy = Nothing
            request.UsePassive = True
            request.UseBinary = True
            request.KeepAlive = False

            request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            request.Method = Net.WebRequestMethods.Ftp.DownloadFile
            ftpStream = request.GetResponse.GetResponseStream
            fileStream = New IO.FileStream(localDestinationFilePath, IO.FileMode.Create)
            While True
                bytesSent = ftpStream.Read(byteBuffer, 0, byteBuffer.Length)
                If bytesSent = 0 Then Exit While
                fileStream.Write(byteBuffer, 0, bytesSent)
            End While
            fileStream.Close()
        Catch ex As WebException
            Dim response As FtpWebResponse = CType(ex.Response, FtpWebResponse)
            If response Is Nothing OrElse response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
            ElseIf response.StatusCode = FtpStatusCode.NotLoggedIn Then

                If retry < 3 And gblnftplogincancel = False Then
                    MessageBox.Show(ex.Message)
                Else
                    MsgBox("Login failed or canceled", vbInformation, "login failure")
                    Exit Sub
                End If
            End If
        End Try

    End Sub

    Private Sub oldcode()
        Dim stradmindetails As String
        strlvlname = ""
        blnexp = False
        If txtversnum.Text = "" Then
            txtversnum.Text = "1.0"
            expversnum = txtversnum.Text
        End If
        If validate_export_notes() = False Then
            Exit Sub
        End If
        If validate_exortpassandversion() = False Then
            Exit Sub
        End If
        procto_export_subjectwise()
        strlvlname = cbosubject.Text
        strlvlname = Trim(strlvlname)
        stradmindetails = fetch_adminid_forauthor()
        Call procto_extractadmin_details(stradmindetails)
        If gstrmode = "1" Then
            stradminid = gstrcandid
        ElseIf gstrmode = "2" Then
            stradminid = gstradminid
        End If
        Dim strtime As String = Date.Now.ToString("hhmmss")

        strnotesfname = txtfilename.Text + "_" + strtime

        procto_zipfilesandfolders(strnotesfname)

        procto_delete_folder(strnotesfname)
        Me.Cursor = Cursors.Default

        If blnexp = True Then

            exportpass = ""
            expversnum = ""
            Me.Close()
        Else
            exportpass = ""
            expversnum = ""
        End If

    End Sub

    Private Sub lblhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("https://help.example/LAAS/Help/author-export-content.html")
    End Sub

    Private Sub cbonotes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbonotes.SelectedIndexChanged
        If cbonotes.Text = "All Content" Then
            cbosubject.Text = ""
            cbosubject.Text = "[SELECT]"

        End If
    End Sub

    ''' <summary>
    ''' OleDb ignores parameter names and binds the ? placeholders by order, so the AddWithValue
    ''' calls must follow the column order. This adds an "Admin" login row with the owner id after
    ''' procto_update_adminid_incandtable has already run, so that update does not touch this row.
    ''' </summary>
    Private Sub procto_update_adminid_insinguserlogin()
        Dim cmd As OleDb.OleDbCommand
        Dim strname As String
        strname = "Admin"
        cmd = New OleDb.OleDbCommand("insert into Singuser_login(User_id,User_Name) values(?,?)", con)
        cmd.Parameters.AddWithValue("@userid", If(stradminid, ""))
        cmd.Parameters.AddWithValue("@username", strname)
        cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Sets the exam name stored in the package: the subject for "mt" ("Physics"), subject#module
    ''' for "st" ("Physics#Optics"), or empty for any other mode. It is written to AdminConfig row 1
    ''' and to every AdminDef row.
    ''' </summary>
    Private Sub procto_update_adminconf_table()
        Dim struniquename As String = ""
        If gstrexportmode = "mt" Then
            struniquename = strlvlname
        ElseIf gstrexportmode = "st" Then
            struniquename = strlvlname + "#" + gstrsubtest

        End If
        Dim cmd As New OleDb.OleDbCommand("UPDATE AdminConfig SET ExamName=? where [Index]=1 ", con)
        cmd.Parameters.AddWithValue("@examname", If(struniquename, ""))
        cmd.ExecuteNonQuery()

        cmd = New OleDb.OleDbCommand("update AdminDef Set ExamNameDef =?", con)
        cmd.Parameters.AddWithValue("@examnamedef", If(struniquename, ""))
        cmd.ExecuteNonQuery()


    End Sub
    ''' <summary>
    ''' Only a module export narrows the notes; a whole-subject export leaves every selected flag as
    ''' imported.
    ''' </summary>
    Private Sub update_table_notes()
        If gstrexportmode = "st" Then
            procto_readfrom_xmlfile()
        End If
    End Sub
    ''' <summary>
    ''' Marks the notes named in "&lt;subject&gt;_&lt;module&gt;.xml". For each row, the deepest
    ''' level that is not "NA" names the category, and its Tbl_Notes_Category row gives the ids (the
    ''' last match wins). For Level1 Physics, Level2 Optics, Level3 NA and title Lenses, the
    ''' category is Optics; if that row has notes_type L2, notes_ind 4 and l1id 2, selected is set
    ''' on Tbl_Notes rows with l1id 2, l2id 4 and title Lenses. A missing XML leaves dt empty, so
    ''' nothing is marked.
    ''' </summary>
    Private Sub procto_readfrom_xmlfile()
        Dim strxmlfname As String = strlvlname + "_" + cbosubtest.Text + ".xml"
        Dim ds As New DataSet
        Dim dt, dtnotes As New DataTable
        Dim l1name, l2name, l3name, ntittle, strcatname As String
        Dim cmd As OleDb.OleDbCommand
        Dim strnotesind, strnotetype, strsql, strl1id, strl2id As String
        strnotesind = ""
        strnotetype = ""
        strl1id = ""
        strl2id = ""
        strsql = ""
        If System.IO.File.Exists(App_path() & "\" & strxmlfname) Then
            ds.ReadXml(App_path() & "\" & strxmlfname)
            dt = ds.Tables(0)
        End If
        Dim sqladap As OleDb.OleDbDataAdapter
        For Each r As DataRow In dt.Rows
            l1name = r("Level1Name")
            l2name = r("Level2Name")
            l3name = r("Level3Name")
            ntittle = r("NoteTitle")
            strsql = ""
            If l3name <> "NA" Then
                strcatname = l3name
            ElseIf l2name <> "NA" Then
                strcatname = l2name
            Else
                strcatname = l1name
            End If
            strsql = "select * from Tbl_Notes_Category where notes_catname=?"
            cmd = New OleDb.OleDbCommand(strsql, con)
            cmd.Parameters.AddWithValue("@catname", strcatname)
            sqladap = New OleDb.OleDbDataAdapter(cmd)
            sqladap.Fill(dtnotes)
            For Each tr As DataRow In dtnotes.Rows
                strnotesind = Convert.ToString(tr("notes_ind"))
                strnotetype = tr("notes_type")
                strl1id = tr("l1id")
                strl2id = tr("l2id")
            Next
            ' Cleared so the next Fill doesn't add to this row's matches.
            dtnotes.Rows.Clear()
            If strnotetype = "L2" Then

                cmd = New OleDb.OleDbCommand("Update Tbl_Notes set selected=yes where l1id=? and l2id=? and notes_title=?", con)
                cmd.Parameters.AddWithValue("@l1id", strl1id)
                cmd.Parameters.AddWithValue("@l2id", strnotesind)
                cmd.Parameters.AddWithValue("@title", ntittle)
                cmd.ExecuteNonQuery()
            ElseIf strnotetype = "L3" Then

                cmd = New OleDb.OleDbCommand("Update Tbl_Notes set selected=yes where l1id=? and l2id=? and l3id=? and notes_title=?", con)
                cmd.Parameters.AddWithValue("@l1id", strl1id)
                cmd.Parameters.AddWithValue("@l2id", strl2id)
                cmd.Parameters.AddWithValue("@l3id", strnotesind)
                cmd.Parameters.AddWithValue("@title", ntittle)
                cmd.ExecuteNonQuery()

            ElseIf strnotetype = "L1" Then

                cmd = New OleDb.OleDbCommand("Update Tbl_Notes set selected=yes where l1id=? and notes_title=?", con)
                cmd.Parameters.AddWithValue("@l1id", strnotesind)
                cmd.Parameters.AddWithValue("@title", ntittle)
                cmd.ExecuteNonQuery()
            End If


        Next
        dt.Rows.Clear()
        ds.Dispose()

    End Sub
    ''' <summary>
    ''' Uploads the package to the FTP root's User&lt;owner&gt;_NotesFiles/&lt;name&gt;.auth with
    ''' the server credentials. It returns True only after the whole file is written and the address
    ''' is copied to the clipboard. No network or a WebException gives False after a message.
    ''' </summary>
    Private Function upload_exportfileto_ftp(ByVal strsrcfname As String, ByVal strfoldename As String) As Boolean
        Dim strsubfoldername As String
        Dim strftppath As String = functoretfinalftppath()
        strsubfoldername = ""
        Dim strfilename, strfilpath As String
        strfilename = strfoldename & ".auth"
        strfilpath = ""

        strfilpath = strsrcfname
        If gstrmode = "1" Then
            strsubfoldername = "User" + gstrcandid + "_NotesFiles"
        ElseIf gstrmode = "2" Then
            strsubfoldername = "User" + gstradminid + "_NotesFiles"
        End If
        struploadedpath = gserverurl + "/" & strsubfoldername + "/" + strfilename
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim req As FtpWebRequest = CType(WebRequest.Create(strftppath + "/" & strsubfoldername + "/" + strfilename), FtpWebRequest)
                req.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                req.Method = Net.WebRequestMethods.Ftp.UploadFile
                Dim fileContents As Byte() = System.IO.File.ReadAllBytes(strfilpath)
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(fileContents, 0, fileContents.Length)
                dataStream.Close()
                dataStream.Dispose()
                Call copy_toclipboard(struploadedpath)
                Return True

            Else
                MsgBox("You need internet connection to upload user image", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Net.WebException
            Dim response As FtpWebResponse = CType(ex.Response, FtpWebResponse)
            If response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.NotLoggedIn Then
                MessageBox.Show("FTP login failed,please enter FTP login details", "FTP login failure")
            Else
                MsgBox("Unable upload user export file,please check your internet connection", vbInformation, "FTP login failure")
                Exit Function
            End If

        End Try

    End Function

    ''' <summary>
    ''' SetDataObject with copy True keeps the text on the clipboard after the application exits,
    ''' and retries 10 times, 100 ms apart, while the clipboard is busy. A failure here still leaves
    ''' the export done.
    ''' </summary>
    Private Sub copy_toclipboard(ByVal struploadedpath As String)
        Try
            Clipboard.SetDataObject(struploadedpath, True, 10, 100)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The candidate table is emptied first, so the package holds only the downloaded rows. The CSV
    ''' columns canduserid and candprofilepic map to user_id and candprofpic.
    ''' </summary>
    Private Sub insertinto_candidates_table()
        Dim cmd As New OleDb.OleDbCommand("delete * from Cand_Details", con)
        cmd.ExecuteNonQuery()
        Dim strfname As String = "Cand_Details.csv"
        Dim strdtpath As String = App_path()
        cmd = New OleDb.OleDbCommand("insert into Cand_Details(candid,candname,candemailid,candpassword,user_id,candprofpic) select candid,candname,candemailid,candpassword,canduserid,candprofilepic from [Text;DATABASE=" & strdtpath & "].[" & strfname & "]", con)

        cmd.ExecuteNonQuery()
        Call procto_update_adminid_incandtable()
    End Sub
    ''' <summary>
    ''' Sets adminid on every candidate row, only when any rows exist, and sets the existing Admin
    ''' login's User_id to the owner id.
    ''' </summary>
    Private Sub procto_update_adminid_incandtable()
        Dim strcntval As String
        Dim cmd As OleDb.OleDbCommand
        strcntval = ""
        If gstrmode = "1" Then
            strcntval = gstrcandid
        ElseIf gstrmode = "2" Then
            strcntval = gstradminid
        End If

        cmd = New OleDb.OleDbCommand("select * from Cand_Details", con)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
        If dr.HasRows = True Then
            cmd = New OleDb.OleDbCommand("update Cand_Details set adminid=?", con)
            cmd.Parameters.AddWithValue("@adminid", If(strcntval, ""))
            cmd.ExecuteNonQuery()
        End If
        dr.Close()
        cmd = New OleDb.OleDbCommand("update Singuser_login set User_id=? where User_Name='Admin'", con)
        cmd.Parameters.AddWithValue("@userid", If(strcntval, ""))
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' The group, section, subsection and exam-group tables follow the same empty-then-import
    ''' pattern; the exam-group CSV's subtest column fills subtestname.
    ''' </summary>
    Private Sub insertinto_groups_table()
        Dim cmd As New OleDb.OleDbCommand("delete * from group_details", con)
        cmd.ExecuteNonQuery()
        Dim strfname As String = "group_details.csv"
        Dim strdtpath As String = App_path()
        cmd = New OleDb.OleDbCommand("insert into group_details(groupid,groupname) select groupid,groupname from [Text;DATABASE=" & strdtpath & "].[" & strfname & "]", con)
        cmd.ExecuteNonQuery()

    End Sub
    Private Sub insertinto_section_table()
        Dim cmd As New OleDb.OleDbCommand("delete * from section_details", con)
        cmd.ExecuteNonQuery()
        Dim strfname As String = "section_details.csv"
        Dim strdtpath As String = App_path()
        cmd = New OleDb.OleDbCommand("insert into section_details(sectionid,sectionname,groupid) select sectionid,sectionname,groupid from [Text;DATABASE=" & strdtpath & "].[" & strfname & "]", con)

        cmd.ExecuteNonQuery()

    End Sub
    Private Sub insertinto_subsection_table()
        Dim cmd As New OleDb.OleDbCommand("delete * from subsection_details", con)
        cmd.ExecuteNonQuery()
        Dim strfname As String = "subsection_details.csv"
        Dim strdtpath As String = App_path()
        cmd = New OleDb.OleDbCommand("insert into subsection_details(subsectionid,subsectionname,sectionid,groupid) select subsectionid,subsectionname,sectionid,groupid from [Text;DATABASE=" & strdtpath & "].[" & strfname & "]", con)

        cmd.ExecuteNonQuery()

    End Sub
    Private Sub insertinto_examgroup_table()
        Dim cmd As New OleDb.OleDbCommand("delete * from Tbl_Examgrouplink", con)
        cmd.ExecuteNonQuery()
        Dim strfname As String = "Tbl_Examgrouplink.csv"
        Dim strdtpath As String = App_path()
        cmd = New OleDb.OleDbCommand("insert into Tbl_Examgrouplink(srno,typeid,candid,groupname,examname,subtestname,sectionname,subsectionname) select srno,typeid,candid,groupname,examname,subtest,sectionname,subsectionname from [Text;DATABASE=" & strdtpath & "].[" & strfname & "]", con)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Posts op 6. Reply "2" means candidate details exist; "1" or anything else, no network or an
    ''' exception give False. In mode 1 the global gstradminid is set to "0" first.
    ''' </summary>
    Private Function check_candidatedetails_exists() As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        check_candidatedetails_exists = False

        Dim stroper As String = "6"
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim uri1 As Uri
                Dim responseStream As System.IO.Stream = Nothing
                uri1 = New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim req As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData As String = ""

                postData += "&op=" + stroper + "&candidateid=" + gstrcandid + "&as=" + gstrmode + "&adminid=" + gstradminid
                Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As System.IO.Stream = req.GetRequestStream()
                dataStream.Write(byteArray, 0, byteArray.Length)
                dataStream.Close()
                Dim response As WebResponse = req.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                Select Case responseFromServer
                    Case "1"
                        check_candidatedetails_exists = False
                    Case "2"
                        check_candidatedetails_exists = True
                End Select

                reader.Close()
                dataStream.Close()
                response.Close()
                Return check_candidatedetails_exists
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Builds the module list: "Default" first, then the subnotesname of each SubNotes row whose
    ''' level1name exactly equals the subject text. Subject Physics with rows (Physics, Optics) and
    ''' (Chemistry, Acids) lists Default and Optics. Index 0 is selected, so the default is a
    ''' whole-subject export.
    ''' </summary>
    Private Sub populate_submodules()
        Dim strsubjectname As String
        Dim l1name, l2name As String
        strsubjectname = cbosubject.Text
        cbosubtest.Items.Clear()
        cbosubtest.Text = ""

        cbosubtest.Items.Add("Default")
        If dtnodedtls IsNot Nothing Then
            If dtnodedtls.Rows.Count > 0 Then
                For Each rw As DataRow In dtnodedtls.Rows
                    l1name = rw("level1name")
                    l2name = rw("subnotesname")

                    If strsubjectname = l1name Then
                        cbosubtest.Items.Add(l2name)
                    End If

                Next
            End If
        End If
        If cbosubtest.Items.Count > 0 Then
            cbosubtest.SelectedIndex = 0
        End If

    End Sub

    Private Sub cbosubtest_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbosubtest.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub cbosubtest_KeyDown(sender As Object, e As KeyEventArgs) Handles cbosubtest.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Fetches SubNotes/&lt;subject&gt;_&lt;module&gt;.xml into App_path, e.g. Physics_Optics.xml.
    ''' The path check refuses names that would resolve outside App_path, and an old copy is deleted
    ''' first.
    ''' </summary>
    Private Sub procto_download_subtestfile(ByVal strcontxmlfile As String)
        Dim strsoursepath, strtargetfname, strfoldername As String
        Dim stremailid As String = strcontxmlfile + ".xml"
        strsoursepath = ""
        strtargetfname = ""
        strfoldername = ""
        If gstrmode = "1" Then
            strfoldername = "User" + gstrcandid + "_NotesFiles"
        ElseIf gstrmode = "2" Then
            strfoldername = "User" + gstradminid + "_NotesFiles"
        End If


        strsoursepath = gserverurl + "/" & strfoldername + "/" + "SubNotes/" + stremailid

        strtargetfname = functoret_pathinfolder(App_path(), stremailid)
        If strtargetfname = "" Then
            Exit Sub
        End If
        Dim strapppath As String = App_path() & "/"
        If checkfor_fileexists(strtargetfname) = True Then
            procto_delete_file(strtargetfname)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then
            GetFile(strsoursepath, strtargetfname)
        End If

    End Sub
End Class

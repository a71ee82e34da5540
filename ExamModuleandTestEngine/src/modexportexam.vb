Imports System.IO
Imports System.IO.Compression
Imports System.Data.OleDb
Imports System.Xml
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Management
Imports System.Text.RegularExpressions

''' <summary>
''' Builds, exports and packages exams for the author tool. A local exam is made from the imagefiles
''' template with an examinfo row and an exam.enc stamp. An export either copies that local folder
''' (gstrmode "1") or rebuilds a folder from the server (any other mode). To rebuild, CSV and XML
''' files are downloaded into App_path, loaded into author_db.mdb through the shared connection con,
''' and every media file they name is fetched. The folder then gets a login row, is converted,
''' zipped and renamed to .auth.
''' </summary>
Module modexportexam

    ''' <summary>
    ''' Holds "mt" or "st". With "mt" the full question, answer, fill-in-blank and drag-and-drop
    ''' CSVs are loaded. With "st" only the questions listed in the subtest file named by
    ''' gstrsubtest are loaded, and ExamName becomes "&lt;gfoldername&gt;#&lt;gstrsubtest&gt;".
    ''' </summary>
    Public gstrexportmode As String
    ''' <summary>
    ''' Answer values of one question, as text and correct-flag pairs from Question.xml.
    ''' procto_download_quesdetfile fills it and procto_update_qus_anstable reads it, so the two
    ''' must run back to back for the same question id.
    ''' </summary>
    Dim strtmpans() As String
    ''' <summary>
    ''' The first nine child values of Question.xml (text, level, type, exhibit, grade, category,
    ''' explanation, subcategory, subtype). The slot after the last value is always left empty, so
    ''' UBound is 9 after a load and 0 when nothing was loaded.
    ''' </summary>
    Dim strtmpques() As String
    ''' <summary>
    ''' Number of answer options in the last Question.xml, taken from its child count (13 children
    ''' give 1, and each 2 more children add one option, up to 35 giving 12). It sets how many pairs
    ''' of strtmpans are inserted.
    ''' </summary>
    Dim intansopt As Integer
    Dim strenteredby As String
    Dim streditedby As String
    Public gblnftplogincancel As Boolean
    Public gstrdialogtext As String
    Public gblnexportcancel As Boolean
    ''' <summary>
    ''' Set to True when procto_setdefaultserver has replaced gserverurl with the default from the
    ''' settings.
    ''' </summary>
    Public gblndefserv As Boolean
    ''' <summary>
    ''' First table that DataSet.ReadXml infers from Question.xml. It is read for QType and for the
    ''' six drag-and-drop slots of a DT2 question.
    ''' </summary>
    Dim dtques As DataTable
    ''' <summary>
    ''' The path segment between an IP host and the last segment of gserverurl.
    ''' extract_ipaddress_fromurl sets it, and functoretfinalftppath and functo_display_domainname
    ''' read it only after calling that function in the same branch.
    ''' </summary>
    Dim strdomname As String
    ''' <summary>
    ''' DataSet that lives as long as the module; update_examconf_forppe reads exampaperconf.xml
    ''' into it.
    ''' </summary>
    Dim dsqus As New DataSet

    ' No server set in config.inc: use the default server of the settings.
    Public Sub procto_setdefaultserver()
        ' Overwrites the global server address used by every request and download in this module.
        gserverurl = My.Settings.defaultserverurl
        gblndefserv = True
    End Sub

    ''' <summary>
    ''' Seeds App_path\&lt;strfoldername&gt; with the whole imagefiles template tree. A new local
    ''' exam starts this way under its exam name, and a server export starts this way under
    ''' "User&lt;id&gt;_&lt;exam&gt;", so both get the template database and media before anything
    ''' is filled in.
    ''' </summary>
    Public Sub procto_createfolder_andcopyfiles(ByVal strfoldername As String)
        Dim strsourceimgfilesfolder As String
        Dim strdestfilesfolder As String

        strsourceimgfilesfolder = App_path() & "\imagefiles\"
        strdestfilesfolder = App_path() & "\" & strfoldername

        CopyDirectory(strsourceimgfilesfolder, strdestfilesfolder)

    End Sub
    ''' <summary>
    ''' Copies sourcePath into destPath, recursing into subfolders. Where destPath already exists,
    ''' its top-level files are deleted first, so every file that was there is replaced by the
    ''' template copy or removed. Subfolders of the destination that the source lacks are left
    ''' alone. Example: dest holds old.mdb and pics\a.png, and the source holds new.mdb and
    ''' pics\b.png. Afterwards dest holds new.mdb and pics\b.png only, because the recursion clears
    ''' pics as well.
    ''' </summary>
    Private Sub CopyDirectory(ByVal sourcePath As String, ByVal destPath As String)

        If Not Directory.Exists(destPath) Then
            Directory.CreateDirectory(destPath)
        Else
            ' Clears only this level; deeper levels are cleared when the recursion below visits
            ' the matching source subfolder.
            For Each strfile In Directory.GetFiles(destPath)
                Dim dest As String = Path.Combine(destPath, Path.GetFileName(strfile))
                If File.Exists(dest) Then
                    File.Delete(dest)
                End If
            Next
        End If

        For Each strfile In Directory.GetFiles(sourcePath)
            Dim dest As String = Path.Combine(destPath, Path.GetFileName(strfile))
            If Not File.Exists(dest) Then
                File.Copy(strfile, dest)
            End If


        Next

        ' Recurses into each source subfolder; the call creates the destination subfolder when it
        ' is missing.
        For Each folder In Directory.GetDirectories(sourcePath)
            Dim destfolder As String = Path.Combine(destPath, Path.GetFileName(folder))
            CopyDirectory(folder, destfolder)
        Next

    End Sub
    ' The exams an author can pick (frmeditexam, frmeditdeleteexamdet, frmexportfiles). Mode 1: the folders of App_path
    ' that hold exam.enc (frmaddexam.check_exams_exists), named by the text of exam.enc before its first "_". Mode 2: the
    ' author's exams of type strexamtype on the server, as frmcreatesubtest lists them (AuthorOperations.php op=5 replies
    ' "names*folders*numbers", each a "#" list, or "1"). gstrfoldernames gets the value of gfoldername for each exam.
    Public Function functoret_examnames(ByVal strexamtype As String, Optional ByRef strexamnumbers() As String = Nothing) As String()
        Dim strnames As New List(Of String)
        Dim strfolders As New List(Of String)
        ' Mode "1" works from disk only, with no server call, and leaves strexamnumbers untouched.
        If gstrmode = "1" Then
            For Each subdir As DirectoryInfo In New DirectoryInfo(App_path()).GetDirectories()
                ' Skips the template folder and any folder that holds no exam.enc, so only folders
                ' made by procto_create_localexam or a copied export count.
                If subdir.Name <> "imagefiles" AndAlso File.Exists(subdir.FullName & "\exam.enc") Then
                    strfolders.Add(subdir.Name)
                    ' The display name is the first line of exam.enc up to the first "_". For
                    ' example, a first line "Bio_dd-MM-yy" gives "Bio", and a line with no "_" is
                    ' used whole.
                    strnames.Add(Split(File.ReadAllLines(subdir.FullName & "\exam.enc")(0), "_")(0))
                End If
            Next
            ' In mode "1", gstrfoldernames(i) is the folder behind the returned name(i), so
            ' callers can map a chosen name back to its folder by index.
            gstrfoldernames = strfolders.ToArray()
            Return strnames.ToArray()
        End If
        Dim strreply As String = ""
        Try
            ' On any failure the message is shown and strreply stays "", which flows through as an
            ' empty result.
            strreply = functoret_serverreply("AuthorOperations.php", "&op=5&authid=" & gstrcandid & "&adminid=" & gstradminid & "&examtype=" & strexamtype)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Appending "**" guarantees at least three parts, so strparts(2) exists even for "1" or
        ' "". Example: reply "A#B#*fA#fB#*1#2#" gives parts "A#B#", "fA#fB#", "1#2#", "", "".
        Dim strparts() As String = Split(strreply & "**", "*")
        gstrfoldernames = {}
        ' Set before the "1" test, so a "1" reply or a failure yields a one-item array holding "".
        ' The trailing "#" is not trimmed here, so "1#2#" gives "1", "2", "".
        strexamnumbers = Split(strparts(2), "#")
        If strreply <> "1" And strparts(0) <> "" Then
            ' Each item of a list ends with "#".
            gstrfoldernames = Split(strparts(0), "#")
            ' Drops the empty item after the last "#", so "A#B#" ends as "A", "B". A single item
            ' written without the trailing "#" (UBound 0) is kept as is.
            If UBound(gstrfoldernames) > 0 Then ReDim Preserve gstrfoldernames(UBound(gstrfoldernames) - 1)
        End If
        ' In mode 2 the returned array and gstrfoldernames are the same list of names; the folder
        ' part of the reply, strparts(1), is not used.
        Return gstrfoldernames
    End Function

    ' A new local exam (frmexaminfo "a"): its folder made from imagefiles, the examinfo row and exam.enc.
    Public Sub procto_create_localexam(ByVal strexamname As String, ByVal strexamnumber As String, ByVal strcompanyname As String, ByVal strauthorname As String)
        ' gfoldername must be set first. The folder copy names the folder after it, and
        ' procto_save_examinfo stores it as examfoldername.
        gfoldername = strexamname
        procto_createfolder_andcopyfiles(gfoldername)
        ' procto_save_examinfo runs its commands on the shared con, so the connection is opened
        ' just before it and closed right after.
        procto_accdatabase()
        procto_save_examinfo(strexamname, strexamnumber, strcompanyname, strauthorname)
        con.Close()
        ' Set just before create_examencfile, which appends "_dd-MM-yy" to this global and writes
        ' the result as the only line of exam.enc.
        gstrexamfoldername = strexamname
        create_examencfile(gfoldername)
    End Sub

    ' The examinfo row of the exam gfoldername, on the open con; it replaces the row there was.
    Public Sub procto_save_examinfo(ByVal strexamname As String, ByVal strexamnumber As String, ByVal strcompanyname As String, ByVal strauthorname As String)
        ' Deleting every row first keeps examinfo at one row per exam database. examid is always
        ' 1, and examfilepath stays empty until procto_export_exam records the export destination.
        Dim cmd As New OleDbCommand("delete from examinfo", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("insert into examinfo(examname,examnumber,companyname,authorname,examfoldername,examfilepath,examid) values(?,?,?,?,?,?,?)", con)
        ' OleDb binds "?" markers by position, not by name, so these AddWithValue calls must stay
        ' in the order of the column list above.
        cmd.Parameters.AddWithValue("@examname", strexamname)
        cmd.Parameters.AddWithValue("@examnumber", strexamnumber)
        cmd.Parameters.AddWithValue("@companyname", strcompanyname)
        cmd.Parameters.AddWithValue("@authorname", strauthorname)
        cmd.Parameters.AddWithValue("@examfoldername", gfoldername)
        cmd.Parameters.AddWithValue("@examfilepath", "")
        cmd.Parameters.AddWithValue("@examid", 1)
        cmd.ExecuteNonQuery()
    End Sub

    ' Export of the exam gfoldername (frmexportfiles) to <strdestpath>\<gfoldername>.auth. Mode 1 copies the local exam;
    ' mode 2 builds it from the server's bank (strexamtype "Online" or "PPE"; gstrexportmode "mt" or "st"). Then the
    ' export password (User_login, which the import reads), the mobile copies of the database (dllConvertDB), and the zip.
    Public Sub procto_export_exam(ByVal strexamtype As String, ByVal strdestpath As String)
        ' The working folder name uses the candidate id in mode "1" and the admin id otherwise.
        ' For example, admin id 7 and exam "Bio" give App_path\User7_Bio, which is also the folder
        ' name the download helpers use on the server.
        Dim strexpfolder As String = "User" & IIf(gstrmode = "1", gstrcandid, gstradminid) & "_" & gfoldername
        Dim strexppath As String = App_path() & "\" & strexpfolder
        ' Captured before create_textfile_forpass replaces exportpass with its Base64 form, so
        ' User_login receives the plain value and exampass.enc the encoded one.
        Dim strpass As String = exportpass
        Dim cmd As OleDbCommand
        ' Removes leftovers of an earlier run so the zip holds only what this export writes.
        If Directory.Exists(strexppath) Then Directory.Delete(strexppath, True)
        If gstrmode = "1" Then
            procto_accdatabase()
            ' Stores the export destination on the examinfo row of the local exam, so it is kept
            ' with the exam it belongs to.
            cmd = New OleDbCommand("update examinfo set examfilepath=? where examfoldername=?", con)
            cmd.Parameters.AddWithValue("@examfilepath", strdestpath)
            cmd.Parameters.AddWithValue("@examfoldername", gfoldername)
            cmd.ExecuteNonQuery()
            con.Close()
            ' Overwrite is True, so files already in the working folder are replaced rather than
            ' raising errors.
            My.Computer.FileSystem.CopyDirectory(App_path() & "\" & gfoldername, strexppath, True)
        Else
            ' Seeds the name that create_textfile_forexamenc or create_textfile_forPPEexamenc
            ' stamps into exam.enc.
            gstrexamfoldername = gfoldername
            ' The working folder starts as a copy of the template, so author_db.mdb exists before
            ' the import opens it.
            procto_createfolder_andcopyfiles(strexpfolder)
            ' "PPE" uses its own download and import path, which skips answers, fill-in-blank and
            ' drag-and-drop files; any other type uses the full path.
            If strexamtype = "PPE" Then
                procto_sendexamdetailsto_fetchcsvfile_forPPE()
                procto_importcsvto_mdbdatabase_forPPE(strexpfolder)
                add_PPEconfto_file(strexpfolder)
                create_textfile_forPPEexamenc(strexpfolder)
            Else
                procto_sendexamdetailsto_fetchcsvfile()
                procto_importcsvto_mdbdatabase(strexpfolder)
                create_textfile_forexamenc(strexpfolder)
            End If
            ' A config.inc from the program data folder wins; only without one is a fresh file
            ' generated into the export.
            If File.Exists(App_programdatapath() & "\config.inc") Then
                File.Copy(App_programdatapath() & "\config.inc", strexppath & "\config.inc", True)
            Else
                procto_create_configfile(strexpfolder)
            End If
            ' ftplogin.enc goes into the package only when the program data folder has one.
            If check_ftplogingfile_exists() Then proctocopy_ftploginfile(strexpfolder)
        End If
        ' Both modes meet here. con is reopened on the working folder's database, replacing any
        ' earlier connection object.
        procto_accdatabase1(strexpfolder)
        cmd = New OleDbCommand("delete from User_login", con)
        cmd.ExecuteNonQuery()
        ' With an empty password User_login stays empty and no password file is written.
        If strpass <> "" Then
            cmd = New OleDbCommand("insert into User_login(user_emailid,User_pass) values(?,?)", con)
            cmd.Parameters.AddWithValue("@user_emailid", If(gstremailid, ""))
            cmd.Parameters.AddWithValue("@User_pass", strpass)
            cmd.ExecuteNonQuery()
            ' The password file is written after the row insert. For non-PPE exams it holds the
            ' Base64 of exportpass.
            If strexamtype = "PPE" Then create_textfile_PPE_exportpass(strexpfolder) Else create_textfile_forpass(strexpfolder)
        End If
        con.Close()
        ' Releasing the connection means this code no longer holds author_db.mdb open while the
        ' converter and the zip read the folder.
        con = Nothing
        Dim objconverter As New dllConvertDB.AuthorDatabaseConverter
        objconverter.ConvertDatabase(strexppath)
        Dim strzippath As String = strdestpath & "\" & gfoldername & ".zip"
        If File.Exists(strzippath) Then File.Delete(strzippath)
        ' CreateFromDirectory throws when the target file already exists, which is why any earlier
        ' zip is deleted first.
        ZipFile.CreateFromDirectory(strexppath, strzippath)
        If File.Exists(strzippath.Replace(".zip", ".auth")) Then File.Delete(strzippath.Replace(".zip", ".auth"))
        ' File.Move does not overwrite, so an existing .auth is removed before the rename. For
        ' example, destination "<dest>" and exam "Bio" end as <dest>\Bio.auth.
        File.Move(strzippath, strzippath.Replace(".zip", ".auth"))
        Directory.Delete(strexppath, True)
    End Sub
    ''' <summary>
    ''' Writes exam.enc in the exam folder as one line: the current gstrexamfoldername plus
    ''' "_dd-MM-yy". The date is appended to the global itself, so the caller must set
    ''' gstrexamfoldername fresh before each call or the stamp is added twice.
    ''' </summary>
    Private Sub create_examencfile(ByVal strfoldername As String)
        Dim strsysdate As String

        strsysdate = Format(Date.Now, "dd-MM-yy")
        gstrexamfoldername = gstrexamfoldername & "_" & strsysdate

        Dim folderpath = App_path() & "\" & strfoldername
        Dim strtxtFilePath = folderpath & "\exam.enc"
        ' Either way the file ends empty before the append below, so exam.enc never keeps earlier
        ' lines.
        If Not File.Exists(strtxtFilePath) Then
            Dim txtFileStream = File.Create(strtxtFilePath)
            txtFileStream.Dispose()
        Else
            File.WriteAllText(strtxtFilePath, "")
        End If
        Dim strwrite As New StreamWriter(strtxtFilePath, True)

        strwrite.WriteLine(gstrexamfoldername)
        strwrite.Close()

    End Sub

    ''' <summary>
    ''' Writes exampass.enc in the given folder as one line, the Base64 of exportpass. Because
    ''' exportpass itself is replaced by that Base64 text, a second call would encode the already
    ''' encoded value.
    ''' </summary>
    Public Sub create_textfile_forpass(ByVal strfoldername As String)
        Dim folderpath As String
        Dim strtxtFilePath As String

        folderpath = App_path() & "\" & strfoldername
        strtxtFilePath = folderpath & "\exampass.enc"
        If Not File.Exists(strtxtFilePath) Then
            Dim txtFileStream = File.Create(strtxtFilePath)
            txtFileStream.Dispose()
        Else
            File.WriteAllText(strtxtFilePath, "")
        End If
        Dim strwrite As New StreamWriter(strtxtFilePath, True)
        exportpass = base64Encode(exportpass)
        strwrite.WriteLine(exportpass)
        strwrite.Close()
    End Sub
    Public Sub create_textfile_forsuperpass(ByVal strfoldername As String)
    End Sub
    ''' <summary>
    ''' Returns the UTF-8 bytes of sData as Base64; for example "ab" gives "YWI=". Any error, such
    ''' as a Nothing input failing at sData.Length, is rethrown as a plain Exception whose message
    ''' is prefixed.
    ''' </summary>
    Public Function base64Encode(ByVal sData As [String]) As [String]
        Try
            Dim encData_byte As Byte() = New Byte(sData.Length - 1) {}
            encData_byte = System.Text.Encoding.UTF8.GetBytes(sData)
            Dim encodedData As [String] = Convert.ToBase64String(encData_byte)
            Return encodedData
        Catch ex As Exception
            Throw New Exception("Error is base64Encode" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Sends op=1 with the user id and gfoldername to AuthorImportExport.php, then downloads the
    ''' eleven CSV files of the exam into App_path for procto_importcsvto_mdbdatabase.
    ''' </summary>
    Public Sub procto_sendexamdetailsto_fetchcsvfile()
        Dim strtmpid As String
        strtmpid = ""

        ' Mode "1" identifies by candidate id and mode "2" by admin id; any other mode sends an
        ' empty id.
        If gstrmode = "1" Then
            strtmpid = gstrcandid
        ElseIf gstrmode = "2" Then
            strtmpid = gstradminid
        End If

        Dim strop As String
        strop = "1"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then


                ' This setting is process-wide and applies to every later request, so each request
                ' helper in this module sets it again before connecting.
                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                Dim request As HttpWebRequest
                Dim response As WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim encoding As Encoding

                Dim StrPost As String
                Dim responseFromServer As String

                address = New Uri(gserverurl & "/AuthorImportExport.php")
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim dataStream As Stream


                StrPost = ""
                ' The body begins with "&" and its values are sent exactly as they are, without
                ' URL encoding.
                StrPost = "&op=" & strop & "&candidateid=" & strtmpid & "&examname=" & gfoldername
                encoding = System.Text.Encoding.UTF8
                Dim byte1 As Byte() = encoding.GetBytes(StrPost)

                ' Set the content type of the data being posted.
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(byte1, 0, byte1.Length)
                dataStream.Close()
                ' The reply text is read but not examined; the downloads below run whatever it
                ' says.
                response = request.GetResponse()
                dataStream = response.GetResponseStream()
                reader = New StreamReader(dataStream)

                responseFromServer = reader.ReadToEnd()

                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                ' Without a network the sub leaves here, before any download starts.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' A request error is shown, and execution still goes on to the downloads below.
            MsgBox(ex.Message)
        End Try


        ' Each helper deletes its old copy in App_path and fetches a fresh one. Nothing here
        ' checks that a download succeeded; the import later reads whatever files are present.
        procto_download_quescsvfiles()
        procto_download_anscsvfiles()
        procto_download_fillnblankcsvfiles()
        procto_download_dragdroptype1()
        procto_download_catcsvfiles()
        procto_download_subcatcsvfiles()
        procto_download_candcsvfiles()
        procto_download_groupcsvfiles()
        procto_download_sectioncsvfiles()
        procto_download_subsectioncsvfiles()
        procto_download_candexamgroupcsvfiles()

    End Sub
    ''' <summary>
    ''' Fetches &lt;gserverurl&gt;/User&lt;id&gt;_&lt;gfoldername&gt;/Answers.csv into App_path. All
    ''' the per-exam CSV helpers follow this pattern and differ only in the file name.
    ''' </summary>
    Private Sub procto_download_anscsvfiles()
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid & "_" & gfoldername
        End If
        ' For example, admin id 7 and exam "Bio" in mode "2" give
        ' <gserverurl>/User7_Bio/Answers.csv.
        strserverpath = gserverurl & "/" & strfolderpath & "/Answers.csv"
        strlocalpath = App_path() & "\Answers.csv"

        ' Deleting first matters in two ways. GetFile opens with OpenOrCreate, which does not
        ' shorten an existing longer file. And a failed download then leaves no file at all,
        ' rather than a stale one from an earlier exam.
        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        ' Without a network the download is skipped silently and the file stays absent.
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If


    End Sub
    ''' <summary>
    ''' Same pattern as procto_download_anscsvfiles, for FillNBlankType1.csv of the exam.
    ''' </summary>
    Private Sub procto_download_fillnblankcsvfiles()
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid & "_" & gfoldername
        End If
        strserverpath = gserverurl & "/" & strfolderpath & "/FillNBlankType1.csv"
        strlocalpath = App_path() & "\FillNBlankType1.csv"

        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If

    End Sub
    ''' <summary>
    ''' Same pattern, for DragNDropType1.csv of the exam.
    ''' </summary>
    Private Sub procto_download_dragdroptype1()
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid & "_" & gfoldername
        End If
        strserverpath = gserverurl & "/" & strfolderpath & "/DragNDropType1.csv"
        strlocalpath = App_path() & "\DragNDropType1.csv"

        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If

    End Sub
    ''' <summary>
    ''' Same pattern, for Categories.csv of the exam.
    ''' </summary>
    Private Sub procto_download_catcsvfiles()
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid & "_" & gfoldername
        End If
        strserverpath = gserverurl & "/" & strfolderpath & "/Categories.csv"
        strlocalpath = App_path() & "\Categories.csv"

        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If

    End Sub
    ''' <summary>
    ''' Same pattern, for SubCategories.csv of the exam.
    ''' </summary>
    Private Sub procto_download_subcatcsvfiles()
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid & "_" & gfoldername
        End If
        strserverpath = gserverurl & "/" & strfolderpath & "/SubCategories.csv"
        strlocalpath = App_path() & "\SubCategories.csv"

        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If

    End Sub
    ''' <summary>
    ''' Same pattern, for Questions.csv of the exam.
    ''' </summary>
    Private Sub procto_download_quescsvfiles()
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid & "_" & gfoldername
        End If
        strserverpath = gserverurl & "/" & strfolderpath & "/Questions.csv"
        strlocalpath = App_path() & "\Questions.csv"

        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If

    End Sub
    ''' <summary>
    ''' Returns True when the file exists; otherwise it falls through to the Boolean default, False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If File.Exists(strfname) Then
            checkfor_fileexists = True
        End If
    End Function
    ''' <summary>
    ''' True only when strlocalpath, once fully resolved, lies under strbasefolder. Download helpers
    ''' use it to drop file names that would land outside the exam folder.
    ''' </summary>
    Private Function functo_isinsidefolder(ByVal strbasefolder As String, ByVal strlocalpath As String) As Boolean
        Try
            ' The base ends with exactly one separator so that a sibling folder cannot pass. For
            ' example, base "...\User7_Bio" does not accept "...\User7_Bio2\x.png".
            Dim strbase As String = Path.GetFullPath(strbasefolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim strfull As String = Path.GetFullPath(strlocalpath)
            ' The comparison ignores case, matching Windows paths. For example,
            ' "...\User7_Bio\..\x.png" resolves to "...\x.png", which fails.
            Return strfull.StartsWith(strbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            ' A path that GetFullPath rejects, for example one with invalid characters, counts as
            ' outside.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Deletes the file only if it exists, so callers may call it for files that were never
    ''' downloaded.
    ''' </summary>
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Downloads an HTTP resource to newFile. Any exception, such as a 404 reply or a missing local
    ''' folder, is swallowed, so the caller sees no file rather than an error.
    ''' </summary>
    Private Sub GetFile(ByVal filename As String, ByVal newFile As String)
        ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

        Dim req As HttpWebRequest = CType(WebRequest.Create(filename), HttpWebRequest)
        Try
            Dim response As HttpWebResponse = CType(req.GetResponse(), HttpWebResponse)
            Dim stream As Stream = response.GetResponseStream()

            ' The upper bound 20000000 gives a buffer of 20000001 bytes. The loop reads until the
            ' stream ends or the buffer is full, and bytesIn counts what arrived.
            Dim bytes() As Byte = New Byte(20000000) {}

            Dim promptLength As Integer = bytes.Length
            Dim bytesIn As Integer = 0
            While promptLength > 0
                Dim rd As Integer = stream.Read(bytes, bytesIn, promptLength)
                If (rd = 0) Then
                    Exit While
                End If
                bytesIn += rd
                promptLength -= rd
            End While


            ' OpenOrCreate keeps an existing file's length. Callers therefore delete the target
            ' first, so the file ends up holding exactly bytesIn bytes.
            Dim fs As FileStream = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            fs.Write(bytes, 0, bytesIn)
            stream.Close()
            fs.Close()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Fills App_path\&lt;strfoldername&gt;\author_db.mdb from the CSVs downloaded into App_path.
    ''' The order matters. Categories and Subcategory come before the questions, because "st"
    ''' questions look up category ids by name. The CSVs are deleted only after every text-driver
    ''' import. Media and scoring steps run on the filled tables. The connection is closed at the
    ''' end.
    ''' </summary>
    Public Sub procto_importcsvto_mdbdatabase(ByVal strfoldername As String)

        ' Makes con point at the export folder's database; every helper below uses it.
        procto_accdatabase1(strfoldername)
        insertinto_Categories_table()
        insertinto_subcategory_table()
        ' Any other value of gstrexportmode loads no questions or answers.
        If gstrexportmode = "mt" Then
            insertinto_questions_table()

            insertinto_Answers_table()
            insertinto_fillinblanktable()
            insertinto_dragndroptype1table()
        ElseIf gstrexportmode = "st" Then
            procto_insert_qusanstable()
        End If

        insertinto_candidates_table()
        insertinto_groups_table()
        insertinto_section_table()
        insertinto_subsection_table()
        insertinto_examgroup_table()
        ' Writes the AdminConfig settings from the server's XML first, because update_admintable
        ' then reads NofQues from this table to work out the exam split.
        insertinto_adminconf_table()
        procto_delete_csvfiles()
        ' Reads Questions, Answers and Cand_Details as just loaded to find the media files to
        ' download.
        fetch_imagefiles(strfoldername)
        update_admintable()
        ' Sets gintExTotQues and gintmaxscore from the finished tables.
        procto_fetchmaxscoreandtotalscore()
        update_categorytotalpass()


        ' Closes and releases con so procto_export_exam can open the same database again.
        If Not con Is Nothing Then
            If con.State = ConnectionState.Open Then
                con.Close()
            End If
            con = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Jet's text driver treats App_path as a database and Questions.csv as a table. HDR=YES takes
    ''' column names from the first row, and CharacterSet=65001 reads the file as UTF-8.
    ''' </summary>
    Private Sub insertinto_questions_table()
        Dim strtmpfilename As String
        Dim strfolderpath As String
        Dim cmd As OleDbCommand
        strtmpfilename = "Questions.csv"
        strfolderpath = App_path()
        cmd = New OleDbCommand("insert into Questions(QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln,subcatind,Subqtype,EnteredBy,LastEditedBy) select Qid,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln,SubCatInd,Subqtype,EnteredBy,LastEditedBy from [Text;FMT=Delimited;HDR=YES;IMEX=2;CharacterSet=65001;DATABASE=" & strfolderpath & "].[" & strtmpfilename & "]", con)
        cmd.ExecuteNonQuery()

    End Sub
    Private Sub RemoveString()
        Dim strChars As String

        strChars = My.Computer.FileSystem.ReadAllText(App_path() & "\Questions.csv")

    End Sub
    ''' <summary>
    ''' Copies Answers.csv with AnswerID going into [Index]. Index is bracketed because it is a
    ''' reserved word in Jet SQL. This file is read without the CharacterSet option that
    ''' Questions.csv uses.
    ''' </summary>
    Private Sub insertinto_Answers_table()
        Dim cmd As OleDbCommand
        Dim strtmpfilename As String
        Dim strfolderpath As String

        strtmpfilename = "Answers.csv"
        strfolderpath = App_path()
        cmd = New OleDbCommand("insert into Answers([Index],Answer,CorrectAns,QId) select AnswerID,Answer,CorrectAns,QId from [Text;DATABASE=" & strfolderpath & "].[" & strtmpfilename & "]", con)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Loads FillNBlankType1.csv into a DataTable and inserts each row on its own. AnsctlVisible is
    ''' always written as True here.
    ''' </summary>
    Private Sub insertinto_fillinblanktable()
        Dim struserscript As String
        struserscript = App_path() & "\" & "FillNBlankType1.csv"

        Dim datatbiquware As DataTable
        datatbiquware = get_datafrom_csv(struserscript)
        Dim intqid As Integer, intansno As Integer
        Dim strans As String
        Dim blnanscor As Boolean
        Dim cmd As OleDbCommand
        strans = ""
        For Each dr As System.Data.DataRow In datatbiquware.Rows
            strans = dr("Answer")
            intqid = dr("QID")
            intansno = dr("AnsSrNo")

            blnanscor = True
            ' Single quotes are doubled to fit the SQL literal; for example, an answer "it's" is
            ' stored from 'it''s'. The Boolean is written as True, which Jet accepts as a literal.
            cmd = New OleDbCommand("INSERT into FillNBlankType1(AnsSrNo,Answer,QID,AnsctlVisible)values(" & intansno & ",'" & Replace(strans, "'", "''") & "'," & intqid & "," & blnanscor & ")", con)
            cmd.ExecuteNonQuery()

        Next

    End Sub
    ''' <summary>
    ''' Loads DragNDropType1.csv and inserts each row into DragNDrop. The three flag columns count
    ''' as True only when their text is exactly "1".
    ''' </summary>
    Private Sub insertinto_dragndroptype1table()
        Dim struserscript As String
        struserscript = App_path() & "\" & "DragNDropType1.csv"

        Dim datatbiquware As DataTable

        datatbiquware = get_datafrom_csv(struserscript)

        Dim intqid As Integer, intansno As Integer
        Dim strquestion As String
        Dim strans As String
        Dim blnanscor As Boolean, blnqusctlvisible As Boolean, blnansctlvisible As Boolean

        Dim strqusctlvisible As String, strctlvisible As String, strcandanscor As String

        For Each dr As System.Data.DataRow In datatbiquware.Rows
            strquestion = dr("Question")
            strans = dr("Answer")
            intqid = dr("QID")
            intansno = Convert.ToInt32(dr("AnsSrNo"))
            strqusctlvisible = dr("Quesctlvisible")
            If strqusctlvisible = "1" Then
                blnqusctlvisible = True
            Else
                blnqusctlvisible = False
            End If
            strctlvisible = dr("Ansctlvisible")
            If strctlvisible = "1" Then
                blnansctlvisible = True
            Else
                blnansctlvisible = False
            End If
            strcandanscor = dr("AnsCor")
            If strcandanscor = "1" Then
                blnanscor = True
            Else
                blnanscor = False
            End If

            Dim cmd As OleDbCommand

            cmd = New OleDbCommand("INSERT into DragNDrop(AnsSrno,Question,Answer,Quesctlvisible,AnsctlVisible,Qid,AnsCor)values(" & intansno & ",'" & Replace(strquestion, "'", "''") & "','" & Replace(strans, "'", "''") & "'," & blnqusctlvisible & "," & blnansctlvisible & "," & intqid & "," & blnanscor & ")", con)
            cmd.ExecuteNonQuery()

        Next


    End Sub
    ''' <summary>
    ''' Reads a whole CSV into a DataTable through Jet. The file's folder is the data source and its
    ''' name is the table. HDR=YES makes the header names, such as "QID" and "AnsSrNo", the column
    ''' names that callers index by.
    ''' </summary>
    Private Function get_datafrom_csv(ByVal sfilepath As String) As DataTable

        Dim datatbiquware As New DataTable()
        Dim connStr2 As String
        Dim strFilename As String
        Dim strPath As String

        Dim strFullPath As String

        strFullPath = System.IO.Path.GetFullPath(sfilepath)
        strFilename = System.IO.Path.GetFileName(strFullPath)
        strPath = System.IO.Path.GetDirectoryName(strFullPath)


        connStr2 = "Provider=Microsoft.jet.OLEDB.4.0;Data Source=""" & strPath & "\"";Extended Properties=""text;HDR=YES;FMT=Delimited"""


        Dim strSQL As String = "Select * FROM [" & strFilename & "]"
        Dim da As New OleDb.OleDbDataAdapter(strSQL, connStr2)
        da.Fill(datatbiquware)
        da.Dispose()


        get_datafrom_csv = datatbiquware
    End Function
    ''' <summary>
    ''' Copies Categories.csv by column position: CatIndex goes to [Index], then name, the two score
    ''' columns and CatMustPass.
    ''' </summary>
    Private Sub insertinto_Categories_table()
        Dim strfolderpath As String
        Dim strtmpfilename As String
        strfolderpath = App_path()
        strtmpfilename = "Categories.csv"

        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("insert into Categories([Index],CatName,catmaxscore,catpassscore,catmustpass) select CatIndex,CatName,CatMinScore,CatPassScore,CatMustPass from [Text;DATABASE=" & strfolderpath & "].[" & strtmpfilename & "]", con)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Copies SubCategories.csv into Subcategory. MainCatId links each row to a category [Index],
    ''' which update_subcategory_score later filters on.
    ''' </summary>
    Private Sub insertinto_subcategory_table()
        Dim strfolderpath As String
        Dim strtmpfilename As String
        strfolderpath = App_path()

        strtmpfilename = "SubCategories.csv"
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("insert into Subcategory(subcatid,subcatname,maincatid,subcatmaxscore,subcatpassscore,subcatmustpass) select SubCatIndex,SubCatName,MainCatId,SubCatMinScore,SubCatPassScore,SubCatMustPass from [Text;DATABASE=" & strfolderpath & "].[" & strtmpfilename & "]", con)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Removes the downloaded CSV files and AdminConfig.xml and AdminDef.xml from App_path once the
    ''' import no longer needs them. "/" as a separator is accepted by the Windows file APIs.
    ''' </summary>
    Private Sub procto_delete_csvfiles()
        Dim struserscript As String
        struserscript = App_path() & "/" & "Questions.csv"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If

        struserscript = App_path() & "/" & "Answers.csv"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If

        struserscript = App_path() & "/" & "Categories.csv"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If

        struserscript = App_path() & "/" & "Cand_Details.csv"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If

        struserscript = App_path() & "/" & "group_details.csv"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If

        struserscript = App_path() & "/" & "Tbl_Examgrouplink.csv"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If

        struserscript = App_path() & "/" & "AdminConfig.xml"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If

        struserscript = App_path() & "/" & "AdminDef.xml"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If

        struserscript = App_path() & "/" & "SubCategories.csv"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If

        struserscript = App_path() & "/" & "FillNBlankType1.csv"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If
        struserscript = App_path() & "/" & "DragNDropType1.csv"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If

        struserscript = App_path() & "/" & "section_details.csv"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If

        struserscript = App_path() & "/" & "subsection_details.csv"
        If File.Exists(struserscript) Then
            File.Delete(struserscript)
        End If


    End Sub
    ''' <summary>
    ''' Downloads each media file that the loaded questions, answers and candidates name. The rule
    ''' depends on QType. HT fetches a single exhibit. S, M, FB1 and DT2 fetch "exhibit#audio". PDF
    ''' fetches the exhibit, and its QName and Expln are file names too. Every question also has IMG
    ''' sources scanned in QName and Expln, plus a media name after "#" in DiffLevel.
    ''' </summary>
    Private Sub fetch_imagefiles(ByVal strfoldername As String)
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim strexhibit As String
        Dim strquest As String
        Dim strexpln As String
        Dim strans As String
        Dim strtmpqtype As String
        strexhibit = ""
        strquest = ""
        strexpln = ""
        Dim strdifflevel As String

        strdifflevel = ""

        cmd = New OleDbCommand("select * from Questions", con)
        dr = cmd.ExecuteReader
        While dr.Read
            ' A DBNull becomes "NA", the marker the download helpers treat as "no file".
            strexhibit = IIf(IsDBNull(dr.Item("ExhibitPath")), "NA", dr.Item("ExhibitPath"))
            strquest = dr.Item("QName")
            strexpln = IIf(IsDBNull(dr.Item("Expln")), "NA", dr.Item("Expln"))
            strdifflevel = IIf(IsDBNull(dr.Item("DiffLevel")), "NA", dr.Item("DiffLevel"))


            strtmpqtype = dr.Item("QType")


            If strtmpqtype = "HT" Then
                If strexhibit <> "" And strexhibit <> "NA" Then
                    procto_download_imagefile(strexhibit, strfoldername)
                End If

            ElseIf strtmpqtype = "S" Or strtmpqtype = "M" Or strtmpqtype = "FB1" Or strtmpqtype = "DT2" Then
                proctodownloadexhibitandaudvid(strexhibit, strfoldername)

            ElseIf strtmpqtype = "PDF" Then

                If strexhibit <> "" And strexhibit <> "NA" Then
                    procto_download_imagefile(strexhibit, strfoldername)
                End If

                ' For PDF questions QName and Expln hold file names, not markup, so they are
                ' downloaded directly.
                procto_download_qusexplnpdffile(strquest, strexpln, strfoldername)

            End If


            ' These run for every question type, so images embedded as IMG tags in the text or
            ' explanation are always fetched.
            functoret_imagefile(strquest, strfoldername)
            functoret_imagefile(strexpln, strfoldername)

            ' DiffLevel may carry "level#mediafile"; only the part after "#" is downloaded.
            proctodownload_explnaudvid(strdifflevel, strfoldername)
        End While
        dr.Close()

        ' Answer texts can embed images too; their IMG sources are downloaded the same way.
        cmd = New OleDbCommand("select * from Answers", con)
        strans = ""
        dr = cmd.ExecuteReader
        While dr.Read
            strans = IIf(IsDBNull(dr.Item("Answer")), "NA", dr.Item("Answer"))
            functoret_imagefile(strans, strfoldername)
        End While
        dr.Close()

        fetch_candprofpicfiles(strfoldername)

    End Sub
    ''' <summary>
    ''' Downloads a PDF question's text file and explanation file; "" and "NA" mean none.
    ''' </summary>
    Private Sub procto_download_qusexplnpdffile(ByVal strquest As String, ByVal strexpln As String, ByVal strfoldername As String)

        If strquest <> "" And strquest <> "NA" Then
            procto_download_imagefile(strquest, strfoldername)
        End If
        If strexpln <> "" And strexpln <> "NA" Then
            procto_download_imagefile(strexpln, strfoldername)
        End If

    End Sub
    Private Function functoextractqtype(ByVal strqtype As String) As String
        Dim strfinalqtype As String
        Dim strtmparr() As String

        strtmparr = Split(strqtype, "#")
        If UBound(strtmparr) > 0 Then
            strfinalqtype = strtmparr(0)
        Else
            strfinalqtype = strqtype
        End If

        functoextractqtype = strfinalqtype
    End Function
    ''' <summary>
    ''' For "Basic#expl.mp3" this downloads expl.mp3. A value without "#" downloads nothing, and an
    ''' empty part after "#" is skipped.
    ''' </summary>
    Private Sub proctodownload_explnaudvid(ByVal strdifflvl As String, ByVal strfoldername As String)
        Dim strtmparr() As String
        Dim strtmpaudfname As String

        strtmparr = Split(strdifflvl, "#")

        If UBound(strtmparr) > 0 Then
            strtmpaudfname = strtmparr(1)


            If strtmpaudfname <> "" Then
                procto_download_imagefile(strtmpaudfname, strfoldername)
            End If

        Else
        End If


    End Sub
    ''' <summary>
    ''' Handles "exhibit#audio". For "pic.png#clip.mp3" both files are fetched. For "NA#clip.mp3"
    ''' only the clip is fetched. A value without "#" is treated as one file name unless it is "" or
    ''' "NA".
    ''' </summary>
    Private Sub proctodownloadexhibitandaudvid(ByVal strexhibitpath As String, ByVal strfoldername As String)
        Dim strtmparr() As String
        Dim strtmpexhibitfname As String
        Dim strtmpaudfname As String
        strtmpexhibitfname = ""

        strtmparr = Split(strexhibitpath, "#")

        If UBound(strtmparr) > 0 Then
            strtmpexhibitfname = strtmparr(0)
            strtmpaudfname = strtmparr(1)

            If strtmpexhibitfname <> "" And strtmpexhibitfname <> "NA" Then
                procto_download_imagefile(strtmpexhibitfname, strfoldername)
            End If
            If strtmpaudfname <> "" Then
                procto_download_imagefile(strtmpaudfname, strfoldername)
            End If

        Else
            If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                procto_download_imagefile(strexhibitpath, strfoldername)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Finds IMG tags in markup and downloads each quoted SRC value. Trace for the text starting at
    ''' a match, IMG src="a.png". InStr finds "SRC" at 1-based 5, so begin is 9. IndexOf from
    ''' 0-based 9 finds the closing quote at 14. Substring(8, 6) is "a.png with its opening quote,
    ''' and removing quotes leaves a.png.
    ''' </summary>
    Private Sub functoret_imagefile(ByVal htmlstring As String, ByVal strfoldername As String)
        Dim HTML As String = htmlstring
        Dim SaveTo As String = Nothing
        Dim FindThis As String = "IMG"
        Dim start As Integer, begin As Integer, [stop] As Integer
        Dim imgname As String

        imgname = ""

        FindThis = Regex.Escape(FindThis)

        For Each item As Match In Regex.Matches(HTML, FindThis, RegexOptions.IgnoreCase)

            ' A match at index 0 is skipped. In markup the tag name follows "<", so real tags
            ' match at 1 or later.
            If item.Index > 0 Then
                Dim src As String = HTML.Substring(item.Index)


                ' The search runs from the IMG match to the end of the string; InStr is 1-based
                ' and, with CompareMethod.Text, ignores case.
                start = InStr(src, "SRC", CompareMethod.Text)

                If start > 0 Then
                    begin = start + 4
                    [stop] = src.IndexOf("""", begin)
                    If [stop] > -1 Then
                        imgname = src.Substring((begin - 1), (([stop] + 1) - begin))
                        imgname = imgname.Replace(Chr(34), "")
                        If imgname <> "" Then
                            procto_download_imagefile(imgname, strfoldername)
                        End If
                    End If
                End If

            End If
        Next

    End Sub
    ''' <summary>
    ''' Opens author_db.mdb in App_path\&lt;strfoldername&gt; with the Jet 4.0 provider and its
    ''' database password, storing the connection in the shared con. On failure it shows a message
    ''' and rethrows, so the export stops.
    ''' </summary>
    Private Sub procto_accdatabase1(ByVal strfoldername As String)
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\" & strfoldername & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=<MDB_PASSWORD>")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Downloads one media file from the exam's server folder, User&lt;id&gt;_&lt;gfoldername&gt;,
    ''' into the same relative path under App_path\&lt;strfoldername&gt;. Names that resolve outside
    ''' that folder are ignored.
    ''' </summary>
    Private Sub procto_download_imagefile(ByVal strexhibitpath As String, ByVal strfoldername As String)
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid & "_" & gfoldername
        End If

        strserverpath = gserverurl & "/" & strfolderpath & "/" & strexhibitpath
        strlocalpath = App_path() & "\" & strfoldername & "\" & strexhibitpath
        ' For example, a name such as "..\..\x.png" resolves above the exam folder and is dropped
        ' before any delete or download.
        If Not functo_isinsidefolder(App_path() & "\" & strfoldername, strlocalpath) Then
            Exit Sub
        End If
        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If
    End Sub
    ''' <summary>
    ''' Runs after insertinto_candidates_table, so Cand_Details holds this export's candidates. Each
    ''' non-empty profile picture other than "NA" is downloaded.
    ''' </summary>
    Private Sub fetch_candprofpicfiles(ByVal strfoldername As String)
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim strcandprofileimg As String

        strcandprofileimg = ""

        cmd = New OleDbCommand("select * from Cand_Details", con)
        dr = cmd.ExecuteReader
        While dr.Read
            strcandprofileimg = dr.Item("candprofpic")
            If strcandprofileimg <> "" And strcandprofileimg <> "NA" Then
                procto_download_candprofpic(strcandprofileimg, strfoldername)
            End If
        End While
        dr.Close()
    End Sub
    ''' <summary>
    ''' Profile pictures come from the account folder, User&lt;id&gt;, not from the per-exam folder;
    ''' they still land inside the exam folder.
    ''' </summary>
    Private Sub procto_download_candprofpic(ByVal strprofpic As String, ByVal strfoldername As String)
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid
        End If

        strserverpath = gserverurl & "/" & strfolderpath & "/" & strprofpic
        strlocalpath = App_path() & "\" & strfoldername & "\" & strprofpic
        If Not functo_isinsidefolder(App_path() & "\" & strfoldername, strlocalpath) Then
            Exit Sub
        End If
        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If
    End Sub
    ''' <summary>
    ''' Works out how the loaded questions split into exams and writes the result to AdminConfig and
    ''' AdminDef. In "st", when NofQues is 0 or larger than the question count: 30 or more questions
    ''' make 3 exams of floor(count/3), so 45 gives 3 of 15; fewer make one exam of all. Otherwise,
    ''' as in "mt" with a nonzero NofQues, the count is floor(count/NofQues), so 45 with 20 gives 2
    ''' exams of 20.
    ''' </summary>
    Private Sub update_admintable()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim intexams As Short
        Dim intnofques As Short
        Dim strexamnum As String
        Dim strexname As String
        Dim intnumexams As Integer
        Dim intnofques1 As Short
        Dim strstarttime As String

        strexamnum = ""
        strexname = ""
        strstarttime = "UA"
        intnumexams = 1

        ' procto_importcsvto_mdbdatabase keeps con open, so this only matters when the connection
        ' was closed in between.
        If con.State = ConnectionState.Closed Then
            con.Open()
        End If
        If gstrexportmode = "mt" Then
            strexname = gfoldername
        ElseIf gstrexportmode = "st" Then
            strexname = gfoldername & "#" & gstrsubtest
        End If


        ' The value "0" and an empty number are both stored as "NA".
        If gstrexamnumber <> "0" Then
            strexamnum = gstrexamnumber
        Else
            strexamnum = "NA"
        End If
        If strexamnum = "" Then
            strexamnum = "NA"
        End If
        cmd = New OleDbCommand("select count(*) from questions", con)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            intexams = dr.Item(0)
        End If
        dr.Close()

        ' NofQues here is the value insertinto_adminconf_table just wrote from the server's
        ' AdminConfig.xml, or the template's value when that step did nothing.
        cmd = New OleDbCommand("select * from AdminConfig", con)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            intnofques1 = dr.Item("NofQues")
        End If
        dr.Close()

        If gstrexportmode = "st" Then

            If intnofques1 > intexams Or intnofques1 = 0 Then
                If intexams >= 30 Then
                    intnumexams = 3
                    intnofques = Math.Floor(intexams / 3)
                Else
                    intnumexams = 1
                    intnofques = intexams
                End If
            Else
                intnumexams = Math.Floor(intexams / intnofques1)
                intnofques = intnofques1
            End If

        ElseIf gstrexportmode = "mt" Then
            If intnofques1 <> 0 Then
                ' In "mt", NofQues above the question count gives 0 exams here. For example, 10
                ' questions with NofQues 20 give 0, and the fixes below turn that into one exam.
                intnumexams = Math.Floor(intexams / intnofques1)
                intnofques = intnofques1
            Else
                intnumexams = 1

                intnofques = intexams
            End If
        End If

        Dim strfinal_examnumenabled As String

        ' Built before the zero fix below, so 0 exams first give "", which is replaced by "1".
        strfinal_examnumenabled = fetch_examnum_enabled(intnumexams)
        If strfinal_examnumenabled = "" Then
            strfinal_examnumenabled = "1"
        End If
        If intnumexams = 0 Then
            intnumexams = 1
        End If
        ' Both updates have no WHERE clause, so they set every row of AdminConfig and of AdminDef
        ' to the same split.
        cmd = New OleDbCommand("update AdminConfig set NofQues=" & intnofques & ", Exams=" & intnumexams & ",ExamName=?,ExamNum=?,ExamsEnabled=?", con)
        cmd.Parameters.AddWithValue("@ExamName", If(strexname, ""))
        cmd.Parameters.AddWithValue("@ExamNum", If(strexamnum, ""))
        cmd.Parameters.AddWithValue("@ExamsEnabled", strfinal_examnumenabled)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("update AdminDef set NofQuesDef=" & intnofques & ", ExamsDef=" & intnumexams & ",ExamNameDef=?,ExamNum=?,ExamsEnabled=?", con)
        cmd.Parameters.AddWithValue("@ExamNameDef", If(strexname, ""))
        cmd.Parameters.AddWithValue("@ExamNum", If(strexamnum, ""))
        cmd.Parameters.AddWithValue("@ExamsEnabled", strfinal_examnumenabled)
        cmd.ExecuteNonQuery()

        ' Starttime is reset to "UA" in both tables.
        cmd = New OleDbCommand("update AdminConfig set Starttime='" & strstarttime & "'", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDbCommand("update AdminDef set Starttime='" & strstarttime & "'", con)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Builds the "#"-joined list 1..intnumexams, for example 3 gives "1#2#3". Zero or a negative
    ''' number gives "".
    ''' </summary>
    Private Function fetch_examnum_enabled(ByVal intnumexams As Integer) As String
        Dim intcntr As Integer
        Dim strtmpvalue As String
        Dim intnextexamnum As Integer

        strtmpvalue = ""
        fetch_examnum_enabled = ""

        For intcntr = 0 To intnumexams - 1
            intnextexamnum = intcntr + 1
            strtmpvalue = strtmpvalue & intnextexamnum & "#"


        Next

        If strtmpvalue <> "" Then
            strtmpvalue = Left(strtmpvalue, Len(strtmpvalue) - 1)
        End If
        fetch_examnum_enabled = strtmpvalue
    End Function
    ''' <summary>
    ''' Same delete-then-download pattern, but Cand_Details.csv comes from the account folder
    ''' User&lt;id&gt;, without the exam name.
    ''' </summary>
    Private Sub procto_download_candcsvfiles()
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid
        End If
        strserverpath = gserverurl & "/" & strfolderpath & "/Cand_Details.csv"
        strlocalpath = App_path() & "\Cand_Details.csv"

        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If

    End Sub
    ''' <summary>
    ''' Same pattern, for group_details.csv from the account folder.
    ''' </summary>
    Private Sub procto_download_groupcsvfiles()
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid
        End If
        strserverpath = gserverurl & "/" & strfolderpath & "/group_details.csv"
        strlocalpath = App_path() & "\group_details.csv"

        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If

    End Sub
    ''' <summary>
    ''' Same pattern, for section_details.csv from the account folder.
    ''' </summary>
    Private Sub procto_download_sectioncsvfiles()
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid
        End If
        strserverpath = gserverurl & "/" & strfolderpath & "/section_details.csv"
        strlocalpath = App_path() & "\section_details.csv"

        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If

    End Sub
    ''' <summary>
    ''' Same pattern, for subsection_details.csv from the account folder.
    ''' </summary>
    Private Sub procto_download_subsectioncsvfiles()
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid
        End If
        strserverpath = gserverurl & "/" & strfolderpath & "/subsection_details.csv"
        strlocalpath = App_path() & "\subsection_details.csv"

        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If

    End Sub
    ''' <summary>
    ''' Same pattern, for Tbl_Examgrouplink.csv from the account folder.
    ''' </summary>
    Private Sub procto_download_candexamgroupcsvfiles()
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String

        strserverpath = ""
        strlocalpath = ""
        strfolderpath = ""
        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid
        End If
        strserverpath = gserverurl & "/" & strfolderpath & "/Tbl_Examgrouplink.csv"
        strlocalpath = App_path() & "\Tbl_Examgrouplink.csv"

        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserverpath, strlocalpath)
        End If

    End Sub
    ''' <summary>
    ''' Replaces all candidate rows with those of Cand_Details.csv. canduserid maps to user_id and
    ''' candprofilepic maps to candprofpic, which fetch_candprofpicfiles reads later. The rows then
    ''' get the owner id.
    ''' </summary>
    Private Sub insertinto_candidates_table()
        Dim strtmpfilename As String
        Dim strfolderpath As String
        Dim cmd As OleDbCommand

        cmd = New OleDbCommand("delete * from Cand_Details", con)
        cmd.ExecuteNonQuery()

        strtmpfilename = "Cand_Details.csv"
        strfolderpath = App_path()
        cmd = New OleDbCommand("insert into Cand_Details(candid,candname,candemailid,candpassword,user_id,candprofpic) select candid,candname,candemailid,candpassword,canduserid,candprofilepic from [Text;DATABASE=" & strfolderpath & "].[" & strtmpfilename & "]", con)
        cmd.ExecuteNonQuery()

        procto_update_adminid_incandtable()

    End Sub
    ''' <summary>
    ''' Replaces all group rows with group_details.csv.
    ''' </summary>
    Private Sub insertinto_groups_table()
        Dim strtmpfilename As String
        Dim strfolderpath As String
        Dim cmd As OleDbCommand

        cmd = New OleDbCommand("delete * from group_details", con)
        cmd.ExecuteNonQuery()

        strtmpfilename = "group_details.csv"
        strfolderpath = App_path()

        cmd = New OleDbCommand("insert into group_details(groupid,groupname) select groupid,groupname from [Text;DATABASE=" & strfolderpath & "].[" & strtmpfilename & "]", con)
        cmd.ExecuteNonQuery()


    End Sub
    ''' <summary>
    ''' Replaces all section rows with section_details.csv.
    ''' </summary>
    Private Sub insertinto_section_table()
        Dim strtmpfilename As String
        Dim strfolderpath As String
        Dim cmd As OleDbCommand

        cmd = New OleDbCommand("delete * from section_details", con)
        cmd.ExecuteNonQuery()

        strtmpfilename = "section_details.csv"
        strfolderpath = App_path()

        cmd = New OleDbCommand("insert into section_details(sectionid,sectionname,groupid) select sectionid,sectionname,groupid from [Text;DATABASE=" & strfolderpath & "].[" & strtmpfilename & "]", con)
        cmd.ExecuteNonQuery()


    End Sub
    ''' <summary>
    ''' Replaces all subsection rows with subsection_details.csv.
    ''' </summary>
    Private Sub insertinto_subsection_table()
        Dim strtmpfilename As String
        Dim strfolderpath As String
        Dim cmd As OleDbCommand

        cmd = New OleDbCommand("delete * from subsection_details", con)
        cmd.ExecuteNonQuery()


        strtmpfilename = "subsection_details.csv"
        strfolderpath = App_path()

        cmd = New OleDbCommand("insert into subsection_details(subsectionid,subsectionname,sectionid,groupid) select subsectionid,subsectionname,sectionid,groupid from [Text;DATABASE=" & strfolderpath & "].[" & strtmpfilename & "]", con)
        cmd.ExecuteNonQuery()


    End Sub
    ''' <summary>
    ''' Replaces the exam-group links. The CSV column subtest is stored as subtestname.
    ''' </summary>
    Private Sub insertinto_examgroup_table()
        Dim strtmpfilename As String
        Dim strfolderpath As String
        Dim cmd As OleDbCommand

        cmd = New OleDbCommand("delete * from Tbl_Examgrouplink", con)
        cmd.ExecuteNonQuery()


        strtmpfilename = "Tbl_Examgrouplink.csv"
        strfolderpath = App_path()


        cmd = New OleDbCommand("insert into Tbl_Examgrouplink(srno,typeid,candid,groupname,examname,subtestname,sectionname,subsectionname) select srno,typeid,candid,groupname,examname,subtest,sectionname,subsectionname from [Text;DATABASE=" & strfolderpath & "].[" & strtmpfilename & "]", con)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Loads the exam settings from User&lt;id&gt;_&lt;gfoldername&gt;/AdminConfig.xml into
    ''' AdminConfig row 1 and AdminDef. The file is first probed over FTP at the root from
    ''' functoretfinalftppath and then downloaded over HTTP. If the probe or the download fails,
    ''' both tables keep their template values.
    ''' </summary>
    Private Sub insertinto_adminconf_table()

        Dim strtmpserverpath As String
        Dim intexams As Integer
        Dim intnofques As Integer
        Dim intexamnum As Integer
        Dim strtmpadminid As String
        Dim stradminconfigfileloc As String
        Dim stradminconfserverpath As String
        Dim strouterfolderpath As String

        Dim intpasspercentage As Integer
        Dim intmaxscore As Integer
        Dim intmaxtime As Integer
        Dim intBeginScore As Integer
        Dim intIntScore As Integer
        Dim intExpScore As Integer
        Dim blnLearnMode As Boolean
        Dim blnExamMode As Boolean
        Dim blnPrevious As Boolean
        Dim blnReview As Boolean
        Dim blnbookmark As Boolean
        Dim blnpausetimer As Boolean
        Dim blndefault_user As Boolean
        Dim blnenableQ As Boolean
        Dim blngeoloc As Boolean
        Dim blnotp As Boolean
        Dim blnimagecasting As Boolean
        Dim blnvideocasting As Boolean
        Dim intexamstatus As Boolean
        Dim blnviewcatscore As Boolean, strtmpviewcatscore As String
        Dim intmintime As Integer

        intmintime = 0

        strtmpadminid = ""
        stradminconfigfileloc = ""
        stradminconfserverpath = ""
        strtmpviewcatscore = ""

        intexamnum = 0
        ' Asked of the server up front, even when the XML is never found, and used only when the
        ' XML's NofQues is 0.
        intnofques = fetch_totalques()
        Dim cmd As OleDbCommand
        strtmpserverpath = functoretfinalftppath()

        If gstrmode = "1" Then
            strtmpadminid = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strtmpadminid = "User" & gstradminid & "_" & gfoldername
        End If
        stradminconfserverpath = gserverurl & "/" & strtmpadminid & "/AdminConfig.xml"
        stradminconfigfileloc = App_path() & "\AdminConfig.xml"

        strouterfolderpath = App_path() & "/"

        If checkfor_fileexists(stradminconfigfileloc) Then
            procto_delete_file(stradminconfigfileloc)
        End If
        If CheckIfFtpFileExists(strtmpserverpath & "/" & strtmpadminid & "/AdminConfig.xml") Then


            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                If GetxmlFile(stradminconfserverpath, stradminconfigfileloc) Then

                    Dim xmldoc As New XmlDocument
                    Dim xmlnode As XmlNodeList
                    xmldoc.Load(stradminconfigfileloc)
                    ' Selects the root element; its children are read by position, so the XML must
                    ' keep its element order.
                    xmlnode = xmldoc.SelectNodes("AdminConfig")
                    For Each node As XmlNode In xmlnode
                        ' Child 16 becomes Exams, child 4 NofQues, 5 pass percentage, 6 max score,
                        ' 7 max time, and 11 to 13 the three level scores. Each InnerText is
                        ' converted implicitly, so non-numeric text throws.
                        intexamnum = node.ChildNodes.Item(16).InnerText
                        intexams = node.ChildNodes.Item(4).InnerText
                        If intexams = 0 Then
                            intexams = intnofques
                        End If
                        intpasspercentage = node.ChildNodes.Item(5).InnerText
                        intmaxscore = node.ChildNodes.Item(6).InnerText
                        intmaxtime = node.ChildNodes.Item(7).InnerText

                        intBeginScore = node.ChildNodes.Item(11).InnerText
                        intIntScore = node.ChildNodes.Item(12).InnerText
                        intExpScore = node.ChildNodes.Item(13).InnerText


                        ' Children 8, 9, 14, 15 and 18 to 20 are Boolean flags and must convert
                        ' from their text, for example "True" or "1". EnableLogin is always
                        ' written as False.
                        blnLearnMode = node.ChildNodes.Item(8).InnerText
                        blnExamMode = node.ChildNodes.Item(9).InnerText
                        blnPrevious = node.ChildNodes.Item(14).InnerText
                        blnReview = node.ChildNodes.Item(15).InnerText
                        blnbookmark = node.ChildNodes.Item(18).InnerText
                        blnpausetimer = node.ChildNodes.Item(19).InnerText
                        blndefault_user = node.ChildNodes.Item(20).InnerText
                        blnenableQ = False


                        intmintime = node.ChildNodes.Item(28).InnerText
                        blngeoloc = node.ChildNodes.Item(29).InnerText
                        blnotp = node.ChildNodes.Item(30).InnerText
                        blnimagecasting = node.ChildNodes.Item(31).InnerText
                        blnvideocasting = node.ChildNodes.Item(32).InnerText
                        strtmpviewcatscore = node.ChildNodes.Item(33).InnerText
                        blnviewcatscore = node.ChildNodes.Item(34).InnerText

                    Next
                    ' examstatus is True for "1" and False for "0"; any other text leaves the
                    ' Boolean at its default, False.
                    If strtmpviewcatscore = "1" Then
                        intexamstatus = True
                    ElseIf strtmpviewcatscore = "0" Then
                        intexamstatus = False
                    End If
                    ' Numbers and Booleans are written into the SQL text; VB renders the Booleans
                    ' as True and False, which Jet accepts. Only the exam name, set to
                    ' gfoldername, is bound as a parameter.
                    cmd = New OleDbCommand("UPDATE AdminConfig SET ExamName=?, NofQues=" & intexams & ", Passpercentage=" & intpasspercentage & ", MaxScore=" & intmaxscore & ", MaxTime=" & intmaxtime & ",BeginScore=" & intBeginScore & ", IntScore=" & intIntScore & ",ExpScore=" & intExpScore & ",Exams=" & intexamnum & ",LearnMode=" & blnLearnMode & ", ExamMode=" & blnExamMode & ", Previous=" & blnPrevious & ", Review=" & blnReview & ",BookmarkDef=" & blnbookmark & ",Pausetimerdef=" & blnpausetimer & ", default_user=" & blndefault_user & ", EnableLogin=" & blnenableQ & ",MinTime=" & intmintime & ",geolocation=" & blngeoloc & ",otp=" & blnotp & ",imagecasting=" & blnimagecasting & ",videocasting=" & blnvideocasting & ",examstatus=" & intexamstatus & ",viewcatscore=" & blnviewcatscore & " where [Index]=1 ", con)
                    cmd.Parameters.AddWithValue("@ExamName", If(gfoldername, ""))
                    cmd.ExecuteNonQuery()

                    ' AdminDef has no WHERE clause, so every row gets the question count, exam
                    ' count and name; the second update limits the remaining defaults to [Index]
                    ' 1.
                    cmd = New OleDbCommand("update AdminDef Set NofQuesDef=" & intexams & ", ExamsDef = " & intexamnum & ", ExamNameDef =?", con)
                    cmd.Parameters.AddWithValue("@ExamNameDef", If(gfoldername, ""))
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand("update AdminDef set PassPercentageDef=" & intpasspercentage & ", MaxScoreDef=" & intmaxscore & ",MaxTimeDef=" & intmaxtime & ",BeginScoreDef=" & intBeginScore & ", IntScoreDef=" & intIntScore & ",ExpScoreDef=" & intExpScore & ",LearnModeDef=" & blnLearnMode & ", ExamModeDef=" & blnExamMode & ", PreviousDef=" & blnPrevious & ", ReviewDef=" & blnReview & ",BookmarkDef=" & blnbookmark & ",Pausetimerdef=" & blnpausetimer & ",default_user=" & blndefault_user & ", EnableLogin=" & blnenableQ & ",MinTime=" & intmintime & ",geolocation=" & blngeoloc & ",otp=" & blnotp & ",imagecasting=" & blnimagecasting & ",videocasting=" & blnvideocasting & ",examstatus=" & intexamstatus & ",viewcatscore=" & blnviewcatscore & " where [Index]=1 ", con)
                    cmd.ExecuteNonQuery()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tells whether a file exists on the FTP server by asking for its size. It returns True on any
    ''' success. It returns False when there is no reply or the reply is 550 (file unavailable), and
    ''' also on any other FTP error, because the function then ends with its Boolean default.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        ' Reloads gstrserusername and gstrserpasswd from ftplogin.enc on every call, so the probe
        ' always uses the stored login.
        checkfor_ftploginfile()
        ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

        Dim request As FtpWebRequest = DirectCast(WebRequest.Create(fileUri), FtpWebRequest)
        request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)

        request.Method = WebRequestMethods.Ftp.GetFileSize

        Try
            Dim response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
            response.Close()
            Return True
        Catch webEx As WebException
            Dim response As FtpWebResponse = DirectCast(webEx.Response, FtpWebResponse)
            If response IsNot Nothing Then response.Close()
            If response Is Nothing OrElse FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                Return False
            End If
        End Try

    End Function

    ''' <summary>
    ''' Writes exam.enc for a server export. A new file gets
    ''' "&lt;gstrexamfoldername&gt;_dd-MM-yy_v&lt;expversnum&gt;". An existing file keeps its first
    ''' three "_" fields, and "_v" plus expversnum is appended to them. The date is appended to the
    ''' global gstrexamfoldername in both cases, even when it is not written.
    ''' </summary>
    Public Sub create_textfile_forexamenc(ByVal strfoldername As String)
        Dim strsysdate As String
        Dim strexpversion As String
        Dim strtmpfoldername As String

        strsysdate = Format(Date.Now, "dd-MM-yy")
        gstrexamfoldername = gstrexamfoldername & "_" & strsysdate

        strexpversion = ""
        strtmpfoldername = ""
        ' The old content is read before the file is emptied below, since the version line is
        ' rebuilt from it.
        strexpversion = proctoreadfromfile(strfoldername)
        Dim folderpath = App_path() & "\" & strfoldername
        Dim strtxtFilePath = folderpath & "\exam.enc"
        If Not File.Exists(strtxtFilePath) Then
            Dim txtFileStream = File.Create(strtxtFilePath)
            txtFileStream.Dispose()
            Dim strwrite1 As New StreamWriter(strtxtFilePath, True)

            strtmpfoldername = gstrexamfoldername & "_v" & expversnum
            strwrite1.WriteLine(strtmpfoldername)
            strwrite1.Close()
        Else
            File.WriteAllText(strtxtFilePath, "")
            Dim strwrite As New StreamWriter(strtxtFilePath, True)
            Dim strtmparr() As String
            strtmparr = Split(strexpversion, "_")
            If UBound(strtmparr) > 0 Then
                ' Existing text without "_" leaves strtmpfoldername empty, so an empty line is
                ' written.
                strtmpfoldername = strtmparr(0) & "_" & strtmparr(1) & "_" & strtmparr(2) & "_v" & expversnum
            End If
            strwrite.WriteLine(strtmpfoldername)
            strwrite.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns the text of exam.enc with every CR and space removed. When the file is missing or
    ''' empty the function returns Nothing, its String default.
    ''' </summary>
    Private Function proctoreadfromfile(ByVal strfoldername As String) As String
        Dim folderpath As String
        Dim strfinal As String

        strfinal = ""
        folderpath = App_path() & "\" & strfoldername
        Dim strtxtFilePath = folderpath & "\exam.enc"

        Dim strfullfilepath As String = Path.Combine(folderpath, Path.GetFileName(strtxtFilePath))
        If File.Exists(strfullfilepath) Then
            strfinal = File.ReadAllText(strfullfilepath)
        End If
        If strfinal <> "" Then
            strfinal = Replace(strfinal, vbCr, "")
            strfinal = strfinal.Replace(" ", "")
            strfinal = Trim_spaces(strfinal)
            proctoreadfromfile = strfinal
        End If
    End Function
    ''' <summary>
    ''' Joins the space-separated words, dropping empty ones. For example, "a  b" splits into "a",
    ''' "", "b" and gives "a b". The first item is always kept, so leading spaces collapse to one.
    ''' An empty input returns Nothing.
    ''' </summary>
    Private Function Trim_spaces(ByVal query As String) As String
        Dim arrstring() As String
        Dim c As Integer
        Dim finalstring As String
        If query <> "" Then
            ' remove extra spaces

            arrstring = Split(query, " ")
            finalstring = arrstring(0)
            For c = 1 To UBound(arrstring)
                If arrstring(c) <> "" Then
                    finalstring = finalstring & " " & arrstring(c)
                End If
            Next
            Trim_spaces = finalstring
        End If
    End Function
    ''' <summary>
    ''' Posts op=2 with gstrcandid, gfoldername and gstrmode to AuthorExamPreview.php and converts
    ''' the reply to Integer, for example "120" to 120. A non-numeric reply raises, the message is
    ''' shown, and the result is 0. With no network it also returns 0.
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim op As String
        Dim intques As Integer = 0
        op = "2"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                Dim request As HttpWebRequest
                Dim response As WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim encoding As Encoding

                Dim StrPost As String
                Dim responseFromServer As String

                address = New Uri(gserverurl & "/AuthorExamPreview.php")
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim dataStream As Stream

                StrPost = ""
                StrPost = "&op=" & op & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                encoding = System.Text.Encoding.UTF8
                Dim byte1 As Byte() = encoding.GetBytes(StrPost)

                ' Set the content type of the data being posted.
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(byte1, 0, byte1.Length)
                dataStream.Close()
                response = request.GetResponse()
                dataStream = response.GetResponseStream()
                reader = New StreamReader(dataStream)

                responseFromServer = reader.ReadToEnd()

                intques = responseFromServer
                fetch_totalques = intques
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' HTTP download like GetFile, but the buffer grows. It starts at 5000001 bytes and doubles
    ''' whenever full, so files of any size are kept whole. It returns False on any exception and
    ''' True once the file is written.
    ''' </summary>
    Private Function GetxmlFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12


        Dim req As HttpWebRequest = CType(WebRequest.Create(filename), HttpWebRequest)
        Try
            Dim response As HttpWebResponse = CType(req.GetResponse(), HttpWebResponse)
            Dim stream As Stream = response.GetResponseStream()

            Dim bytes() As Byte = New Byte(5000000) {}

            Dim promptLength As Integer = bytes.Length
            Dim bytesIn As Integer = 0
            While promptLength > 0
                Dim rd As Integer = stream.Read(bytes, bytesIn, promptLength)
                If (rd = 0) Then
                    Exit While
                End If
                bytesIn += rd
                promptLength -= rd
                If promptLength = 0 Then
                    ' The new length is twice the old; promptLength becomes the free space after
                    ' bytesIn. For example, 5000001 bytes full gives 10000002, with 5000001 free.
                    ReDim Preserve bytes(bytes.Length * 2 - 1)
                    promptLength = bytes.Length - bytesIn
                End If
            End While


            Dim fs As FileStream = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            fs.Write(bytes, 0, bytesIn)
            stream.Close()
            fs.Close()
            GetxmlFile = True
        Catch ex As Exception
            GetxmlFile = False
        End Try

    End Function
    Private Sub procto_update_answers_table()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim dr1 As OleDbDataReader
        Dim intqid As Integer
        intqid = 0

        cmd = New OleDbCommand("Select * from Questions order by Qid", con)
        dr = cmd.ExecuteReader
        While dr.Read()   'Reading Table Values row by row
            intqid = dr(0)
            Dim strAnswer(0) As String
            Dim strCorrect(0) As Boolean
            cmd = New OleDbCommand("Select * from Answers where Qid=" & intqid & " order by index", con)
            dr1 = cmd.ExecuteReader
            While dr1.Read
                ReDim Preserve strAnswer(UBound(strAnswer) + 1)
                strAnswer(UBound(strAnswer) - 1) = dr1(1)
                ReDim Preserve strCorrect(UBound(strCorrect) + 1)
                strCorrect(UBound(strCorrect) - 1) = dr1(2)
            End While
            dr1.Close()
            cmd = New OleDbCommand("delete * from Answers where Qid=" & intqid, con)
            cmd.ExecuteNonQuery()


            For l = 0 To UBound(strAnswer) - 1
                cmd = New OleDbCommand("insert into Answers([Index], Answer, CorrectAns, QId) values(" & l + 1 & ",?," & strCorrect(l) & "," & intqid & ")", con)
                cmd.Parameters.AddWithValue("@Answer", If(strAnswer(l), ""))
                cmd.ExecuteNonQuery()
            Next
        End While

        dr.Close()
    End Sub
    ''' <summary>
    ''' Posts op=7 with the admin e-mail and order id to AuthorOperations.php and returns the raw
    ''' reply. Without a network it shows a message and returns Nothing; request errors are shown,
    ''' and it also returns Nothing.
    ''' </summary>
    Public Function fetch_adminid(ByVal strtmpemailid As String, ByVal strorderid As String) As String
        Dim op As String
        op = "7"
        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                Dim request As HttpWebRequest
                Dim response As WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim encoding As Encoding

                Dim StrPost As String
                Dim responseFromServer As String

                address = New Uri(gserverurl & "/AuthorOperations.php")
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim dataStream As Stream

                StrPost = ""
                StrPost = "&op=" & op & "&adminemailid=" & strtmpemailid & "&orderid=" & strorderid

                encoding = System.Text.Encoding.UTF8
                Dim byte1 As Byte() = encoding.GetBytes(StrPost)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(byte1, 0, byte1.Length)
                dataStream.Close()
                response = request.GetResponse()
                dataStream = response.GetResponseStream()
                reader = New StreamReader(dataStream)

                responseFromServer = reader.ReadToEnd()
                fetch_adminid = responseFromServer
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Posts op=3 with gstremailid and gserverurl to desktop_login.php. Only the reply "2" gives
    ''' True; "1", "3", any other reply, no network and errors all give False.
    ''' </summary>
    Public Function check_author_multipleadmin() As Boolean
        Dim op As String
        op = "3"
        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                Dim request As HttpWebRequest
                Dim response As WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim encoding As Encoding

                Dim StrPost As String
                Dim responseFromServer As String

                address = New Uri(gserverurl & "/desktop_login.php")
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim dataStream As Stream

                StrPost = ""
                StrPost = "&op=" & op & "&authemailid=" & gstremailid & "&dlink=" & gserverurl

                encoding = System.Text.Encoding.UTF8
                Dim byte1 As Byte() = encoding.GetBytes(StrPost)


                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(byte1, 0, byte1.Length)
                dataStream.Close()
                response = request.GetResponse()
                dataStream = response.GetResponseStream()
                reader = New StreamReader(dataStream)

                responseFromServer = reader.ReadToEnd()
                reader.Close()
                response.Close()
                If responseFromServer = "1" Then
                    check_author_multipleadmin = False
                    Exit Function
                ElseIf responseFromServer = "2" Then
                    check_author_multipleadmin = True
                ElseIf responseFromServer = "3" Then
                    check_author_multipleadmin = False
                    Exit Function
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Posts op=16 with gstrcandid, gfoldername and gstrmode to AuthorExamOperations.php and
    ''' returns the reply. No network and errors both return Nothing without a message.
    ''' </summary>
    Public Function fetchingadminid() As String
        Dim op As String

        op = "16"
        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                Dim request As HttpWebRequest
                Dim response As WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim encoding As Encoding

                Dim StrPost As String
                Dim responseFromServer As String

                address = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim dataStream As Stream

                StrPost = ""
                StrPost = "&op=" & op & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode

                encoding = System.Text.Encoding.UTF8
                Dim byte1 As Byte() = encoding.GetBytes(StrPost)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(byte1, 0, byte1.Length)
                dataStream.Close()
                response = request.GetResponse()
                dataStream = response.GetResponseStream()
                reader = New StreamReader(dataStream)

                responseFromServer = reader.ReadToEnd()
                fetchingadminid = responseFromServer
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                Exit Function
            End If
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Posts op=8 with gstremailid to AuthorOperations.php and returns the reply. Without a network
    ''' it shows a message and returns Nothing.
    ''' </summary>
    Public Function fetch_adminid_forauthor() As String
        Dim op As String

        op = "8"

        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                Dim request As HttpWebRequest
                Dim response As WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim encoding As Encoding

                Dim StrPost As String
                Dim responseFromServer As String

                address = New Uri(gserverurl & "/AuthorOperations.php")
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim dataStream As Stream

                StrPost = ""
                StrPost = "&op=" & op & "&authemailid=" & gstremailid

                encoding = System.Text.Encoding.UTF8
                Dim byte1 As Byte() = encoding.GetBytes(StrPost)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(byte1, 0, byte1.Length)
                dataStream.Close()
                response = request.GetResponse()
                dataStream = response.GetResponseStream()
                reader = New StreamReader(dataStream)

                responseFromServer = reader.ReadToEnd()
                fetch_adminid_forauthor = responseFromServer
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Posts op=5 with the given password to desktop_login.php and returns the reply text. Without
    ''' a network it returns Nothing silently; errors are shown.
    ''' </summary>
    Friend Function functo_decrypt_candpasswd(ByVal strpasswd As String) As String
        Dim op As String
        op = "5"
        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                Dim request As HttpWebRequest
                Dim response As WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim encoding As Encoding

                Dim StrPost As String
                Dim responseFromServer As String

                address = New Uri(gserverurl & "/desktop_login.php")
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim dataStream As Stream

                StrPost = ""
                StrPost = "&op=" & op & "&pwd=" & strpasswd

                encoding = System.Text.Encoding.UTF8
                Dim byte1 As Byte() = encoding.GetBytes(StrPost)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(byte1, 0, byte1.Length)
                dataStream.Close()
                response = request.GetResponse()
                dataStream = response.GetResponseStream()
                reader = New StreamReader(dataStream)

                responseFromServer = reader.ReadToEnd()
                functo_decrypt_candpasswd = responseFromServer
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    Private Sub proctoupdate_candpasswd()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select * from Cand_Details", con)
        dr = cmd.ExecuteReader

        Dim strtmpemailid As String
        Dim strcandpasswd As String
        Dim strpasswd As String

        If dr.HasRows = True Then
            Do While dr.Read
                strtmpemailid = dr.Item(2)
                strcandpasswd = dr.Item(3)
                strpasswd = functo_decrypt_candpasswd(strcandpasswd)

                cmd = New OleDbCommand("update Cand_Details set candpassword=? where candemailid=?", con)
                cmd.Parameters.AddWithValue("@candpassword", If(strpasswd, ""))
                cmd.Parameters.AddWithValue("@candemailid", If(strtmpemailid, ""))
                cmd.ExecuteNonQuery()


            Loop
            dr.Close()
        Else

        End If
    End Sub
    ''' <summary>
    ''' Stamps every candidate row with the owner id: gstrcandid in mode "1" and gstradminid in mode
    ''' "2". It then adds a Singuser_login row for that id named "Admin".
    ''' </summary>
    Private Sub procto_update_adminid_incandtable()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader

        Dim struseremailid As String
        struseremailid = ""

        If gstrmode = "1" Then
            struseremailid = gstrcandid
        ElseIf gstrmode = "2" Then
            struseremailid = gstradminid
        End If

        cmd = New OleDbCommand("select * from Cand_Details", con)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            ' The update has no WHERE clause, so every imported candidate gets the same adminid.
            cmd = New OleDbCommand("update Cand_Details set adminid=?", con)
            cmd.Parameters.AddWithValue("@adminid", If(struseremailid, ""))
            cmd.ExecuteNonQuery()
        End If
        dr.Close()

        Dim strusername As String

        strusername = "Admin"
        ' Inserted without clearing the table first, so each run on the same database adds another
        ' row.
        cmd = New OleDbCommand("insert into Singuser_login(User_id,User_Name) values(?,?)", con)
        cmd.Parameters.AddWithValue("@User_id", If(struseremailid, ""))
        cmd.Parameters.AddWithValue("@User_Name", strusername)
        cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Builds the questions of one subtest ("st" mode). It fetches &lt;gstrsubtest&gt;.txt from the
    ''' exam's subtests folder on the server and inserts every question id listed in it.
    ''' </summary>
    Private Sub procto_insert_qusanstable()
        Dim strsubtestfname As String
        Dim strsubteststfilepath As String
        Dim strfolderpath As String

        strsubtestfname = ""
        strsubteststfilepath = ""
        strfolderpath = ""
        Dim strdomname As String
        Dim strserversubteststfilepath As String
        strdomname = ""
        strdomname = functoretfinalftppath()
        strsubtestfname = gstrsubtest & ".txt"
        ' The subtest list is saved in App_path under the subtest's name, for example
        ' App_path\Part1.txt for subtest "Part1".
        strsubteststfilepath = App_path() & "\" & strsubtestfname

        If checkfor_fileexists(strsubteststfilepath) Then
            procto_delete_file(strsubteststfilepath)
        End If

        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid & "_" & gfoldername
        End If
        strserversubteststfilepath = gserverurl & "/" & strfolderpath & "/subtests/" & strsubtestfname

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strserversubteststfilepath, strsubteststfilepath)
        End If

        ' procto_read_fromlocalfile reads the file only if it exists, so without a network nothing
        ' is inserted.
        procto_read_fromlocalfile(strsubteststfilepath)
    End Sub
    ''' <summary>
    ''' Reads the subtest list line by line and hands every trimmed line that begins with "Qid" to
    ''' procto_insertqid, in file order. The file is deleted afterwards. A question is fully
    ''' inserted before the next line is read, because the per-question buffers are shared.
    ''' </summary>
    Private Sub procto_read_fromlocalfile(ByVal strfilepath As String)
        Dim aLine As String
        Dim intstartqid As Integer
        intstartqid = 0
        If File.Exists(strfilepath) Then

            Dim fs2 As New FileStream(strfilepath, FileMode.Open, FileAccess.Read)

            Dim s2 As New StreamReader(fs2)

            Do While s2.Peek <> -1
                aLine = s2.ReadLine
                aLine = Trim(aLine)

                ' The match is case-sensitive and must be at the start; for example "qid: 5" or
                ' "Q: 5" is ignored.
                If InStr(aLine, "Qid", CompareMethod.Binary) = 1 Then
                    procto_insertqid(aLine, intstartqid)
                    intstartqid = intstartqid + 1
                End If
            Loop

            s2.Close()
        End If
        If checkfor_fileexists(strfilepath) Then
            procto_delete_file(strfilepath)
        End If
    End Sub
    ''' <summary>
    ''' Takes the number after the first ":" of a line such as "Qid: 42" and fetches that question.
    ''' Text after a second ":" is ignored, and a non-numeric part throws in CInt. The counter i is
    ''' not used.
    ''' </summary>
    Private Sub procto_insertqid(ByVal strnewline As String, ByVal i As Integer)
        Dim tmparr() As String
        Dim varstr As String
        Dim intqid As Integer

        tmparr = Split(strnewline, ":")
        tmparr(1) = Trim(tmparr(1))
        varstr = tmparr(1)
        intqid = CInt(varstr)
        fetch_ques_forqid(intqid)

    End Sub
    ''' <summary>
    ''' Posts op=8 with the question id to AuthorExamOperations.php. The reply "1", "2" or "3" shows
    ''' its message and stops. Only "4" goes on to download Question.xml and insert the question,
    ''' and any other reply does nothing.
    ''' </summary>
    Private Sub fetch_ques_forqid(ByVal intqid As Integer)
        Dim op As String
        op = "8"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                Dim request As HttpWebRequest
                Dim response As WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim encoding As Encoding

                Dim StrPost As String
                Dim responseFromServer As String

                address = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim dataStream As Stream


                StrPost = ""
                StrPost = "&op=" & op & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & intqid & "&as=" & gstrmode
                encoding = System.Text.Encoding.UTF8
                Dim byte1 As Byte() = encoding.GetBytes(StrPost)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(byte1, 0, byte1.Length)
                dataStream.Close()
                response = request.GetResponse()
                dataStream = response.GetResponseStream()
                reader = New StreamReader(dataStream)

                responseFromServer = reader.ReadToEnd()
                reader.Close()
                response.Close()
                If responseFromServer = "1" Then
                    MsgBox("QId not found")
                    Exit Sub
                ElseIf responseFromServer = "2" Then
                    MsgBox("could not fetch category name")
                    Exit Sub
                ElseIf responseFromServer = "3" Then
                    MsgBox("could not fetch answers")
                    Exit Sub
                ElseIf responseFromServer = "4" Then
                    procto_download_quesdetfile(intqid)
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Downloads Question.xml for one question and unpacks it into the module buffers. strtmpques
    ''' gets the first nine child values. For answer-bearing types, strtmpans gets the answer/flag
    ''' pairs and intansopt their number. procto_update_qus_anstable then writes the question.
    ''' </summary>
    Private Sub procto_download_quesdetfile(ByVal intqid As Integer)
        Dim strserverpath As String
        Dim strlocalpath As String
        Dim strfolderpath As String
        Dim strouterfolderpath As String

        Dim intcntr As Integer
        Dim stranstype As String
        Dim intansscorchlen As Short

        strserverpath = ""
        strlocalpath = ""
        intcntr = 0
        intansscorchlen = 0
        strfolderpath = ""
        ' The buffers and the option count are reset for every question, so nothing leaks from the
        ' previous one.
        strtmpques = New String(0) {}
        strtmpans = New String(0) {}
        stranstype = ""
        intansopt = 0

        If gstrmode = "1" Then
            strfolderpath = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfolderpath = "User" & gstradminid & "_" & gfoldername
        End If

        strserverpath = gserverurl & "/" & strfolderpath & "/Question.xml"
        strlocalpath = App_path() & "\Question.xml"
        strouterfolderpath = App_path() & "/"

        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If


        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile_qus(strserverpath, strlocalpath) Then
                ' QType is taken from the DataTable of the same file; with several rows the last
                ' one wins.
                procto_writexmltodatatable()
                For Each dr As System.Data.DataRow In dtques.Rows

                    stranstype = dr("QType")
                Next

                Dim xmldoc1 As New XmlDocument
                Dim xmlnode1 As XmlNodeList
                xmldoc1.Load(strlocalpath)
                ' Selects the document's root element; the values are read by child position.
                xmlnode1 = xmldoc1.SelectNodes("Question")
                For Each node As XmlNode In xmlnode1
                    intansscorchlen = node.ChildNodes.Count

                    intcntr = 0
                    ' Reads children 0 to 8. Each pass stores into the current last slot and then
                    ' adds one, so the nine values sit at 0..8 with an empty slot at 9.
                    Do
                        strtmpques(UBound(strtmpques)) = node.ChildNodes.Item(intcntr).InnerText
                        ReDim Preserve strtmpques(UBound(strtmpques) + 1)
                        intcntr = intcntr + 1
                    Loop Until intcntr = 9
                    ' Only these types carry answer pairs here; DT2 is read later from dtques.
                    If stranstype = "S" Or stranstype = "M" Or stranstype = "HT" Or stranstype = "FB1" Or stranstype = "PDF" Then
                        ' The child count fixes the option count: count = 11 + 2 × options.
                        ' Example, 19 children: children 9 to 16 become strtmpans 0..7 as text,
                        ' flag, text, flag, and so on, for 4 options. Children 17 and 18 hold
                        ' entered-by and edited-by. Every branch below follows this layout.
                        If intansscorchlen = 19 Then
                            intansopt = 4
                            intcntr = 9
                            Do
                                strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intcntr).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                                intcntr = intcntr + 1
                            Loop Until intcntr = 17
                            strenteredby = node.ChildNodes.Item(17).InnerText
                            streditedby = node.ChildNodes.Item(18).InnerText

                        ElseIf intansscorchlen = 21 Then
                            intansopt = 5
                            intcntr = 9
                            Do
                                strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intcntr).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                                intcntr = intcntr + 1
                            Loop Until intcntr = 19

                            strenteredby = node.ChildNodes.Item(19).InnerText
                            streditedby = node.ChildNodes.Item(20).InnerText
                        ElseIf intansscorchlen = 23 Then
                            intansopt = 6
                            intcntr = 9
                            Do
                                strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intcntr).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                                intcntr = intcntr + 1
                            Loop Until intcntr = 21
                            strenteredby = node.ChildNodes.Item(21).InnerText
                            streditedby = node.ChildNodes.Item(22).InnerText
                        ElseIf intansscorchlen = 15 Then
                            intansopt = 2
                            intcntr = 9
                            Do
                                strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intcntr).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                                intcntr = intcntr + 1
                            Loop Until intcntr = 13
                            strenteredby = node.ChildNodes.Item(13).InnerText
                            streditedby = node.ChildNodes.Item(14).InnerText
                        ElseIf intansscorchlen = 17 Then
                            intansopt = 3
                            intcntr = 9
                            Do
                                strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intcntr).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                                intcntr = intcntr + 1
                            Loop Until intcntr = 15
                            strenteredby = node.ChildNodes.Item(15).InnerText
                            streditedby = node.ChildNodes.Item(16).InnerText
                        ElseIf intansscorchlen = 13 Then
                            intansopt = 1
                            intcntr = 9
                            Do
                                strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intcntr).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                                intcntr = intcntr + 1
                            Loop Until intcntr = 11
                            strenteredby = node.ChildNodes.Item(11).InnerText
                            streditedby = node.ChildNodes.Item(12).InnerText
                        ElseIf intansscorchlen = 25 Then
                            intansopt = 7
                            intcntr = 9
                            Do
                                strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intcntr).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                                intcntr = intcntr + 1
                            Loop Until intcntr = 23
                            strenteredby = node.ChildNodes.Item(23).InnerText
                            streditedby = node.ChildNodes.Item(24).InnerText
                        ElseIf intansscorchlen = 27 Then
                            intansopt = 8
                            intcntr = 9
                            Do
                                strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intcntr).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                                intcntr = intcntr + 1
                            Loop Until intcntr = 25
                            strenteredby = node.ChildNodes.Item(25).InnerText
                            streditedby = node.ChildNodes.Item(26).InnerText
                        ElseIf intansscorchlen = 29 Then
                            intansopt = 9
                            intcntr = 9
                            Do
                                strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intcntr).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                                intcntr = intcntr + 1
                            Loop Until intcntr = 27
                            strenteredby = node.ChildNodes.Item(27).InnerText
                            streditedby = node.ChildNodes.Item(28).InnerText
                        ElseIf intansscorchlen = 31 Then
                            intansopt = 10
                            intcntr = 9
                            Do
                                strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intcntr).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                                intcntr = intcntr + 1
                            Loop Until intcntr = 29
                            strenteredby = node.ChildNodes.Item(29).InnerText
                            streditedby = node.ChildNodes.Item(30).InnerText
                        ElseIf intansscorchlen = 33 Then
                            intansopt = 11
                            intcntr = 9
                            Do
                                strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intcntr).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                                intcntr = intcntr + 1
                            Loop Until intcntr = 31
                            strenteredby = node.ChildNodes.Item(31).InnerText
                            streditedby = node.ChildNodes.Item(32).InnerText
                        ElseIf intansscorchlen = 35 Then
                            intansopt = 12
                            intcntr = 9
                            Do
                                strtmpans(UBound(strtmpans)) = node.ChildNodes.Item(intcntr).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                                intcntr = intcntr + 1
                            Loop Until intcntr = 33
                            strenteredby = node.ChildNodes.Item(33).InnerText
                            streditedby = node.ChildNodes.Item(34).InnerText
                        End If

                    End If


                Next

            End If

        End If

        ' Called even when the download failed. strtmpques then has UBound 0, so no question row
        ' is inserted.
        procto_update_qus_anstable(intqid)

    End Sub
    ''' <summary>
    ''' Rebuilds dtques from App_path\Question.xml through DataSet.ReadXml, using the first inferred
    ''' table. When the file is missing, dtques is a new empty table.
    ''' </summary>
    Private Sub procto_writexmltodatatable()


        Dim dsqus1 As New DataSet
        dtques = New DataTable

        If File.Exists(App_path() & "\Question.xml") Then

            dsqus1.ReadXml(App_path() & "\Question.xml")

            dtques = dsqus1.Tables(0)

        End If
    End Sub
    ''' <summary>
    ''' Inserts one question from strtmpques and its answers from strtmpans. Slot 0 is the text, 1
    ''' the level, 2 the type, 3 the exhibit, 4 the grade, 5 the category name, 6 the explanation, 7
    ''' the subcategory name ("NA" gives 0) and 8 the subtype. Answers go to Answers for S, M, HT
    ''' and PDF, to FillNBlankType1 for FB1, and to DragNDrop for DT2.
    ''' </summary>
    Private Sub procto_update_qus_anstable(ByVal intqid As Integer)
        Dim strques As String
        Dim strqtype As String
        Dim strqdiff As String
        Dim strexhibit As String
        Dim strgrade As Integer
        Dim strcatname As String
        Dim strexpln As String
        Dim strsubcatname As String, strsubqtype As String
        strqtype = ""
        strsubqtype = ""
        Dim intcatid As Integer
        Dim intsubcatid As Integer

        intcatid = 0
        intsubcatid = 0
        ' UBound 0 means nothing was loaded for this id. strqtype then stays "", so no answers are
        ' written either.
        If UBound(strtmpques) > 0 Then
            strques = strtmpques(0)
            strques = replace_doublequotes(strques)
            strqtype = strtmpques(2)
            strexhibit = strtmpques(3)
            ' The grade must be numeric text; CInt throws otherwise.
            strgrade = CInt(strtmpques(4))
            strcatname = strtmpques(5)
            strqdiff = strtmpques(1)
            strexpln = strtmpques(6)
            strexpln = replace_doublequotes(strexpln)
            strsubcatname = strtmpques(7)

            strsubqtype = strtmpques(8)

            ' Needs the Categories and Subcategory rows loaded earlier; an unknown name gives id
            ' 0.
            intcatid = fetch_categoryid(strcatname)
            If strsubcatname <> "NA" Then
                intsubcatid = fetch_subcategoryid(strsubcatname)
            Else
                intsubcatid = 0
            End If
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand("insert into Questions(QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln,subcatind,Subqtype) values(" & intqid & ",?,?,?,?," & strgrade & "," & intcatid & ",?," & intsubcatid & ",?)", con)
            cmd.Parameters.AddWithValue("@QName", If(strques, ""))
            cmd.Parameters.AddWithValue("@DiffLevel", If(strqdiff, ""))
            cmd.Parameters.AddWithValue("@QType", If(strqtype, ""))
            cmd.Parameters.AddWithValue("@ExhibitPath", If(strexhibit, ""))
            cmd.Parameters.AddWithValue("@Expln", If(strexpln, ""))
            cmd.Parameters.AddWithValue("@Subqtype", If(strsubqtype, ""))
            cmd.ExecuteNonQuery()

        End If

        If strqtype = "S" Or strqtype = "M" Or strqtype = "HT" Or strqtype = "PDF" Then
            Dim cmd As OleDbCommand
            Dim intcntr As Integer, intcntr1 As Integer
            Dim strans As String, strcorans As String
            Dim intcorans As Integer, blncorans As Boolean
            strans = ""
            strcorans = ""
            intcntr = 0
            intcntr1 = 0
            intcorans = 0
            ' Walks the pairs with a second index. Example: intansopt 2 and strtmpans "A", "1",
            ' "B", "0" give Index 1 "A" True and Index 2 "B" False.
            For intcntr = 0 To intansopt - 1
                strans = strtmpans(intcntr1)
                strans = Replace(strans, "'", "''")
                strans = replace_doublequotes(strans)
                intcntr1 = intcntr1 + 1
                strcorans = strtmpans(intcntr1)
                ' The flag text is converted implicitly; only 1 marks the answer correct.
                intcorans = strcorans


                If intcorans = 1 Then
                    blncorans = True
                Else
                    blncorans = False
                End If
                cmd = New OleDbCommand("insert into Answers([Index],Answer,CorrectAns,QId) values(" & intcntr + 1 & ",'" & strans & "'," & blncorans & "," & intqid & ")", con)
                cmd.ExecuteNonQuery()
                intcntr1 = intcntr1 + 1

            Next
        ElseIf strqtype = "FB1" Then
            Dim cmd As OleDbCommand
            Dim intcntr As Integer, intcntr1 As Integer
            Dim strans As String, strcorans As String
            Dim intcorans As Integer, blncorans As Boolean
            strans = ""
            strcorans = ""
            intcntr = 0
            intcntr1 = 0
            intcorans = 0
            ' Same pair walk as above. For fill-in-blank the flag goes into AnsctlVisible and the
            ' serial numbers run 1..intansopt.
            For intcntr = 0 To intansopt - 1
                strans = strtmpans(intcntr1)
                strans = Replace(strans, "'", "''")
                strans = replace_doublequotes(strans)
                intcntr1 = intcntr1 + 1
                strcorans = strtmpans(intcntr1)
                intcorans = strcorans
                If intcorans = 1 Then
                    blncorans = True
                Else
                    blncorans = False
                End If
                cmd = New OleDbCommand("INSERT into FillNBlankType1(AnsSrNo,Answer,QID,AnsctlVisible)values(" & intcntr + 1 & ",'" & strans & "'," & intqid & "," & blncorans & ")", con)
                cmd.ExecuteNonQuery()
                intcntr1 = intcntr1 + 1

            Next
        ElseIf strqtype = "DT2" Then
            ' Drag-and-drop pairs are not in strtmpans; they come from the columns of dtques.
            procto_insert_dragdroptype1_table(intqid)
        End If

    End Sub
    ''' <summary>
    ''' Each row of dtques has six fixed slots, Question1..6, Answer1..6, AnsCor1..6,
    ''' Quesctlvisible1..6 and Ansctlvisible1..6. Each slot becomes one DragNDrop row with AnsSrno 1
    ''' to 6. A flag is True only for the text "1", and a missing column throws.
    ''' </summary>
    Private Sub procto_insert_dragdroptype1_table(ByVal intqid As Integer)
        Dim strquestion As String
        Dim strans As String
        Dim blnqusctlvisible As Boolean, blnansctlvisible As Boolean
        Dim blnanscor As Boolean
        Dim strqusctlvisible As String, strctlvisible As String, strcandanscor As String

        For Each dr As System.Data.DataRow In dtques.Rows

            strquestion = dr("Question1")
            strans = dr("Answer1")
            strcandanscor = dr("AnsCor1")
            If strcandanscor = "1" Then
                blnanscor = True
            Else
                blnanscor = False
            End If
            strqusctlvisible = dr("Quesctlvisible1")
            If strqusctlvisible = "1" Then
                blnqusctlvisible = True
            Else
                blnqusctlvisible = False
            End If
            strctlvisible = dr("Ansctlvisible1")
            If strctlvisible = "1" Then
                blnansctlvisible = True
            Else
                blnansctlvisible = False
            End If



            insert_dragdroptype1_table(intqid, 1, strquestion, strans, blnqusctlvisible, blnansctlvisible, blnanscor)

            strquestion = dr("Question2")
            strans = dr("Answer2")
            strcandanscor = dr("AnsCor2")
            If strcandanscor = "1" Then
                blnanscor = True
            Else
                blnanscor = False
            End If
            strqusctlvisible = dr("Quesctlvisible2")
            If strqusctlvisible = "1" Then
                blnqusctlvisible = True
            Else
                blnqusctlvisible = False
            End If
            strctlvisible = dr("Ansctlvisible2")
            If strctlvisible = "1" Then
                blnansctlvisible = True
            Else
                blnansctlvisible = False
            End If

            insert_dragdroptype1_table(intqid, 2, strquestion, strans, blnqusctlvisible, blnansctlvisible, blnanscor)

            strquestion = dr("Question3")
            strans = dr("Answer3")
            strcandanscor = dr("AnsCor3")
            If strcandanscor = "1" Then
                blnanscor = True
            Else
                blnanscor = False
            End If
            strqusctlvisible = dr("Quesctlvisible3")
            If strqusctlvisible = "1" Then
                blnqusctlvisible = True
            Else
                blnqusctlvisible = False
            End If
            strctlvisible = dr("Ansctlvisible3")
            If strctlvisible = "1" Then
                blnansctlvisible = True
            Else
                blnansctlvisible = False
            End If

            insert_dragdroptype1_table(intqid, 3, strquestion, strans, blnqusctlvisible, blnansctlvisible, blnanscor)

            strquestion = dr("Question4")
            strans = dr("Answer4")
            strcandanscor = dr("AnsCor4")
            If strcandanscor = "1" Then
                blnanscor = True
            Else
                blnanscor = False
            End If
            strqusctlvisible = dr("Quesctlvisible4")
            If strqusctlvisible = "1" Then
                blnqusctlvisible = True
            Else
                blnqusctlvisible = False
            End If
            strctlvisible = dr("Ansctlvisible4")
            If strctlvisible = "1" Then
                blnansctlvisible = True
            Else
                blnansctlvisible = False
            End If
            insert_dragdroptype1_table(intqid, 4, strquestion, strans, blnqusctlvisible, blnansctlvisible, blnanscor)

            strquestion = dr("Question5")
            strans = dr("Answer5")
            strcandanscor = dr("AnsCor5")
            If strcandanscor = "1" Then
                blnanscor = True
            Else
                blnanscor = False
            End If
            strqusctlvisible = dr("Quesctlvisible5")
            If strqusctlvisible = "1" Then
                blnqusctlvisible = True
            Else
                blnqusctlvisible = False
            End If
            strctlvisible = dr("Ansctlvisible5")
            If strctlvisible = "1" Then
                blnansctlvisible = True
            Else
                blnansctlvisible = False
            End If
            insert_dragdroptype1_table(intqid, 5, strquestion, strans, blnqusctlvisible, blnansctlvisible, blnanscor)


            strquestion = dr("Question6")
            strans = dr("Answer6")
            strcandanscor = dr("AnsCor6")
            If strcandanscor = "1" Then
                blnanscor = True
            Else
                blnanscor = False
            End If
            strqusctlvisible = dr("Quesctlvisible6")
            If strqusctlvisible = "1" Then
                blnqusctlvisible = True
            Else
                blnqusctlvisible = False
            End If
            strctlvisible = dr("Ansctlvisible6")
            If strctlvisible = "1" Then
                blnansctlvisible = True
            Else
                blnansctlvisible = False
            End If
            insert_dragdroptype1_table(intqid, 6, strquestion, strans, blnqusctlvisible, blnansctlvisible, blnanscor)


        Next


    End Sub
    ''' <summary>
    ''' Inserts one DragNDrop row, doubling single quotes in the texts and writing the Booleans as
    ''' Jet True/False literals.
    ''' </summary>
    Private Sub insert_dragdroptype1_table(ByVal intqid As Integer, ByVal intanssrno As Integer, ByVal strques As String, ByVal strans As String, ByVal blnqusctlvis As Boolean, ByVal blnansctlvis As Boolean, ByVal blnanscor As Boolean)
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("INSERT into DragNDrop(AnsSrno,Question,Answer,Quesctlvisible,AnsctlVisible,Qid,AnsCor)values(" & intanssrno & ",'" & Replace(strques, "'", "''") & "','" & Replace(strans, "'", "''") & "'," & blnqusctlvis & "," & blnansctlvis & "," & intqid & "," & blnanscor & ")", con)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Returns the first column, [Index], of the first category with this exact name, or 0 when
    ''' none exists.
    ''' </summary>
    Private Function fetch_categoryid(ByVal strcatname As String) As Integer
        Dim intcatid As Integer
        intcatid = 0
        Dim cmd As OleDbCommand

        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select * from Categories where CatName=?", con)
        cmd.Parameters.AddWithValue("@CatName", If(strcatname, ""))
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            intcatid = dr.Item(0)
        End If
        dr.Close()
        fetch_categoryid = intcatid
    End Function
    ''' <summary>
    ''' Looks up by name alone, so when several categories share a subcategory name the first row
    ''' found wins; 0 when none exists.
    ''' </summary>
    Private Function fetch_subcategoryid(ByVal strsubcatname As String) As Integer
        Dim intsubcatid As Integer
        intsubcatid = 0
        Dim cmd As OleDbCommand

        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select * from Subcategory where subcatname=?", con)
        cmd.Parameters.AddWithValue("@subcatname", If(strsubcatname, ""))
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            intsubcatid = dr.Item(0)
        End If
        dr.Close()
        fetch_subcategoryid = intsubcatid
    End Function
    ''' <summary>
    ''' Same download as GetFile, but it returns True once the file is written and False on any
    ''' error, so callers can skip parsing.
    ''' </summary>
    Private Function GetFile_qus(ByVal filename As String, ByVal newFile As String) As Boolean

        ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
        Dim req As HttpWebRequest = CType(WebRequest.Create(filename), HttpWebRequest)
        Try
            Dim response As HttpWebResponse = CType(req.GetResponse(), HttpWebResponse)
            Dim stream As Stream = response.GetResponseStream()

            Dim bytes() As Byte = New Byte(20000000) {}

            Dim promptLength As Integer = bytes.Length
            Dim bytesIn As Integer = 0
            While promptLength > 0
                Dim rd As Integer = stream.Read(bytes, bytesIn, promptLength)
                If (rd = 0) Then
                    Exit While
                End If
                bytesIn += rd
                promptLength -= rd
            End While


            Dim fs As FileStream = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            fs.Write(bytes, 0, bytesIn)
            stream.Close()
            fs.Close()
            GetFile_qus = True
        Catch ex As Exception
            GetFile_qus = False
        End Try
    End Function
    Private Function DownloadSingleFile(ByVal ftpAddress As String, _
  ByVal ftpUser As String, _
  ByVal ftpPassword As String, _
  ByVal fileToDownload As String, _
  ByVal downloadTargetFolder As String, _
  ByVal deleteAfterDownload As Boolean) As Boolean
        Dim result As Boolean = False
        Try
            Dim uri As String = ftpAddress & "/" & fileToDownload
            My.Computer.Network.DownloadFile(uri, downloadTargetFolder, ftpUser, ftpPassword)
            'delete file after download
            If deleteAfterDownload Then
                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                Dim clearR As FtpWebRequest = Nothing
                clearR = DirectCast(WebRequest.Create(uri), FtpWebRequest)
                With clearR
                    .Credentials = New NetworkCredential(ftpUser, ftpPassword)
                    .Method = WebRequestMethods.Ftp.DeleteFile
                End With
                Dim clearS As FtpWebResponse = DirectCast(clearR.GetResponse(), FtpWebResponse)
                clearS.Close()
                clearR = Nothing
                result = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Collapses doubled quotes to one; for example a""b becomes a"b.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strsearch As String
        Dim strreplace As String
        strsearch = Chr(34) & Chr(34)
        strreplace = Chr(34)
        strtmpstring = Replace(strtmpstring, strsearch, strreplace)
        replace_doublequotes = strtmpstring
    End Function

    ''' <summary>
    ''' Returns the three level scores from AdminConfig.xml children 11 to 13 as
    ''' "basic#intermediate#advanced", for example "1#2#3". When the FTP probe fails it returns "".
    ''' When the probe succeeds but the HTTP download fails, it returns Nothing.
    ''' </summary>
    Public Function functoret_difflevelscore() As String
        Dim stradminconfigfileloc As String
        Dim stradminconfserverpath As String
        Dim strtmpadminid As String
        Dim strtmpserverpath As String
        Dim strouterfolderpath As String
        Dim intbasicscore As Integer
        Dim intintscore As Integer
        Dim intadvscore As Integer
        Dim strscorestring As String

        strscorestring = ""
        strtmpadminid = ""
        stradminconfigfileloc = ""
        stradminconfserverpath = ""
        strtmpserverpath = functoretfinalftppath()
        If gstrmode = "1" Then
            strtmpadminid = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strtmpadminid = "User" & gstradminid & "_" & gfoldername
        End If
        stradminconfserverpath = gserverurl & "/" & strtmpadminid & "/AdminConfig.xml"
        stradminconfigfileloc = App_path() & "\AdminConfig.xml"
        strouterfolderpath = App_path() & "/"

        If checkfor_fileexists(stradminconfigfileloc) Then
            procto_delete_file(stradminconfigfileloc)
        End If
        If CheckIfFtpFileExists(strtmpserverpath & "/" & strtmpadminid & "/AdminConfig.xml") Then

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                If GetxmlFile(stradminconfserverpath, stradminconfigfileloc) Then

                    Dim xmldoc As New XmlDocument
                    Dim xmlnode As XmlNodeList
                    xmldoc.Load(stradminconfigfileloc)
                    xmlnode = xmldoc.SelectNodes("AdminConfig")
                    For Each node As XmlNode In xmlnode
                        intbasicscore = node.ChildNodes.Item(11).InnerText
                        intintscore = node.ChildNodes.Item(12).InnerText
                        intadvscore = node.ChildNodes.Item(13).InnerText
                    Next
                    strscorestring = intbasicscore & "#" & intintscore & "#" & intadvscore
                    functoret_difflevelscore = strscorestring
                End If
            End If
        Else
            strscorestring = ""
            functoret_difflevelscore = strscorestring
        End If
    End Function
    ''' <summary>
    ''' gintExTotQues becomes the sum of all Grade values, not the row count: grades 1, 2, 2 give 5.
    ''' gintmaxscore is the first MaxScore of AdminConfig, with 0 turned into 100.
    ''' </summary>
    Private Sub procto_fetchmaxscoreandtotalscore()
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim intgrade As Short


        gintExTotQues = 0
        gintmaxscore = 0

        cmd = New OleDbCommand("select * from Questions", con)
        dr = cmd.ExecuteReader
        Do While dr.Read()   'Reading Table Values row by row
            intgrade = dr.Item("Grade")
            gintExTotQues = gintExTotQues + intgrade

        Loop
        dr.Close()

        cmd = New OleDbCommand("select MaxScore from AdminConfig", con)
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            gintmaxscore = dr.Item(0)
        End If
        dr.Close()

        If gintmaxscore = 0 Then gintmaxscore = 100

    End Sub
    ''' <summary>
    ''' Flattens markup to one line of text. Quotes are removed, whitespace is collapsed, and head
    ''' and script blocks are dropped. Listed entities are replaced. The two characters "\" and "n"
    ''' are inserted before "&lt;br" and "&lt;p " tags, "&lt;P&gt;" and "&lt;/P&gt;" are removed,
    ''' "&lt;IMG src=" becomes a space, and every "&gt;" becomes a space, so the "&lt;" of other
    ''' tags stays.
    ''' </summary>
    Function HTMLToText(ByVal HTMLCode As String) As String
        HTMLCode = HTMLCode.Replace("""", "")
        HTMLCode = HTMLCode.Replace(vbLf, " ")
        HTMLCode = HTMLCode.Replace(vbTab, " ")

        HTMLCode = Regex.Replace(HTMLCode, "\s+", " ")

        ' Remove HEAD tag
        HTMLCode = Regex.Replace(HTMLCode, "<head.*?</head>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        ' Remove any JavaScripts
        HTMLCode = Regex.Replace(HTMLCode, "<script.*?</script>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        ' Replace special characters like &, <, >, " etc.
        Dim sBuilder As New StringBuilder(HTMLCode)

        Dim SpecialChar() As String = {"&nbsp;", "&amp;", "&quot;", "&lt;", "&gt;", "&reg;", "&copy;", "&bull;", "&trade;"}
        Dim ReplacementChar() As String = {" ", "&", """", "<", ">", "Â®", "Â©", "â€¢", "â„¢"}
        Dim intCntr As Integer
        For intCntr = 0 To SpecialChar.Length - 1
            sBuilder.Replace(SpecialChar(intCntr), ReplacementChar(intCntr))

        Next

        sBuilder.Replace("<br>", "\n<br>")
        sBuilder.Replace("<br ", "\n<br ")
        sBuilder.Replace("<p ", "\n<p ")
        sBuilder.Replace("<P>", "")
        sBuilder.Replace("</P>", "")
        sBuilder.Replace("<IMG src=", " ")
        sBuilder.Replace(">", " ")

        HTMLToText = sBuilder.ToString()

    End Function
    ''' <summary>
    ''' Returns the last two labels of the host in gserverurl. Trace for host "a.b.c": the last dot
    ''' is at index 3, and scanning back from 2 finds the dot at 1, so the result is "b.c". A host
    ''' with one dot is returned whole. Without "//" the function returns a message text, not a
    ''' domain.
    ''' </summary>
    Private Function ExtractDomainfromURL() As String
        Dim i As Integer
        ExtractDomainfromURL = ""
        Dim tmpserverurl As String
        tmpserverurl = gserverurl

        Dim dot As [Char] = "."
        If tmpserverurl.Contains("//") Then

            Dim strtmparr() As String
            strtmparr = tmpserverurl.Split("/")
            Dim j As Integer
            Dim k As Integer
            k = strtmparr(2).LastIndexOf(dot)
            ExtractDomainfromURL = strtmparr(2)


            j = k - 1

            For i = j To 0 Step -1

                If strtmparr(2)(i) = dot Then
                    ExtractDomainfromURL = strtmparr(2).Substring(i + 1, strtmparr(2).Count - (i + 1))
                    Exit For
                End If
            Next
        Else
            ExtractDomainfromURL = "Unable to extract Domain information."
        End If

    End Function
    ''' <summary>
    ''' Cuts the text after "//" down to the host and tests it with CheckValidate. The last path
    ''' segment is dropped, then the one before it. For "h/x/y" that gives "h/x" and then "h"; for
    ''' "h/x" it gives "h". A gserverurl without "//" returns False.
    ''' </summary>
    Private Function check_ipaddress_inurl() As Boolean
        Dim tmpserverurl As String
        Dim strfindin As String
        Dim strtmppos As String
        strfindin = ""
        strtmppos = ""
        tmpserverurl = gserverurl
        If tmpserverurl.Contains("//") Then
            Dim intinstrpos As Integer
            Dim intinstrrevpos As Integer
            intinstrpos = InStr(tmpserverurl, "//")

            If intinstrpos > 0 Then
                strfindin = Mid(tmpserverurl, intinstrpos + 2)
                strtmppos = InStrRev(strfindin, "/")

                If strtmppos > 0 Then
                    tmpserverurl = Mid(strfindin, 1, strtmppos - 1)
                    intinstrrevpos = InStrRev(tmpserverurl, "/")

                    If intinstrrevpos > 0 Then
                        tmpserverurl = Mid(tmpserverurl, 1, intinstrrevpos - 1)

                    Else

                    End If
                Else
                    tmpserverurl = strfindin
                End If
            End If
        Else

            Exit Function
        End If

        If CheckValidate(tmpserverurl) = False Then
            check_ipaddress_inurl = False
            Exit Function
        Else
            check_ipaddress_inurl = True
        End If
    End Function
    ''' <summary>
    ''' Returns the host part worked out the same way as check_ipaddress_inurl. The segment removed
    ''' in the second cut goes into strdomname: for "h/x/y" it returns "h" and sets strdomname to
    ''' "x". With only one path segment, strdomname becomes "". Without "//" the result is Nothing.
    ''' </summary>
    Private Function extract_ipaddress_fromurl() As String
        Dim tmpserverurl As String
        Dim strfindin As String
        Dim strtmppos As String
        strfindin = ""
        strtmppos = ""
        tmpserverurl = gserverurl
        If tmpserverurl.Contains("//") Then
            Dim intinstrpos As Integer
            Dim intinstrrevpos As Integer
            intinstrpos = InStr(tmpserverurl, "//")

            If intinstrpos > 0 Then
                strfindin = Mid(tmpserverurl, intinstrpos + 2)
                strtmppos = InStrRev(strfindin, "/")

                If strtmppos > 0 Then
                    tmpserverurl = Mid(strfindin, 1, strtmppos - 1)
                    intinstrrevpos = InStrRev(tmpserverurl, "/")

                    If intinstrrevpos > 0 Then
                        strdomname = Mid(tmpserverurl, intinstrrevpos + 1)
                        tmpserverurl = Mid(tmpserverurl, 1, intinstrrevpos - 1)

                    Else
                        strdomname = ""
                    End If
                Else
                    tmpserverurl = strfindin
                End If
            End If
        Else

            Exit Function
        End If

        extract_ipaddress_fromurl = tmpserverurl

    End Function
    ''' <summary>
    ''' Returns the text after the last "/" of gserverurl, or "" when it ends with "/" or has no
    ''' "/".
    ''' </summary>
    Private Function proctoextractfoldernamefromurl() As String
        Dim tmpserverurl As String
        Dim strfoldername As String
        Dim strtmppos As String
        tmpserverurl = gserverurl
        strfoldername = ""
        strtmppos = InStrRev(tmpserverurl, "/")

        If strtmppos > 0 Then
            strfoldername = Mid(tmpserverurl, strtmppos + 1)
        Else
            strfoldername = ""
        End If
        proctoextractfoldernamefromurl = strfoldername
    End Function
    Public Function functoretfinalftppath() As String
        Dim strtmpdomname As String
        Dim strfoldername As String
        Dim strfinalftppath As String
        strfoldername = ""
        strfinalftppath = ""

        If check_ipaddress_inurl() = False Then
            strtmpdomname = ExtractDomainfromURL()
            strfoldername = proctoextractfoldernamefromurl()
            If strfoldername = "" Then
                strfinalftppath = "ftp://" & strtmpdomname & "/public_html"
            Else
                strfinalftppath = "ftp://" & strtmpdomname & "/public_html/" & strfoldername
            End If
        Else
            strtmpdomname = extract_ipaddress_fromurl()
            strfoldername = proctoextractfoldernamefromurl()
            If strfoldername = "" Then
                If strdomname <> "" Then
                    strfinalftppath = "ftp://" & strtmpdomname & "/www/" & strdomname

                Else
                    strfinalftppath = "ftp://" & strtmpdomname & "/www"
                End If


            Else
                If strdomname <> "" Then
                    strfinalftppath = "ftp://" & strtmpdomname & "/www/" & strdomname & "/" & strfoldername
                Else
                    strfinalftppath = "ftp://" & strtmpdomname & "/www/" & strfoldername
                End If

            End If

        End If
        functoretfinalftppath = strfinalftppath
    End Function
    ''' <summary>
    ''' Returns the text shown as the server's domain: the last two host labels, or the IP followed
    ''' by "/&lt;strdomname&gt;" when that segment exists.
    ''' </summary>
    Public Function functo_display_domainname() As String
        Dim strtmpdomname As String

        strtmpdomname = ""

        If check_ipaddress_inurl() = False Then
            strtmpdomname = ExtractDomainfromURL()
        Else
            strtmpdomname = extract_ipaddress_fromurl()
            If strdomname <> "" Then
                strtmpdomname = strtmpdomname & "/" & strdomname
            End If
        End If
        functo_display_domainname = strtmpdomname
    End Function
    ''' <summary>
    ''' Loads the FTP login from ftplogin.enc in the program data folder. Each line is trimmed and
    ''' Base64-decoded, the first becoming the user name and the second the password. With a single
    ''' line the password becomes "" from the empty spare slot. A line that is not valid Base64
    ''' throws a FormatException.
    ''' </summary>
    Public Sub checkfor_ftploginfile()
        Dim strtmpstring As String

        Dim strfilename As String
        Dim arrstring(0) As String
        strfilename = "ftplogin.enc"
        strtmpstring = ""
        Dim strtxtFilePath As String
        strtxtFilePath = App_programdatapath() & "\" & strfilename
        If File.Exists(strtxtFilePath) Then
            Dim fs2 As New FileStream(strtxtFilePath, FileMode.Open, FileAccess.Read)

            Dim s2 As New StreamReader(fs2)

            Do While s2.Peek <> -1
                strtmpstring = s2.ReadLine
                strtmpstring = Trim(strtmpstring)
                strtmpstring = base64Decode(strtmpstring)

                ReDim Preserve arrstring(UBound(arrstring) + 1)
                arrstring(UBound(arrstring) - 1) = strtmpstring
            Loop

            s2.Close()

            If UBound(arrstring) > 0 Then
                gstrserusername = arrstring(0)
                gstrserpasswd = arrstring(1)
            End If
        End If

    End Sub
    Public Function CheckValidate(ByVal strFindin As String) As Boolean
        Dim regexValid As New Regex("^(([01]?\d\d?|2[0-4]\d|25[0-5])\.){3}([01]?\d\d?|25[0-5]|2[0-4]\d)$")
        Dim blnflag As Boolean
        blnflag = True
        If regexValid.IsMatch(strFindin) Then
        Else
            blnflag = False
        End If
        CheckValidate = blnflag
    End Function
    ''' <summary>
    ''' Inverse of base64Encode: Base64 text back to its UTF-8 string. Invalid Base64 throws a
    ''' FormatException from Convert.FromBase64String.
    ''' </summary>
    Public Function base64Decode(ByVal sData As String) As String
        Dim encoder As New System.Text.UTF8Encoding()
        Dim utf8Decode As System.Text.Decoder = encoder.GetDecoder()

        Dim todecodeByte As Byte() = Convert.FromBase64String(sData)
        Dim charCount As Integer = utf8Decode.GetCharCount(todecodeByte, 0, todecodeByte.Length)
        Dim decodedChar As Char() = New Char(charCount - 1) {}
        utf8Decode.GetChars(todecodeByte, 0, todecodeByte.Length, decodedChar, 0)
        Dim result As New [String](decodedChar)
        Return result
    End Function
    Private Sub proctodownload_mediafile(ByVal strfname As String, ByVal strfoldername As String)
        Dim strftpdomroot As String
        strftpdomroot = functoretfinalftppath()
        Dim strserverfilepath As String
        Dim strlocalfilepath As String
        Dim strfolderpath As String
        strserverfilepath = ""
        strlocalfilepath = ""
        strfolderpath = ""

        If gstrmode = "1" Then
            strfolderpath = "PPE_User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfolderpath = "PPE_User" & gstradminid & "_" & gfoldername
        End If

        strserverfilepath = strftpdomroot & "/" & strfolderpath & "/" & strfname
        strlocalfilepath = App_path() & "\" & strfoldername & "\" & strfname
        If Not functo_isinsidefolder(App_path() & "\" & strfoldername, strlocalfilepath) Then
            Exit Sub
        End If
        If checkfor_fileexists(strlocalfilepath) Then
            procto_delete_file(strlocalfilepath)
        End If
        DownloadFile(strserverfilepath, strlocalfilepath)

    End Sub
    Private Sub DownloadFile(ByVal ftpSourceFilePath As String, ByVal localDestinationFilePath As String)
        Dim brndcntr As Integer
        brndcntr = 0
        Dim BufferSize As Integer = 2048
        Dim i As Integer

        Dim fileByteBuffer(BufferSize - 1) As Byte
        ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

        Try

            Dim ftpRequestObj As FtpWebRequest
            Dim ftpStreamObj As Stream
            Dim outputFileStream As FileStream

            ftpRequestObj = DirectCast(FtpWebRequest.Create(New Uri(ftpSourceFilePath)), FtpWebRequest)
            ftpRequestObj.Proxy = Nothing
            ftpRequestObj.UsePassive = True
            ftpRequestObj.UseBinary = True
            ftpRequestObj.KeepAlive = False
            ftpRequestObj.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            ftpRequestObj.Method = Net.WebRequestMethods.Ftp.DownloadFile

            ftpStreamObj = ftpRequestObj.GetResponse.GetResponseStream
            outputFileStream = New FileStream(localDestinationFilePath, FileMode.Create)

            While (True)
                i = ftpStreamObj.Read(fileByteBuffer, 0, fileByteBuffer.Length)
                If i = 0 Then Exit While
                outputFileStream.Write(fileByteBuffer, 0, i)
            End While

            outputFileStream.Close()
        Catch ex As WebException
            Dim response As FtpWebResponse
            response = DirectCast(ex.Response, FtpWebResponse)

            If response Is Nothing OrElse FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                'Does not exist, or no reply from the server
            ElseIf response.StatusCode = FtpStatusCode.NotLoggedIn Then
                If brndcntr < 3 And gblnftplogincancel <> True Then
                    MessageBox.Show(ex.Message)
                Else
                    MsgBox("Login failed or canceled")
                    Exit Sub
                End If

            End If

        End Try
    End Sub
    ''' <summary>
    ''' Sets the category and subcategory pass counts from the server's Catconfig.xml.
    ''' </summary>
    Private Sub update_categorytotalpass()
        procto_readfrom_catconfxmlfile()
    End Sub
    ''' <summary>
    ''' Downloads Catconfig.xml from the PPE_User&lt;id&gt;_&lt;gfoldername&gt; folder. Child 1 is
    ''' the number of categories to pass and child 2 the subcategory list. If the download fails,
    ''' every category gets numofcatpass 0, and the empty list leaves Subcategory unchanged.
    ''' </summary>
    Private Sub procto_readfrom_catconfxmlfile()
        Dim strserverpath As String
        Dim strlocalpath As String

        strserverpath = ""
        strlocalpath = ""
        Dim strsubcatlist As String
        Dim strcatpass As String

        strsubcatlist = ""
        strcatpass = ""
        Dim strtmpfolderpath As String
        strtmpfolderpath = ""
        If gstrmode = "1" Then
            strtmpfolderpath = "PPE_User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strtmpfolderpath = "PPE_User" & gstradminid & "_" & gfoldername

        End If
        strserverpath = gserverurl & "/" & strtmpfolderpath & "/Catconfig.xml"
        strlocalpath = App_path() & "\Catconfig.xml"

        Dim strouterfolderpath As String
        Dim intcatpass1 As Integer
        strouterfolderpath = App_path() & "/"
        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            ' GetFile_qus returns False instead of throwing, so a missing file just leaves both
            ' values "".
            If GetFile_qus(strserverpath, strlocalpath) Then

                Dim xmldoc As New XmlDocument
                Dim xmlnode As XmlNodeList
                xmldoc.Load(strlocalpath)
                xmlnode = xmldoc.SelectNodes("categorylist")
                For Each node As XmlNode In xmlnode
                    strcatpass = node.ChildNodes.Item(1).InnerText
                    strsubcatlist = node.ChildNodes.Item(2).InnerText
                Next

            End If

        End If
        If strcatpass <> "" Then
            ' The text must be numeric; for example "2" makes numofcatpass 2 on every category
            ' row.
            intcatpass1 = strcatpass
            update_category_table(intcatpass1)
        Else
            intcatpass1 = 0
            update_category_table(intcatpass1)
        End If

        If strsubcatlist <> "NA" Then
            update_subcategory_table(strsubcatlist)
        End If

    End Sub
    Private Sub update_category_table(ByVal intcatpass As Integer)
        Dim cmd As OleDbCommand

        ' No WHERE clause, so all categories share this one pass count.
        cmd = New OleDbCommand("update Categories set numofcatpass=" & intcatpass, con)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Splits the "*"-separated list and updates each item. A list with no "*" is handled as a
    ''' single item, and "NA" is skipped.
    ''' </summary>
    Private Sub update_subcategory_table(ByVal strlist As String)
        Dim strtmparr() As String

        If strlist <> "NA" Then
            strtmparr = Split(strlist, "*")
            If UBound(strtmparr) > 0 Then
                Dim i As Integer
                For i = 0 To UBound(strtmparr)
                    update_subcategory_score(strtmparr(i))

                Next
            Else
                update_subcategory_score(strlist)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles one item "category#x#pass". For "Math#any#2", every Subcategory row whose maincatid
    ''' is the id of category Math gets numofsubcatpass 2. The middle field is not used, and an
    ''' empty pass field writes 0.
    ''' </summary>
    Private Sub update_subcategory_score(ByVal strlist As String)
        Dim strtmparr() As String
        Dim strcatname As String
        Dim strpass As String
        Dim intscorepass As Integer

        strtmparr = Split(strlist, "#")
        If UBound(strtmparr) > 0 Then
            strcatname = strtmparr(0)
            strpass = strtmparr(2)
            If strpass <> "" Then
                intscorepass = strtmparr(2)
            End If

            If strcatname <> "" Then
                Dim cmd As OleDbCommand

                Dim intcatid As Integer
                ' The first field is looked up as a category name, so the update covers all
                ' subcategories of that category at once.
                intcatid = functoret_catid(strcatname)

                cmd = New OleDbCommand("update Subcategory set numofsubcatpass=" & intscorepass & " where maincatid=" & intcatid, con)
                cmd.ExecuteNonQuery()

            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the [Index] of the first category with this name; the default is 0 when none exists.
    ''' </summary>
    Private Function functoret_catid(ByVal strcatname As String)
        Dim intcatid As Integer
        Dim cmd As OleDbCommand

        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select * from Categories where CatName=?", con)
        cmd.Parameters.AddWithValue("@CatName", If(strcatname, ""))
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            intcatid = dr.Item(0)
        End If
        dr.Close()
        functoret_catid = intcatid
    End Function
    Private Function functoret_subcatid(ByVal strsubcatname As String, ByVal intcatid As Integer)
        Dim intsubcatid As Integer
        Dim cmd As OleDbCommand

        Dim dr As OleDbDataReader
        cmd = New OleDbCommand("select * from Subcategory where subcatname=? and maincatid=" & intcatid, con)
        cmd.Parameters.AddWithValue("@subcatname", If(strsubcatname, ""))
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            intsubcatid = dr.Item(0)
        End If
        dr.Close()
        functoret_subcatid = intsubcatid
    End Function
    ''' <summary>
    ''' Posts op=21 for the exam to AuthorExamOperations.php, ignores the reply text, and returns
    ''' the number of subtests counted from SubTests.xml. Without a network it shows a message and
    ''' returns Nothing; errors are swallowed.
    ''' </summary>
    Public Function functoret_subtestcount(ByVal strtmpexamname As String)
        Dim op As String
        Dim srno As Integer

        srno = 0

        op = "21"


        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                Dim request As HttpWebRequest
                Dim response As WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim encoding As Encoding

                Dim StrPost As String
                Dim responseFromServer As String

                address = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim dataStream As Stream

                StrPost = ""
                StrPost = "&op=" & op & "&candidateid=" & gstrcandid & "&examname=" & strtmpexamname & "&as=" & gstrmode
                encoding = System.Text.Encoding.UTF8
                Dim byte1 As Byte() = encoding.GetBytes(StrPost)

                ' Set the content type of the data being posted.
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(byte1, 0, byte1.Length)
                dataStream.Close()
                response = request.GetResponse()
                dataStream = response.GetResponseStream()
                reader = New StreamReader(dataStream)

                responseFromServer = reader.ReadToEnd()
                srno = procto_download_subtestdetfile(strtmpexamname)
                functoret_subtestcount = srno
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Counts the child elements of SubTests.xml in User&lt;id&gt;_&lt;exam&gt; on the server. The
    ''' file is first probed over FTP at a root built only from the host's last two labels, without
    ''' the IP handling of functoretfinalftppath. It is then downloaded over HTTP. The count is 0
    ''' when the probe fails.
    ''' </summary>
    Private Function procto_download_subtestdetfile(ByVal strtmpexamname As String) As Integer
        Dim strdomname As String
        Dim strfoldername As String
        Dim strtmpftpdomain As String
        strdomname = ""
        strfoldername = ""
        strtmpftpdomain = ""
        strdomname = ExtractDomainfromURL()

        strfoldername = proctoextractfoldernamefromurl()
        If strfoldername = "" Then
            strtmpftpdomain = "ftp://" & strdomname & "/public_html"
        Else
            strtmpftpdomain = "ftp://" & strdomname & "/public_html/" & strfoldername
        End If

        Dim strserverpath As String
        Dim strlocalpath As String

        strserverpath = ""
        strlocalpath = ""
        Dim strtmpfoldername As String
        Dim count As Integer
        strtmpfoldername = ""
        If gstrmode = "1" Then
            strtmpfoldername = "User" & gstrcandid & "_" & strtmpexamname
        ElseIf gstrmode = "2" Then
            strtmpfoldername = "User" & gstradminid & "_" & strtmpexamname
        End If
        strserverpath = gserverurl & "/" & strtmpfoldername & "/SubTests.xml"
        strlocalpath = App_path() & "\SubTests.xml"

        Dim strouterfolderpath As String
        Dim strsrno As Integer
        strouterfolderpath = App_path() & "/"
        If checkfor_fileexists(strlocalpath) Then
            procto_delete_file(strlocalpath)
        End If
        If CheckIfFtpFileExists(strtmpftpdomain & "/" & strtmpfoldername & "/SubTests.xml") Then

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                GetFile(strserverpath, strlocalpath)

                Dim xmldoc As New XmlDocument
                Dim xmlnode As XmlNodeList
                xmldoc.Load(strlocalpath)
                xmlnode = xmldoc.SelectNodes("SubTestList")
                For Each node As XmlNode In xmlnode
                    ' The inner loop adds one for each child, so strsrno ends equal to the child
                    ' count; for example 3 subtests give 3.
                    count = node.ChildNodes.Count
                    For i = 0 To count - 1
                        strsrno = strsrno + 1
                    Next
                Next

            End If

        End If
        procto_download_subtestdetfile = strsrno
    End Function
    ''' <summary>
    ''' Writes a config.inc into the given export folder as five lines, each the Base64 of a fixed
    ''' value. The order is server, user name, password, database name and path.
    ''' </summary>
    Public Sub procto_create_configfile(ByVal strfoldername As String)
        Dim strdatabase As String
        Dim DB_SERVER As String
        Dim DB_USERNAME As String
        Dim DB_PASSWORD As String
        Dim dbase_path As String
        Dim strfilename As String
        strdatabase = "sampleexams"
        DB_SERVER = "localhost"
        DB_USERNAME = "sampleexams"
        DB_PASSWORD = "<DB_PASSWORD>"
        dbase_path = "https://www.sampleexams.example/Laas"
        strfilename = "config.inc"
        Dim sw As StreamWriter
        Dim strfullpath As String
        strfullpath = App_path() & "\" & strfoldername & "\" & strfilename

        If File.Exists(strfullpath) Then
            procto_delete_file(strfullpath)
        End If
        sw = New StreamWriter(strfullpath)
        DB_SERVER = base64Encode(DB_SERVER)
        sw.WriteLine(DB_SERVER)
        DB_USERNAME = base64Encode(DB_USERNAME)
        sw.WriteLine(DB_USERNAME)
        DB_PASSWORD = base64Encode(DB_PASSWORD)
        sw.WriteLine(DB_PASSWORD)
        strdatabase = base64Encode(strdatabase)
        sw.WriteLine(strdatabase)
        dbase_path = base64Encode(dbase_path)
        sw.WriteLine(dbase_path)
        sw.Close()
    End Sub
    ''' <summary>
    ''' Same request as procto_sendexamdetailsto_fetchcsvfile, but it downloads only the question,
    ''' category, subcategory, candidate, group, section, subsection and exam-group CSVs. The
    ''' answer, fill-in-blank and drag-and-drop files are not fetched.
    ''' </summary>
    Public Sub procto_sendexamdetailsto_fetchcsvfile_forPPE()
        Dim strtmpid As String
        strtmpid = ""

        If gstrmode = "1" Then
            strtmpid = gstrcandid
        ElseIf gstrmode = "2" Then
            strtmpid = gstradminid
        End If

        Dim strop As String
        strop = "1"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then


                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                Dim request As HttpWebRequest
                Dim response As WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim encoding As Encoding

                Dim StrPost As String
                Dim responseFromServer As String

                address = New Uri(gserverurl & "/AuthorImportExport.php")
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim dataStream As Stream

                StrPost = ""
                StrPost = "&op=" & strop & "&candidateid=" & strtmpid & "&examname=" & gfoldername
                encoding = System.Text.Encoding.UTF8
                Dim byte1 As Byte() = encoding.GetBytes(StrPost)

                ' Set the content type of the data being posted.
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(byte1, 0, byte1.Length)
                dataStream.Close()
                response = request.GetResponse()
                dataStream = response.GetResponseStream()
                reader = New StreamReader(dataStream)

                responseFromServer = reader.ReadToEnd()

                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        procto_download_quescsvfiles()

        procto_download_catcsvfiles()
        procto_download_subcatcsvfiles()
        procto_download_candcsvfiles()
        procto_download_groupcsvfiles()
        procto_download_sectioncsvfiles()
        procto_download_subsectioncsvfiles()
        procto_download_candexamgroupcsvfiles()
    End Sub
    ''' <summary>
    ''' PPE variant of the import. It loads categories, questions and candidate structure, then sets
    ''' exam name, number and timing from exampaperconf.xml. It deletes the CSVs, downloads media,
    ''' and closes con. It does not call insertinto_adminconf_table or update_admintable.
    ''' </summary>
    Public Sub procto_importcsvto_mdbdatabase_forPPE(ByVal strfoldername As String)
        procto_accdatabase1(strfoldername)
        insertinto_Categories_table()
        insertinto_subcategory_table()
        insertinto_questions_table_PPE()

        insertinto_candidates_table()
        insertinto_groups_table()
        insertinto_section_table()
        insertinto_subsection_table()
        insertinto_examgroup_table()
        update_examconf_forppe()

        procto_delete_csvfiles()
        fetch_imagefiles_forPPE(strfoldername)

        If Not con Is Nothing Then
            If con.State = ConnectionState.Open Then
                con.Close()
            End If
            con = Nothing
        End If


    End Sub
    ''' <summary>
    ''' Reads App_path\exampaperconf.xml; where it has several rows, the last one wins. Its maxtime,
    ''' mintime, maxmarks, passperc and the four yes/no flags are written to AdminConfig row 1.
    ''' Without the file the update still runs, with zeros and all four flags False.
    ''' </summary>
    Private Sub update_examconf_forppe()
        Dim dtexamconf As New DataTable
        Dim intexamtime As Integer
        Dim intpasspercentage As Integer
        Dim intmaxmarks As Integer
        Dim strimgcast As String
        Dim strotp As String
        Dim strscreenrec As String
        Dim strgeoloc As String
        Dim strgeolocbool As Boolean
        Dim strOTPbool As Boolean
        Dim strimgcastbool As Boolean
        Dim strscreenrecbool As Boolean
        Dim intmintime As Integer

        Dim strlocalpath As String

        strimgcast = ""
        strotp = ""
        strscreenrec = ""
        strgeoloc = ""
        strgeolocbool = False
        strOTPbool = False
        strimgcastbool = False
        strscreenrecbool = False
        intmintime = 0
        strlocalpath = App_path() & "\" & "exampaperconf.xml"
        If File.Exists(App_path() & "\exampaperconf.xml") Then


            dsqus.ReadXml(App_path() & "\exampaperconf.xml")

            dtexamconf.Rows.Clear()

            dtexamconf = dsqus.Tables(0)


            For Each dr As System.Data.DataRow In dtexamconf.Rows
                intexamtime = dr("maxtime")


                intmintime = dr("mintime")
                intmaxmarks = dr("maxmarks")
                intpasspercentage = dr("passperc")
                strgeoloc = dr("geoloc")
                strotp = dr("otp")
                strimgcast = dr("imagecasting")
                strscreenrec = dr("screenrec")
            Next

        End If
        ' Only the exact text "yes" turns a flag on; "Yes" or "1" count as off.
        If strgeoloc = "yes" Then
            strgeolocbool = True
        Else
            strgeolocbool = False
        End If
        If strotp = "yes" Then
            strOTPbool = True
        Else
            strOTPbool = False
        End If
        If strimgcast = "yes" Then
            strimgcastbool = True
        Else
            strimgcastbool = False
        End If
        If strscreenrec = "yes" Then
            strscreenrecbool = True
        Else
            strscreenrecbool = False
        End If
        Dim strtmpexamname As String
        Dim strtmpexamnum As String
        strtmpexamname = ""
        strtmpexamnum = ""
        If gstrexportmode = "mt" Then
            strtmpexamname = gfoldername
        ElseIf gstrexportmode = "st" Then
            strtmpexamname = gfoldername & "#" & gstrsubtest
        End If
        If gstrexamnumber <> "0" Then
            strtmpexamnum = gstrexamnumber
        Else
            strtmpexamnum = "NA"
        End If
        If strtmpexamnum = "" Then
            strtmpexamnum = "NA"
        End If
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("update AdminConfig set ExamName=?,ExamNum=?", con)
        cmd.Parameters.AddWithValue("@ExamName", If(strtmpexamname, ""))
        cmd.Parameters.AddWithValue("@ExamNum", If(strtmpexamnum, ""))
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("update AdminDef set ExamNameDef=?,ExamNum=?", con)
        cmd.Parameters.AddWithValue("@ExamNameDef", If(strtmpexamname, ""))
        cmd.Parameters.AddWithValue("@ExamNum", If(strtmpexamnum, ""))
        cmd.ExecuteNonQuery()
        ' screenrec is stored in the videocasting column.
        cmd = New OleDbCommand("UPDATE AdminConfig SET Passpercentage=" & intpasspercentage & ", MaxScore=" & intmaxmarks & ", MaxTime=" & intexamtime & ",MinTime=" & intmintime & ",geolocation=" & strgeolocbool & ",otp=" & strOTPbool & ",imagecasting=" & strimgcastbool & ",videocasting=" & strscreenrecbool & " where [Index]=1 ", con)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' PPE media rule. HT questions get their IMG sources from QName and Expln. S and M questions
    ''' get "exhibit#audio". PDF questions get QName and Expln as files. Answers are not scanned,
    ''' and profile pictures are fetched last.
    ''' </summary>
    Private Sub fetch_imagefiles_forPPE(ByVal strfoldername As String)
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim strexhibit As String
        Dim strquest As String
        Dim strexpln As String
        Dim strtmpqtype As String
        strexhibit = ""
        strquest = ""
        strexpln = ""
        Dim strdifflevel As String

        strdifflevel = ""

        cmd = New OleDbCommand("select * from Questions", con)
        dr = cmd.ExecuteReader
        While dr.Read
            strexhibit = IIf(IsDBNull(dr.Item("ExhibitPath")), "NA", dr.Item("ExhibitPath"))
            strquest = dr.Item("QName")
            strexpln = IIf(IsDBNull(dr.Item("Expln")), "NA", dr.Item("Expln"))
            strdifflevel = IIf(IsDBNull(dr.Item("DiffLevel")), "NA", dr.Item("DiffLevel"))
            strtmpqtype = IIf(IsDBNull(dr.Item("QType")), "NA", dr.Item("QType"))

            If strtmpqtype = "HT" Then
                functoret_imagefile(strquest, strfoldername)
                functoret_imagefile(strexpln, strfoldername)
            ElseIf strtmpqtype = "S" Or strtmpqtype = "M" Then
                proctodownloadexhibitandaudvid(strexhibit, strfoldername)
            ElseIf strtmpqtype = "PDF" Then
                procto_download_qusexplnpdffile(strquest, strexpln, strfoldername)
            End If
        End While
        dr.Close()

        fetch_candprofpicfiles(strfoldername)

    End Sub
    ''' <summary>
    ''' Same CSV copy as insertinto_questions_table, read as UTF-8 with column names from the header
    ''' row.
    ''' </summary>
    Private Sub insertinto_questions_table_PPE()
        Dim strtmpfilename As String
        Dim strfolderpath As String
        Dim cmd As OleDbCommand
        strtmpfilename = "Questions.csv"
        strfolderpath = App_path()
        cmd = New OleDbCommand("insert into Questions(QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln,subcatind,Subqtype,EnteredBy,LastEditedBy) select Qid,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln,SubCatInd,Subqtype,EnteredBy,LastEditedBy from [Text;FMT=Delimited;HDR=YES;IMEX=2;CharacterSet=65001;DATABASE=" & strfolderpath & "].[" & strtmpfilename & "]", con)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' True when ftplogin.enc exists in the program data folder.
    ''' </summary>
    Public Function check_ftplogingfile_exists() As Boolean
        Dim strfilename As String

        strfilename = "ftplogin.enc"
        If File.Exists(App_programdatapath() & "\" & strfilename) Then
            check_ftplogingfile_exists = True
        Else
            check_ftplogingfile_exists = False

        End If
    End Function
    ''' <summary>
    ''' Copies ftplogin.enc into App_path\&lt;strfoldername&gt;, creating the folder if needed and
    ''' overwriting any earlier copy.
    ''' </summary>
    Public Sub proctocopy_ftploginfile(ByVal strfoldername As String)
        Dim strfilename As String

        strfilename = "ftplogin.enc"
        Dim strtmpfileloc As String
        Dim strtmpfolderloc As String
        strtmpfileloc = App_programdatapath() & "\" & strfilename
        strtmpfolderloc = App_path() & "\" & strfoldername
        If Not Directory.Exists(strtmpfolderloc) Then
            System.IO.Directory.CreateDirectory(strtmpfolderloc)

        End If

        Dim file As New System.IO.FileInfo(strtmpfileloc)
        file.CopyTo(Path.Combine(strtmpfolderloc, file.Name), True)
    End Sub
    Public Sub fetch_subnotesfromserver()
        Dim op As String
        op = "35"
        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                Dim request As HttpWebRequest
                Dim response As WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim encoding As Encoding

                Dim StrPost As String
                Dim responseFromServer As String

                address = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim dataStream As Stream

                StrPost = ""
                StrPost = "&op=" & op & "&candidateid=" & gstrcandid & "&as=" & gstrmode
                encoding = System.Text.Encoding.UTF8
                Dim byte1 As Byte() = encoding.GetBytes(StrPost)

                ' Set the content type of the data being posted.
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(byte1, 0, byte1.Length)
                dataStream.Close()
                response = request.GetResponse()
                dataStream = response.GetResponseStream()
                reader = New StreamReader(dataStream)

                responseFromServer = reader.ReadToEnd()
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
End Module

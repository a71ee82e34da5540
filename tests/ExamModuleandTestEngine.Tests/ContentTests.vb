Imports System.Data.SQLite
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms

' The content screens against the server stand-in (stubs/server/start.sh must have run: it writes config.inc), the
' content module file as frmexportnotes reads it back, and the content export's converter.
Public Class ContentTests
    ''' <summary>
    ''' Calls a non-public instance method by name and returns its result, or Nothing for a Sub. The
    ''' name must be unique on the type, because GetMethod throws AmbiguousMatchException for
    ''' overloads; an unknown name makes GetMethod return Nothing, so Invoke fails.
    ''' </summary>
    Private Shared Function CallPrivate(ByVal obj As Object, ByVal strname As String, ByVal ParamArray args() As Object) As Object
        Return obj.GetType().GetMethod(strname, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(obj, args)
    End Function

    ''' <summary>
    ''' Writes a non-public instance field, so a test can give a screen a value such as a Level1
    ''' name or an admin id without going through the steps that would set it.
    ''' </summary>
    Private Shared Sub SetPrivate(ByVal obj As Object, ByVal strname As String, ByVal value As Object)
        obj.GetType().GetField(strname, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(obj, value)
    End Sub

    ' Mode 2 as the author of start.sh, with the server and FTP login of its config.inc; a new Level1 to work under.
    Private Shared Function CreateLevel1() As String
        Dim strlines() As String = File.ReadAllLines(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ExamModuleandTestEngine", "config.inc"))
        Dim decode = Function(s As String) Text.Encoding.UTF8.GetString(Convert.FromBase64String(s))
        gstrmode = "2"
        gstremailid = "author@examserver.test"
        gserverurl = decode(strlines(4))
        gstrserusername = decode(strlines(1))
        gstrserpasswd = decode(strlines(2))
        Using client As New WebClient()
            client.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            ' A form-encoded post to op 6 with the author's email; its reply becomes gstrcandid
            ' before the admin id is asked for.
            gstrcandid = client.UploadString(gserverurl & "/AuthorCreatedb.php", "&op=6&uemail=" & gstremailid)
        End Using
        gstradminid = Split(fetch_adminid_forauthor(), "#")(0)
        ' A Guid part makes the Level1 name new on every run, so content left by another run
        ' cannot be listed under it.
        Dim strl1name As String = "Content Test " & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' Op 2 creates the Level1, and "1" is the reply the test takes as success.
        Assert.Equal("1", functo_postnotes("2", "Name", strl1name, "Type", "L1"))
        Return strl1name
    End Function

    ' The Level1 goes with its content (op 19); the content files are deleted by FTP.
    Private Shared Sub DeleteLevel1(ByVal strl1name As String)
        ' The files go first because their names come from the Level1's content list (op 5), which
        ' is gone once op 19 has removed the Level1.
        DeleteLevel1Files(strl1name)
        functo_postnotes("19", "Name", strl1name)
    End Sub

    Private Shared Sub DeleteLevel1Files(ByVal strl1name As String)
        For Each row As DataRow In functo_fetch_notes(functo_postnotes("5", "Name", strl1name, "Type", "L1")).Rows
            ' Each content row locates its file by its Type folder and its Notes file name, for
            ' example TEXT/Waves.txt.
            functo_ftpnotesfile(row("Type") & "/" & row("Notes"), WebRequestMethods.Ftp.DeleteFile)
        Next
    End Sub

    ''' <summary>
    ''' Downloads a content file into a temporary file and returns its text, or Nothing when
    ''' functo_getnotesfile reports failure; the tests use Nothing to show a file is gone. The
    ''' Finally deletes the temporary file after the Return value is read, whether the download
    ''' succeeded or not.
    ''' </summary>
    Private Shared Function ServerFileText(ByVal strrelpath As String) As String
        Dim strfile As String = Path.GetTempFileName()
        Try
            Return If(functo_getnotesfile(strrelpath, strfile), File.ReadAllText(strfile), Nothing)
        Finally
            File.Delete(strfile)
        End Try
    End Function

    ' The Export Content screen on the Level1, after the server's export of it that OK posts first.
    Private Shared Function ExportScreen(ByVal strl1name As String) As frmexportnotes
        Dim frm As New frmexportnotes
        frm.Show()
        frm.cbosubject.SelectedItem = strl1name
        CallPrivate(frm, "procto_export_subjectwise")
        SetPrivate(frm, "stradminid", gstradminid)
        Return frm
    End Function

    ' Adds TEXT content through frmaddlessons under the Level1 (and the Level2 when given).
    Private Shared Function AddText(ByVal strl1name As String, ByVal strl2name As String, ByVal strtitle As String, ByVal strtext As String) As String
        ' The Level1 is added to the combo by hand and selected. A Level2 name that is not among
        ' cbolevel2's items gives IndexOf -1, which leaves no Level2 selected. The reply of
        ' functo_save_notes is returned, and "1" is what the tests expect on success.
        Using frm As New frmaddlessons
            frm.cbolevel1.Items.Add(strl1name)
            frm.cbolevel1.SelectedIndex = 0
            If strl2name <> "" Then
                frm.cbolevel2.SelectedIndex = frm.cbolevel2.Items.IndexOf(strl2name)
            End If
            frm.cbotype.SelectedIndex = frm.cbotype.Items.IndexOf("TEXT")
            frm.txttitle.Text = strtitle
            frm.txtnotes.Text = strtext
            Return CallPrivate(frm, "functo_save_notes")
        End Using
    End Function

    <Fact>
    Public Sub AddLessonsSavesTheContentAndPutsItsFile()
        Dim strl1name As String = CreateLevel1()
        Try
            Assert.Equal("1", AddText(strl1name, "", "Waves", "A wave carries energy."))
            Dim dtnotes As DataTable = functo_fetch_notes(functo_postnotes("5", "Name", strl1name, "Type", "L1"))
            Assert.Equal(1, dtnotes.Rows.Count)
            ' Content saved straight under the Level1 stores 0 as its L2 and L3, and its file
            ' takes the title plus ".txt". For example, "Waves" gives "Waves.txt", which
            ' ServerFileText then reads from the TEXT folder.
            Assert.Equal({"Waves", "Waves.txt", "TEXT", "0", "0"}, {"Title", "Notes", "Type", "L2", "L3"}.Select(Function(c) Convert.ToString(dtnotes.Rows(0)(c))))
            Assert.Equal("A wave carries energy.", ServerFileText("TEXT/Waves.txt"))
        Finally
            ' Runs whether or not the asserts pass, so the Level1, its content and its files do
            ' not stay on the server.
            DeleteLevel1(strl1name)
        End Try
    End Sub

    <Fact>
    Public Sub ReviewNotesListsTheLevelsOwnContentAndEditsIt()
        Dim strl1name As String = CreateLevel1()
        Try
            ' Creates the Level2 "Content Sound" under the Level1, passing op 5's reply for the
            ' Level1 as the L1 value. "Pitch" is then saved under this Level2 and "Echo" straight
            ' under the Level1.
            Assert.Equal("1", functo_postnotes("3", "Name", "Content Sound", "Type", "L2", "L1", functo_postnotes("5", "Name", strl1name, "Type", "L1")))
            AddText(strl1name, "", "Echo", "Sound comes back.")
            AddText(strl1name, "Content Sound", "Pitch", "High or low.")
            Using frm As New frmreviewnotes
                frm.cbolevel1.Items.Add(strl1name)
                frm.cbolevel1.SelectedIndex = 0
                ' the content under its Level2 is not the Level1's own
                Assert.Equal(1, frm.dgnotes.Rows.Count)
                ' Calls the grid's click handler for its first cell, which loads that row into the
                ' title and text boxes.
                CallPrivate(frm, "dgnotes_CellClick", frm.dgnotes, New DataGridViewCellEventArgs(0, 0))
                Assert.Equal("Echo", frm.txttitle.Text)
                Assert.Equal("Sound comes back.", frm.txtnotes.Text)
                frm.txttitle.Text = "Echoes"
                frm.txtnotes.Text = "Sound bounces back."
                Assert.Equal("1", CallPrivate(frm, "functo_update_notes", True))
            End Using
            Dim dtnotes As DataTable = functo_fetch_notes(functo_postnotes("5", "Name", strl1name, "Type", "L1"))
            ' The Level1 listing from op 5 holds both rows, the renamed one and the Level2's one.
            ' They are sorted because the server's order is not what is being compared.
            Assert.Equal({"Echoes", "Pitch"}, dtnotes.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r("Title"))).OrderBy(Function(s) s))
            ' The edit renamed the file along with the title: the new file holds the new text, and
            ' the old name no longer downloads.
            Assert.Equal("Sound bounces back.", ServerFileText("TEXT/Echoes.txt"))
            Assert.Null(ServerFileText("TEXT/Echo.txt"))
        Finally
            DeleteLevel1(strl1name)
        End Try
    End Sub

    <Fact>
    Public Sub ReviewNotesDeletesTheContentAndItsFile()
        Dim strl1name As String = CreateLevel1()
        Try
            AddText(strl1name, "", "Heat", "Heat flows.")
            Using frm As New frmreviewnotes
                frm.cbolevel1.Items.Add(strl1name)
                frm.cbolevel1.SelectedIndex = 0
                CallPrivate(frm, "dgnotes_CellClick", frm.dgnotes, New DataGridViewCellEventArgs(0, 0))
                ' Deleting the loaded row must remove both the row and its file.
                Assert.Equal("1", CallPrivate(frm, "functo_delete_notes"))
            End Using
            Assert.Equal(0, functo_fetch_notes(functo_postnotes("5", "Name", strl1name, "Type", "L1")).Rows.Count)
            Assert.Null(ServerFileText("TEXT/Heat.txt"))
        Finally
            DeleteLevel1(strl1name)
        End Try
    End Sub

    ' A copy of the author database (an SQLite file under the OleDb stand-in) in a folder of App_path(), with content
    ' under Level1 "Optics L1" (id 1) and its Level2 "Optics" (id 2).
    Private Shared Function CreateContentDatabase(ByVal ParamArray strmoresql() As String) As String
        ' Each database sits in its own new folder under App_path(); the module test later gives
        ' this folder's name to gfoldername.
        Dim strfolder As String = Path.Combine(App_path(), "contenttest" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strfolder)
        File.Copy(Path.Combine(AppContext.BaseDirectory, "imagefiles", "author_db.mdb"), Path.Combine(strfolder, "author_db.mdb"))
        Using conn As New SQLiteConnection("Data Source=" & Path.Combine(strfolder, "author_db.mdb"))
            conn.Open()
            ' Notes 1 and 3 share the title "Light basics", but note 1 is under Level2 "Optics"
            ' (l2id 2) and note 3 sits straight under the Level1, so matching by title alone
            ' cannot tell them apart. The extra statements run after these rows, so they can
            ' update them.
            For Each strsql As String In {
                "insert into Tbl_Notes(notes_ind,notes_title,notes_cont,notes_type,l1id,l2id,l3id) values(1,'Light basics','a.txt','TEXT',1,2,0)",
                "insert into Tbl_Notes(notes_ind,notes_title,notes_cont,notes_type,l1id,l2id,l3id) values(2,'Spectrum','s.png','IMAGE',1,0,0)",
                "insert into Tbl_Notes(notes_ind,notes_title,notes_cont,notes_type,l1id,l2id,l3id) values(3,'Light basics','b.txt','TEXT',1,0,0)",
                "insert into Tbl_Notes(notes_ind,notes_title,notes_cont,notes_type,l1id,l2id,l3id) values(4,'Prism','p.txt','TEXT',1,2,0)",
                "insert into Tbl_Notes_category(notes_ind,notes_catname,notes_type,l1id,l2id) values(1,'Optics L1','L1',0,0)",
                "insert into Tbl_Notes_category(notes_ind,notes_catname,notes_type,l1id,l2id) values(2,'Optics','L2',1,0)"}.Concat(strmoresql)
                Call New SQLiteCommand(strsql, conn).ExecuteNonQuery()
            Next
        End Using
        Return strfolder
    End Function

    Private Shared Function QueryRows(ByVal strfile As String, ByVal strsql As String) As String()
        Using conn As New SQLiteConnection("Data Source=" & strfile)
            conn.Open()
            Dim dt As New DataTable
            Call New SQLiteDataAdapter(strsql, conn).Fill(dt)
            ' Each row becomes its values turned to text and joined by "|"; Convert.ToString turns
            ' a DBNull into an empty string.
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) Convert.ToString(v)))).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub ModuleFileMarksItsContentInTheExport()
        Dim strfolder As String = CreateContentDatabase()
        ' the name frmexportnotes.procto_readfrom_xmlfile reads: App_path() & "\" & <Level1>_<module>.xml
        Dim strxmlfile As String = App_path() & "\" & "Optics L1_Light.xml"
        Try
            Using frm As New frmcreatecontentmodule("cr", "cr")
                SetPrivate(frm, "strl1name", "Optics L1")
                ' The grid columns are filled in this order: id, Level2 ("NA" for none), Level3,
                ' title, type and the selected flag. Prism is left unchecked.
                frm.dgcontent.Rows.Add(1, "Optics", "NA", "Light basics", "TEXT", True)
                frm.dgcontent.Rows.Add(2, "NA", "NA", "Spectrum", "IMAGE", True)
                frm.dgcontent.Rows.Add(3, "Optics", "NA", "Prism", "TEXT", False)
                ' write_modulefile writes the module file for these rows to strxmlfile.
                CallPrivate(frm, "write_modulefile", strxmlfile)
            End Using
            ' The reader tests the name by File.Exists and opens it through a Uri: without MONO_IOMAP (the test host) the
            ' "\" makes those two files.
            If Not File.Exists(Path.Combine(App_path(), "Optics L1_Light.xml")) Then File.Copy(strxmlfile, Path.Combine(App_path(), "Optics L1_Light.xml"))
            gfoldername = Path.GetFileName(strfolder)
            procto_accdatabase()
            Using frm As New frmexportnotes
                ' strlvlname and the single cbosubtest item "Light" make the reader look for the
                ' name Optics L1_Light.xml.
                SetPrivate(frm, "strlvlname", "Optics L1")
                frm.cbosubtest.Items.Add("Light")
                frm.cbosubtest.SelectedIndex = 0
                CallPrivate(frm, "procto_readfrom_xmlfile")
            End Using
            ' con is closed before the file is opened again through SQLite and before the Finally
            ' removes its folder.
            con.Close()
            ' selected<>0 reads as 1 or 0. Notes 1 and 2, the checked rows, are marked, while
            ' Prism (4) and the other "Light basics" (3, under no Level2) stay 0.
            Assert.Equal({"1|1", "2|1", "3|0", "4|0"}, QueryRows(Path.Combine(strfolder, "author_db.mdb"), "select notes_ind, selected<>0 from Tbl_Notes order by notes_ind"))
        Finally
            ' con is closed and cleared even when a step fails, and both spellings of the module
            ' file and the folder are removed.
            If con IsNot Nothing Then con.Close()
            con = Nothing
            File.Delete(strxmlfile)
            File.Delete(Path.Combine(App_path(), "Optics L1_Light.xml"))
            Directory.Delete(strfolder, True)
        End Try
    End Sub

    ' The export's database is a copy of imagefiles' author_db.mdb: when the copy cannot be opened, the export stops
    ' at the message and writes no file to the chosen folder.
    <Fact>
    Public Sub ExportStopsWhenItsDatabaseCopyCannotBeOpened()
        Dim strl1name As String = CreateLevel1()
        AddText(strl1name, "", "Stopped", "Not exported.")
        ' The master lies in the imagefiles folder under App_path(); moving it aside makes the
        ' export's copy fail.
        Dim strmaster As String = Path.Combine(App_path(), "imagefiles", "author_db.mdb")
        Dim strtarget As String = Path.Combine(Path.GetTempPath(), "contentexport" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strtarget)
        File.Move(strmaster, strmaster & ".away")
        Try
            Using answerer As New DialogAnswerer(), frm As frmexportnotes = ExportScreen(strl1name)
                ' The queued answer goes to the screen's prompt for the target folder.
                answerer.Inputs.Enqueue(strtarget)
                ' The argument names a working folder, App_path()\nocopyexport, which the Finally
                ' removes.
                CallPrivate(frm, "procto_zipfilesandfolders", "nocopyexport")
                ' Assert.Equal with one element makes "Connection failed" the only message box
                ' raised.
                Assert.Equal({"Connection failed"}, answerer.Messages)
            End Using
            Assert.Empty(Directory.GetFiles(strtarget))
        Finally
            ' The master is put back before anything else in the Finally, so later tests find it.
            File.Move(strmaster & ".away", strmaster)
            Directory.Delete(strtarget, True)
            Directory.Delete(Path.Combine(App_path(), "nocopyexport"), True)
            DeleteLevel1(strl1name)
        End Try
    End Sub

    ' An export one of whose content files is gone from the server says that its download failed.
    <Fact>
    Public Sub ExportReportsAContentFileItCannotDownload()
        Dim strl1name As String = CreateLevel1()
        AddText(strl1name, "", "Gone", "Gone from the server")
        ' The content row stays while its file is removed from the server, so the export's
        ' download of that file fails.
        DeleteLevel1Files(strl1name)
        Dim strtarget As String = Path.Combine(Path.GetTempPath(), "contentexport" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strtarget)
        Try
            Using answerer As New DialogAnswerer(), frm As frmexportnotes = ExportScreen(strl1name)
                gstrexportmode = "mt"
                answerer.Inputs.Enqueue(strtarget)
                CallPrivate(frm, "procto_zipfilesandfolders", "goneexport")
                ' Any message holding "404" passes, and other messages may appear as well.
                Assert.Contains(answerer.Messages, Function(strtext) strtext.Contains("404"))
            End Using
        Finally
            Directory.Delete(strtarget, True)
            DeleteLevel1(strl1name)
        End Try
    End Sub

    ' An export whose upload the FTP server refuses keeps its .auth in the chosen folder and says only that the upload
    ' failed, not that the file was also uploaded.
    <Fact>
    Public Sub ExportWhoseUploadIsRefusedDoesNotSayItWasUploaded()
        Dim strl1name As String = CreateLevel1()
        AddText(strl1name, "", "Refused", "Kept in the folder.")
        Dim strtarget As String = Path.Combine(Path.GetTempPath(), "contentexport" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strtarget)
        ' The password is module state shared with later tests, so it is kept here and put back in
        ' the Finally.
        Dim strpasswd As String = gstrserpasswd
        Try
            Using answerer As New DialogAnswerer(), frm As frmexportnotes = ExportScreen(strl1name)
                answerer.Inputs.Enqueue(strtarget)
                ' The wrong password is set only after ExportScreen, so only the steps of
                ' procto_zipfilesandfolders see it.
                gstrserpasswd = "not the password"
                CallPrivate(frm, "procto_zipfilesandfolders", "refusedexport")
                Assert.Equal({"FTP login failed,please enter FTP login details"}, answerer.Messages)
            End Using
            ' Exactly one .auth file must remain in the target folder.
            Assert.Single(Directory.GetFiles(strtarget, "*.auth"))
        Finally
            gstrserpasswd = strpasswd
            Directory.Delete(strtarget, True)
            DeleteLevel1(strl1name)
        End Try
    End Sub

    <Fact>
    Public Sub ConverterWritesTheContentTablesToBothSqliteCopies()
        ' On top of the base rows, Spectrum (2) is marked selected, and a candidate, a class and
        ' an ExamName are added so that the other tables can be checked in the copies.
        Dim strfolder As String = CreateContentDatabase(
            "update Tbl_Notes set selected=1 where notes_ind=2",
            "insert into Cand_Details(candid,candname,candemailid,candpassword,user_id,candprofpic,adminid) values(7,'Ravi','ravi@example.com','x1','ravi7','NA','1')",
            "insert into group_details(groupid,groupname) values(3,'Class A')",
            "update AdminConfig set ExamName='Optics L1#Light'")
        Try
            ' a second run rebuilds the copies rather than adding to them
            Assert.True(New dllConvertDBLesson.LessonDatabaseConverter().ConvertDatabase(strfolder))
            Assert.True(New dllConvertDBLesson.LessonDatabaseConverter().ConvertDatabase(strfolder))
            ' Both SQLite copies are checked against the same expectations.
            For Each strcopy As String In {"author_db.sqlite", "author_db_ios.sqlite"}
                Dim strfile As String = Path.Combine(strfolder, strcopy)
                ' The notes keep their order, titles and l2id, and only Spectrum reads as
                ' selected.
                Assert.Equal({"Light basics|2|0", "Spectrum|0|1", "Light basics|0|0", "Prism|2|0"}, QueryRows(strfile, "select notes_title, l2id, selected<>0 from Tbl_Notes order by notes_ind"))
                ' One row of subqueries checks several tables at once. It expects 2 categories,
                ' not 4, after the two runs, along with the candidate's name and user id, the
                ' class and the ExamName.
                Assert.Equal({"2|Ravi|ravi7|Class A|Optics L1#Light"}, QueryRows(strfile, "select (select count(*) from Tbl_Notes_category), (select candname from Cand_Details), (select user_id from Cand_Details), (select groupname from group_details), (select ExamName from AdminConfig)"))
            Next
        Finally
            ' Removes the folder holding the .mdb copy and both SQLite copies.
            Directory.Delete(strfolder, True)
        End Try
    End Sub
End Class

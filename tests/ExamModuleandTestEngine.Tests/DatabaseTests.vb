Imports System.Data.SQLite
Imports System.IO.Compression

' The exam databases through the program's own code (Modcon, modexportexam, dllConvertDB's converter), checked in the
' SQLite files the OleDb stand-in keeps them in. Each test works in a new exam folder of its own under App_path().
<Collection("Program globals")>
Public Class DatabaseTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own folder. The name is
    ''' "dbtest_" plus the first 8 of the 32 hex digits that the "N" format gives. For example,
    ''' "dbtest_3f9a0c1e" keeps repeated runs from meeting an old folder.
    ''' </summary>
    Private ReadOnly strfolder As String = "dbtest_" & Guid.NewGuid().ToString("N").Substring(0, 8)

    ' Every table that keeps a question id, as updatetableafterinsert shifts them.
    Private Shared ReadOnly strqidtables() As String = {"Questions", "Answers", "DragNDrop", "DragNDrop1", "DragDropType1",
        "Coordinates", "Type1ImagePath", "QuestIds", "Testlet_ScsubQus", "Testlet_ScmQus", "Testlet_ScAns", "tblhtmlfilepath",
        "HsIconCoord", "HSImgCoord", "FillNBlankType1"}

    ' A new exam folder made as the program makes one (the imagefiles template copied), opened as Modcon.con.
    Public Sub New()
        ' The folder must exist and hold the copied database before Modcon.gfoldername is pointed
        ' at it and procto_accdatabase opens it. The Modcon globals are shared, so each
        ' constructor overwrites them, and the "Program globals" collection keeps these tests from
        ' running in parallel.
        modexportexam.procto_createfolder_andcopyfiles(strfolder)
        Modcon.gfoldername = strfolder
        Modcon.procto_accdatabase()
    End Sub

    ''' <summary>
    ''' The program's connection is closed and cleared before the recursive delete, because an open
    ''' connection may still hold the database file. Clearing it also means the next test's
    ''' constructor starts with no leftover Modcon.con.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Modcon.con IsNot Nothing Then Modcon.con.Close()
        Modcon.con = Nothing
        Directory.Delete(Path.Combine(Modcon.App_path(), strfolder), True)
    End Sub

    ''' <summary>
    ''' With no argument this gives the folder's author_db.mdb, for example
    ''' App_path()\dbtest_3f9a0c1e\author_db.mdb. The converter test passes the names of the SQLite
    ''' copies instead.
    ''' </summary>
    Private Function ExamDb(Optional ByVal strfile As String = "author_db.mdb") As String
        Return Path.Combine(Modcon.App_path(), strfolder, strfile)
    End Function

    ''' <summary>
    ''' Values are bound in order to the "?" placeholders, one unnamed parameter each. With no
    ''' values the SQL runs as written. The connection is opened and closed inside each call, so no
    ''' handle stays open while the program's own code uses the file.
    ''' </summary>
    Private Shared Sub Exec(ByVal strdb As String, ByVal strsql As String, ByVal ParamArray values() As Object)
        Using cn As New SQLiteConnection("Data Source=" & strdb), cmd As New SQLiteCommand(strsql, cn)
            cn.Open()
            For Each value In values
                cmd.Parameters.Add(New SQLiteParameter With {.Value = value})
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' The first column of every row, as text ("" for a null).
    Private Shared Function Column(ByVal strdb As String, ByVal strsql As String) As String()
        ' Convert.ToString turns DBNull into "", so a null column reads as an empty string, not as
        ' an error.
        Dim values As New List(Of String)
        Using cn As New SQLiteConnection("Data Source=" & strdb), cmd As New SQLiteCommand(strsql, cn)
            cn.Open()
            Using reader = cmd.ExecuteReader()
                While reader.Read()
                    values.Add(Convert.ToString(reader(0)))
                End While
            End Using
        End Using
        Return values.ToArray()
    End Function

    Private Function QIds(ByVal strtable As String) As String
        ' Val then CInt turns whatever text the column gives into a plain integer, so "2" and
        ' "2.0" both read as 2 and an empty value reads as 0. The table name leads the result, so
        ' a failing assert names the table, for example "Answers: 1 3 4".
        Return strtable & ": " & String.Join(" ", Column(ExamDb(), "select QId from " & strtable & " order by QId").Select(Function(v) CInt(Val(v))))
    End Function

    <Fact>
    Public Sub NewExamFolderOpensAndNamesItsCategoriesByIndex()
        ' The rows go straight into the folder's SQLite file, but fetch_categoryname reads them
        ' back through the program's connection. Index 2 gives "Db Geometry", and index 3, which
        ' has no row, gives "".
        Exec(ExamDb(), "insert into Categories([Index], CatName) values (1, ?), (2, ?)", "Db Algebra", "Db Geometry")
        Assert.Equal("Db Geometry", Modcon.fetch_categoryname(2))
        Assert.Equal("", Modcon.fetch_categoryname(3))
        ' The template under imagefiles must still have no categories, which shows the insert
        ' reached the copy and not the template it came from.
        Assert.Empty(Column(Path.Combine(Modcon.App_path(), "imagefiles", "author_db.mdb"), "select CatName from Categories"))
    End Sub

    <Fact>
    Public Sub InsertShiftFreesTheIdInEveryQuestionTable()
        ' Every QId table gets ids 1, 2 and 3, so a table the shift skipped would still read "1 2
        ' 3".
        For Each strtable In strqidtables
            Exec(ExamDb(), "insert into " & strtable & "(QId) values (1), (2), (3)")
        Next
        ' gintqid is the id a new question takes. With 2, ids 2 and 3 must move up to 3 and 4
        ' while 1 stays, which leaves 2 free: 1 2 3 becomes 1 3 4.
        Modcon.gintqid = 2
        Modcon.updatetableafterinsert()
        For Each strtable In strqidtables
            Assert.Equal(strtable & ": 1 3 4", QIds(strtable))
        Next
    End Sub

    ' QuestIds is left out: every caller of updatetableafterdelete rebuilds it (insertqidtable) right after.
    <Fact>
    Public Sub DeleteShiftClosesTheGapInEveryQuestionTable()
        ' Each table starts with a gap at 2, as after question 2 was deleted.
        For Each strtable In strqidtables.Where(Function(t) t <> "QuestIds")
            Exec(ExamDb(), "insert into " & strtable & "(QId) values (1), (3), (4)")
        Next
        ' With gintqid 2 only ids above 2 move down by one: 3 becomes 2 and 4 becomes 3, giving 1
        ' 2 3.
        Modcon.gintqid = 2
        Modcon.updatetableafterdelete()
        For Each strtable In strqidtables.Where(Function(t) t <> "QuestIds")
            Assert.Equal(strtable & ": 1 2 3", QIds(strtable))
        Next
    End Sub

    ' The CSV files of AuthorImportExport.php as the server stand-in writes them (Python's csv module: header row, CRLF,
    ' quotes around a field with a comma, empty fields), imported as modexportexam does it. The import also asks the
    ' server for the exam's settings and pictures (none for this folder), so the stand-in must be running.
    <Fact>
    Public Sub ServerCsvFilesImportIntoTheExamDatabase()
        ' The test goes no further unless check_configfileexists returns True. The mode, admin id
        ' and export mode are set first because the import reads them: the adminid "0" asserted
        ' below comes from gstradminid, since the CSV has no such column.
        Net.ServicePointManager.DefaultConnectionLimit = 9999
        Assert.True(frmadmin.check_configfileexists())
        Modcon.gstrmode = "2"
        Modcon.gstradminid = "0"
        modexportexam.gstrexportmode = "mt"
        ' Question 1 has a quoted field holding a comma, and question 4 has empty ExhibitPath and
        ' Expln fields. SubCategories.csv and subsection_details.csv hold only their header rows.
        Dim csvs As New Dictionary(Of String, String) From {
            {"Questions.csv", "Qid,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln,SubCatInd,Subqtype,EnteredBy,LastEditedBy" & vbCrLf &
                "1,""Which is prime, 4 or 7?"",NA,S,NA,1,1,NA,0,NA,Author#2,Author#2" & vbCrLf &
                "2,2+2= ********,NA,FB1,NA,1,1,NA,0,NA,Author#2,Author#2" & vbCrLf & "3,Match,NA,DT1,NA,1,1,NA,0,NA,Author#2,Author#2" & vbCrLf &
                "4,Name a gas.,NA,S,,1,1,,0,NA,Author#2,Author#2"},
            {"Answers.csv", "AnswerID,Answer,CorrectAns,QId" & vbCrLf & "1,4,0,1" & vbCrLf & "2,7,1,1"},
            {"FillNBlankType1.csv", "AnsSrNo,Answer,QID" & vbCrLf & "1,4,2"},
            {"DragNDropType1.csv", "AnsSrNo,Question,Answer,Quesctlvisible,Ansctlvisible,QID,AnsCor" & vbCrLf & "1,Red,Apple,1,1,3,1"},
            {"Categories.csv", "CatIndex,CatName,CatMinScore,CatPassScore,CatMustPass" & vbCrLf & "1,Db Numbers,0,0,0"},
            {"SubCategories.csv", "SubCatIndex,SubCatName,MainCatId,SubCatMinScore,SubCatPassScore,SubCatMustPass"},
            {"Cand_Details.csv", "candid,candname,candemailid,candpassword,canduserid,candprofilepic" & vbCrLf & "5,Db Cand,dbcand@example.com,pw,c5,NA"},
            {"group_details.csv", "groupid,groupname" & vbCrLf & "7,Db Class"},
            {"section_details.csv", "sectionid,sectionname,groupid" & vbCrLf & "8,Db Section,7"},
            {"subsection_details.csv", "subsectionid,subsectionname,sectionid,groupid"},
            {"Tbl_Examgrouplink.csv", "srno,typeid,candid,groupname,examname,subtest,sectionname,subsectionname" & vbCrLf & "1,cg,5,Db Class,,,Db Section,"}}
        For Each csv In csvs
            ' The files go to App_path() itself, not the exam folder. The extra CRLF makes the
            ' last row end with a line break, as a csv writer leaves it.
            File.WriteAllText(Path.Combine(Modcon.App_path(), csv.Key), csv.Value & vbCrLf)
        Next

        modexportexam.procto_importcsvto_mdbdatabase(strfolder)

        ' The quoted comma stays inside the first QName and is not split into a new field. The
        ' "********" blank markers come through as text.
        Assert.Equal({"Which is prime, 4 or 7?", "2+2= ********", "Match", "Name a gas."}, Column(ExamDb(), "select QName from Questions order by QId"))
        Assert.Equal({"7"}, Column(ExamDb(), "select Answer from Answers where CorrectAns = 1"))
        ' AnsCtlVisible is not in FillNBlankType1.csv, so its value of 1 is set by the import.
        Assert.Equal({"4"}, Column(ExamDb(), "select Answer from FillNBlankType1 where QID = 2 and AnsCtlVisible = 1"))
        ' DragNDropType1.csv lands in the DragNDrop table, with Qid 3 and AnsCor 1 kept.
        Assert.Equal({"Apple"}, Column(ExamDb(), "select Answer from DragNDrop where Qid = 3 and AnsCor = 1 and Quesctlvisible = 1"))
        ' CatIndex from the CSV is stored in the Categories column [Index].
        Assert.Equal({"Db Numbers"}, Column(ExamDb(), "select CatName from Categories where [Index] = 1"))
        Assert.Equal({"0"}, Column(ExamDb(), "select adminid from Cand_Details where candname = 'Db Cand'"))
        Assert.Equal({"Db Section"}, Column(ExamDb(), "select sectionname from section_details where groupid = 7"))
        Assert.Equal({"5"}, Column(ExamDb(), "select candid from Tbl_Examgrouplink where typeid = 'cg' and groupname = 'Db Class'"))
        ' AdminConfig gets the folder name as ExamName, although no CSV carries it.
        Assert.Equal({strfolder}, Column(ExamDb(), "select ExamName from AdminConfig"))
        ' The import removes every CSV it was given from App_path().
        Assert.False(csvs.Keys.Any(Function(f) File.Exists(Path.Combine(Modcon.App_path(), f))))
    End Sub

    ' Sheets listed and read as frmauthoraddeditques.CandidateImport.vb and frmauthorpenpaper.QuestionImport.vb do it: the schema
    ' table, then one adapter a sheet, the connection closed after the first. The OleDb types are taken from the
    ' program's assembly by name: this project also sees System.Data's own, which VB cannot tell apart (BC30560).
    <Fact>
    Public Sub ExcelWorkbookListsItsSheetsAndReadsEach()
        ' The workbook is named after the test's folder so that runs do not share a file, and it
        ' is put in import_questions, where the program reads imports from.
        Dim strfile As String = strfolder & ".xlsx"
        Dim strdir As String = Path.Combine(Modcon.App_path(), "import_questions")
        Directory.CreateDirectory(strdir)
        WriteWorkbook(Path.Combine(strdir, strfile), New Dictionary(Of String, String()) From {
                      {"Questions", {"QName,Grade", "What is 2+2?,1"}}, {"Sheet Two", {"Name,EmailId", "Db Ann,ann@example.com"}}})
        Try
            Dim asmprogram = GetType(Modcon).Assembly
            ' The connection string is the one the program uses: Jet 4.0 with "Excel 8.0". The
            ' path is built with "\" the same way.
            Dim cnxls As Object = Activator.CreateInstance(asmprogram.GetType("System.Data.OleDb.OleDbConnection"),
                "provider=Microsoft.jet.OLEDB.4.0;Data Source=" & Modcon.App_path() & "\import_questions\" & strfile & ";Extended Properties=Excel 8.0;")
            cnxls.Open()
            ' Objects are late bound, so GetOleDbSchemaTable is called with the Tables field of
            ' OleDbSchemaGuid and no restrictions. Each row of the result names one sheet in
            ' TABLE_NAME.
            Dim dtsize As DataTable = cnxls.GetOleDbSchemaTable(asmprogram.GetType("System.Data.OleDb.OleDbSchemaGuid").GetField("Tables").GetValue(Nothing), Nothing)
            ' Ordinal sorting fixes the order of the checks: "'" (0x27) sorts before "Q", so
            ' "'Sheet Two$'" comes before "Questions$".
            Dim sheets As New SortedDictionary(Of String, String)(StringComparer.Ordinal)
            For Each dr As DataRow In dtsize.Rows
                Dim strsheetname As String = dr("TABLE_NAME").ToString()
                ' The sheet name goes inside brackets exactly as the schema gave it, including the
                ' quotes around a name with a space.
                Dim dadata As Object = Activator.CreateInstance(asmprogram.GetType("System.Data.OleDb.OleDbDataAdapter"), "Select * from [" & strsheetname & "]", cnxls)
                dadata.TableMappings.Add("Table", "TestTable")
                Dim dsdata As New DataSet()
                dadata.Fill(dsdata)
                Dim dtgrid As DataTable = dsdata.Tables(0)
                ' DataAdapter.Fill opens a closed connection itself and closes it again. Closing
                ' here, as the program does, therefore does not stop the later sheets from being
                ' read.
                cnxls.Close()
                ' The header row becomes the column names and only the first data row is read.
                ' This gives, for example, "QName=What is 2+2?,Grade=1", where the number cell
                ' reads back as "1".
                sheets.Add(strsheetname, String.Join(",", dtgrid.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName & "=" & Convert.ToString(dtgrid.Rows(0)(c)))))
            Next
            Assert.Equal({"'Sheet Two$'", "Questions$"}, sheets.Keys)
            Assert.Equal({"Name=Db Ann,EmailId=ann@example.com", "QName=What is 2+2?,Grade=1"}, sheets.Values)
        Finally
            ' The workbook is deleted even when an assert fails; the import_questions folder is
            ' left in place.
            File.Delete(Path.Combine(strdir, strfile))
        End Try
    End Sub

    ' The smallest workbook a reader takes: the package and workbook parts, one sheet part a sheet (rows given as
    ' comma-separated cells), cells as inline strings, or numbers where the text is one.
    Private Shared Sub WriteWorkbook(ByVal strfile As String, ByVal sheets As Dictionary(Of String, String()))
        Const strmain As String = "xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"""
        Const strrel As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
        ' The archive owns the stream from File.Create and disposes it with itself, so the file is
        ' complete only once the Using block ends.
        Using zip As New ZipArchive(File.Create(strfile), ZipArchiveMode.Create)
            ' Each entry is written with its own XML declaration and closed before the next entry
            ' is created.
            Dim put = Sub(strname As String, strxml As String)
                          Using writer As New StreamWriter(zip.CreateEntry(strname).Open())
                              writer.Write("<?xml version=""1.0"" encoding=""UTF-8""?>" & strxml)
                          End Using
                      End Sub
            Dim strsheetlist As String = "", strsheetrels As String = ""
            ' Sheet i takes sheetId i+1, relationship rIdi+1 and part sheeti+1.xml, so these three
            ' stay in step. The first sheet, for example, is sheetId 1, rId1 and
            ' worksheets/sheet1.xml.
            For i = 0 To sheets.Count - 1
                strsheetlist &= "<sheet name=""" & sheets.Keys(i) & """ sheetId=""" & (i + 1) & """ r:id=""rId" & (i + 1) & """/>"
                strsheetrels &= "<Relationship Id=""rId" & (i + 1) & """ Type=""" & strrel & "/worksheet"" Target=""worksheets/sheet" & (i + 1) & ".xml""/>"
                Dim strrows As String = ""
                Dim rows() As String = sheets.Values(i)
                For r = 0 To rows.Length - 1
                    strrows &= "<row r=""" & (r + 1) & """>"
                    ' Cells are split on commas, so no cell text given here can itself contain a
                    ' comma.
                    Dim strcells() As String = rows(r).Split(","c)
                    For c = 0 To strcells.Length - 1
                        Dim strcell As String = strcells(c)
                        ' Column letters come from Chr(65 + c): A, B and so on, up to Z for the
                        ' 26th cell. "1" passes IsNumeric and is written as a <v> number; "What is
                        ' 2+2?" does not, so it becomes an inline string.
                        strrows &= "<c r=""" & Chr(65 + c) & (r + 1) & """" & If(IsNumeric(strcell), "><v>" & strcell & "</v>", " t=""inlineStr""><is><t>" & strcell & "</t></is>") & "</c>"
                    Next
                    strrows &= "</row>"
                Next
                put("xl/worksheets/sheet" & (i + 1) & ".xml", "<worksheet " & strmain & "><sheetData>" & strrows & "</sheetData></worksheet>")
            Next
            ' The package relationship points to xl/workbook.xml, which lists the sheets, and
            ' workbook.xml.rels maps each rId to its sheet part.
            put("_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""" & strrel & "/officeDocument"" Target=""xl/workbook.xml""/></Relationships>")
            put("xl/workbook.xml", "<workbook " & strmain & " xmlns:r=""" & strrel & """><sheets>" & strsheetlist & "</sheets></workbook>")
            put("xl/_rels/workbook.xml.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships"">" & strsheetrels & "</Relationships>")
        End Using
    End Sub

    <Fact>
    Public Sub ConverterWritesTheAndroidAndIosCopiesOfAFilledExam()
        ' The category has Index 4 and the question's CatInd points to it.
        Exec(ExamDb(), "insert into Categories([Index], CatName) values (4, ?)", "Db Numbers")
        Exec(ExamDb(), "insert into Questions(QId, QName, DiffLevel, QType, Grade, CatInd, Expln) values (1, ?, 'NA', 'S', 1, 4, 'NA')", "Which is prime?")
        Exec(ExamDb(), "insert into Answers([Index], Answer, CorrectAns, QId) values (1, '4', 0, 1), (2, '7', 1, 1)")
        ' There is one visible label, one hidden label and one visible PictureBox.
        Exec(ExamDb(), "insert into Coordinates(CtlName, CtlType, CtlVisible, Qid) values ('lblshown', 'Label', 1, 1), " &
             "('lblhidden', 'Label', 0, 1), ('picexhibit', 'PictureBox', 1, 1)")

        ' The converter takes the exam folder's path and returns True when it succeeds.
        Assert.True(New dllConvertDB.AuthorDatabaseConverter().ConvertDatabase(Modcon.App_path() & "\" & strfolder))

        ' Both copies are checked the same way, so the Android and iOS files must hold the same
        ' rows.
        For Each strcopy In {"author_db.sqlite", "author_db_ios.sqlite"}
            Assert.Equal({"Which is prime?"}, Column(ExamDb(strcopy), "select QName from Questions"))
            ' The question's CatInd is 4 in the exam database but reads 0 in both copies.
            Assert.Equal({"0"}, Column(ExamDb(strcopy), "select CatInd from Questions"))
            Assert.Equal({"7"}, Column(ExamDb(strcopy), "select Answer from Answers where CorrectAns = 1"))
            ' Only the visible label is kept: the hidden label and the PictureBox are both left
            ' out of the copies.
            Assert.Equal({"lblshown"}, Column(ExamDb(strcopy), "select CtlName from Coordinates"))
        Next
    End Sub
End Class

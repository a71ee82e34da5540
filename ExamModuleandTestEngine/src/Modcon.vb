' Shared state and helpers for an exam authoring and test program: its fields hold the open Jet
' connection, the question id being edited, the mode, the candidate and admin ids, the server
' address and the controls built for the question on screen. procto_accdatabase opens con on the
' author_db.mdb inside the folder named by gfoldername. The QId renumbering, count, category and
' table-clearing routines then run on that open con. functoret_authordbrows and the copy routine
' open their own connections instead. The server helpers post form-encoded strings to pages under
' gserverurl, then split "#" list replies or count nodes in XML files the server writes, and
' functoret_groupnames uses gstrmode to choose between the local database and the server.
Imports System.IO
Imports System.Data.OleDb
' Public: dllexampreview compiles this file as its own Modcon, and Frmauthor's Preview sets that copy's globals.
Public Module Modcon
    ''' <summary>
    ''' Opened by procto_accdatabase and left open; updatetableafterinsert, updatetableafterdelete,
    ''' questidscount, fetch_categoryname and delete_table_entries use it without opening it, so
    ''' procto_accdatabase must have succeeded first, and Close_DB_Con closes it.
    ''' </summary>
    Public con As System.Data.OleDb.OleDbConnection
    Public gstrevent As String
    Public gstrqtype As String
    ''' <summary>
    ''' The QId position that updatetableafterinsert and updatetableafterdelete shift the other
    ''' questions around; it is read when those subs run, so it must be set before calling them.
    ''' </summary>
    Public gintqid As Integer
    Public gstrdatabasename As String
    ''' <summary>
    ''' Subfolder of the application folder whose author_db.mdb con opens; the category counts also
    ''' send it to the server as examname.
    ''' </summary>
    Public gfoldername As String
    Public gstrfoldernames() As String
    Public DwLink As String = ""


    'Get application path
    Function App_path() As String
        ' Calling App_path also sets gstrdatabasename as a side effect.
        gstrdatabasename = "author_db.mdb"
        ' The folder of the running executable, the base of every local database path in this
        ' module.
        Return My.Application.Info.DirectoryPath
    End Function


    Public blnexppass As Boolean
    Public exportpass As String
    Public expversnum As String
    Public gstremailid As String
    'connect database
    Public Sub procto_accdatabase()

        Try

            ' gfoldername must be set before this call; with gfoldername "exam1" the file opened
            ' is the application folder, then exam1\author_db.mdb.
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\" & gfoldername & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()

        Catch ex As Exception
            ' The exception is not rethrown, so the caller continues and its later commands on con
            ' fail instead.
            MsgBox("Connection failed")
        End Try

    End Sub

    ' Mode 1 keeps its candidates and groups in imagefiles\author_db.mdb. Runs strsql there with the values as its ?
    ' parameters; a select returns its rows, any other statement an empty table.
    Public Function functoret_authordbrows(ByVal strsql As String, ByVal ParamArray values() As Object) As DataTable
        ' A new connection is opened and closed on each call, independent of con and gfoldername,
        ' so this works before procto_accdatabase has run.
        Dim dbcon As New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        Dim cmd As New OleDbCommand(strsql, dbcon)
        Dim dt As New DataTable
        For Each value In values
            ' OleDb parameters are positional: each value fills the next ? in the order given, so
            ' the names stay empty and the number of values must match the number of ? marks.
            cmd.Parameters.AddWithValue("", value)
        Next
        dbcon.Open()
        Try
            ' The statement kind is taken from its first six characters, ignoring case: "SELECT
            ' groupname ..." gives "select" and fills the table, but " select" with a leading
            ' space gives " selec" and runs as a non-query, returning an empty table.
            If LCase(Left(strsql, 6)) = "select" Then
                Dim adapter As New OleDbDataAdapter(cmd)
                adapter.Fill(dt)
            Else
                cmd.ExecuteNonQuery()
            End If
        Finally
            dbcon.Close()
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Makes room for a new question at gintqid by raising every QId at or above it by one in each
    ''' QId-keyed table. With QIds 1 to 5 and gintqid 3, the rows 3, 4, 5 become 4, 5, 6 and 3 is
    ''' free. The statements run one by one on con with no transaction, so an exception partway
    ''' leaves the tables updated so far shifted. A new table keyed by QId has to be added here and
    ''' in updatetableafterdelete to keep the ids aligned.
    ''' </summary>
    Public Sub updatetableafterinsert()
        Dim cmdupdateqid As OleDb.OleDbCommand
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Questions set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()

        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Answers set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE DragNDrop set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE DragNDrop1 set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE DragDropType1 set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Coordinates set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Type1ImagePath set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE QuestIds set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Testlet_ScsubQus set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Testlet_ScmQus set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Testlet_ScAns set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE tblhtmlfilepath set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE HSIconCoord set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()

        cmdupdateqid = New OleDb.OleDbCommand("UPDATE HSImgCoord set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()

        cmdupdateqid = New OleDb.OleDbCommand("UPDATE FillNBlankType1 set QId = QId+1 where QId >= " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Closes the gap left by the question removed at gintqid by lowering every QId above it by
    ''' one. With QIds 1 to 6 and gintqid 3, the rows 4, 5, 6 become 3, 4, 5. Rows still holding
    ''' gintqid must already be deleted, or they end up sharing that id with the old question 4.
    ''' </summary>
    Public Sub updatetableafterdelete()
        Dim cmdupdateqid As OleDb.OleDbCommand
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Questions set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Answers set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE DragNDrop set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE DragNDrop1 set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE DragDropType1 set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Coordinates set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Type1ImagePath set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Testlet_ScmQus set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Testlet_ScsubQus set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE Testlet_ScAns set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("update tblhtmlfilepath set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE HSIconCoord set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE HSImgCoord set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
        cmdupdateqid = New OleDb.OleDbCommand("UPDATE FillNBlankType1 set QId = QId-1 where QId > " & gintqid, con)
        cmdupdateqid.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Reads the single row of the count query and returns its first column, converted to Integer;
    ''' the reader is closed before returning, so con has no open reader left for the next command.
    ''' </summary>
    Public Function questidscount() As Integer
        Dim readercount As OleDbDataReader = New OleDbCommand("select count(*) from QuestIds", con).ExecuteReader
        readercount.Read()
        questidscount = readercount.Item(0)
        readercount.Close()
    End Function
    ''' <summary>
    ''' Returns the second column (ordinal 1) of the Categories row whose [Index] equals intcaind,
    ''' or "" when no row matches. The result depends on the column order of select *: for
    ''' Categories([Index],CatName), as the copy routine fills it, that column is CatName.
    ''' </summary>
    Public Function fetch_categoryname(ByVal intcaind As Integer) As String
        Dim strcatname As String = ""
        Dim cmdfetch_catname As OleDb.OleDbCommand
        Dim readcatname As OleDb.OleDbDataReader

        cmdfetch_catname = New OleDb.OleDbCommand("select * from Categories where [Index]=" & intcaind, con)
        readcatname = cmdfetch_catname.ExecuteReader
        If readcatname.HasRows Then
            readcatname.Read()
            strcatname = readcatname(1)
        End If
        readcatname.Close()
        Return strcatname
    End Function

    ''' <summary>
    ''' Empties the exam, answer, bookmark and result tables of con's database, so con must be open;
    ''' tbl_temppreview keeps its rows.
    ''' </summary>
    Private Sub delete_table_entries()
        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand("delete * from AdminConfig", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from AdminDef", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from AdminDef", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from AnsIds", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from AnsSelected", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from Answers", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from BookMark", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from BookMarkExam", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from Categories", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from Coordinates", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from Cust_Ques", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from DemoQuest", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from DragDropType1", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from DragNDrop", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from DragNDrop1", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from HsIconCoord", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from HSImgCoord", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from QuestIds", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from Questions", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from ResultsBrief", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from tblhtmlfilepath", con)
        cmd.ExecuteNonQuery()
        ' No is Jet's literal for False, so every preview row gets its flag cleared instead of
        ' being deleted.
        cmd = New OleDb.OleDbCommand("update tbl_temppreview set statusof_preview = No", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from Testlet_ScAns", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from Testlet_ScmQus", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from Testlet_ScsubQus", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("delete * from Type1ImagePath", con)
        cmd.ExecuteNonQuery()

        cmd = New OleDb.OleDbCommand("delete * from FillNBlankType1", con)
        cmd.ExecuteNonQuery()


    End Sub
    Private Sub copy_datafrom_onedatabase_toanother()


        Dim cmd As OleDb.OleDbCommand
        Dim condest As OleDb.OleDbConnection
        Dim strsrcpath As String = "F:\AuthorExamModule\bin\Debug\exam1\author_db.mdb"
        Dim strdestpath As String = App_path() & "\imagefiles\author_db.mdb"
        Dim consrc As OleDb.OleDbConnection
        ' consrc opens the file at strsrcpath, and condest opens the file at strdestpath. The
        ' inserts below run on consrc and write into the file at strdestpath. That is the same
        ' file condest has just cleared.
        consrc = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & strsrcpath & ";Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        condest = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & strdestpath & ";Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        Try
        consrc.Open()
        condest.Open()

        ' The rows are copied with their key values ([Index], QId and so on) unchanged. The target
        ' tables are emptied first, once consrc is open, so the copied rows do not land next to or
        ' clash with rows already there.
        delete_table_fromdestdatabase(condest)
        ' Jet reads a bracketed "[path;PWD=...].Table" as a table in another database file, so
        ' each INSERT ... SELECT reads from the database of the connection it runs on and writes
        ' into the named file in one statement. Columns pair by their position in the two lists,
        ' not by name.
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].Categories([Index],CatName) SELECT [Index],CatName From Categories", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].Questions(QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln) SELECT QId,QName,DiffLevel,QType,ExhibitPath,Grade,CatInd,Expln From Questions", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].Answers([Index],Answer,CorrectAns,QId) SELECT [Index],Answer,CorrectAns,QId From Answers", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].Coordinates(CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid) SELECT CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid From Coordinates", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].DragDropType1(AnsSrNo,AnsCtlVisible,Answer,AnsRnd,AnsSel,Dispcoranssrno,Qid) SELECT AnsSrNo,AnsCtlVisible,Answer,AnsRnd,AnsSel,Dispcoranssrno,Qid From DragDropType1", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].DragNDrop(AnsSrno,Question,Answer,AnsRand,AnsSel,Quesctlvisible,AnsCtlvisible,Qid,AnsCor) SELECT AnsSrno,Question,Answer,AnsRand,AnsSel,Quesctlvisible,AnsCtlvisible,Qid,AnsCor From DragNDrop", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].DragNDrop1(AnsInd,Question,Answer,AnsSel,QId) SELECT AnsInd,Question,Answer,AnsSel,QId From DragNDrop1", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].examinfo(examid,examname,examnumber,companyname,authorname,examfoldername,examfilepath) SELECT examid,examname,examnumber,companyname,authorname,examfoldername,examfilepath From examinfo", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].group_details(groupid,groupname) SELECT groupid,groupname From group_details", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].HsIconCoord(Ctlname,CtlType,CtlTop,CtlLeft,CtlWidth,CtlHeight,QID,CtlPath,AnsCor) SELECT Ctlname,CtlType,CtlTop,CtlLeft,CtlWidth,CtlHeight,QID,CtlPath,AnsCor From HsIconCoord", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].HSImgCoord(CtlName,CtlType,CtlTop,CtlLeft,CtlWidth,CtlHeight,Qid,CtlPath) SELECT CtlName,CtlType,CtlTop,CtlLeft,CtlWidth,CtlHeight,Qid,CtlPath From HSImgCoord", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].Tbl_Examgrouplink(typeid,candid,groupname,examname) SELECT typeid,candid,groupname,examname From Tbl_Examgrouplink", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].Testlet_ScAns(AnsId,Answer,CorrectAns,SubQid,Qid,AnsSel) SELECT AnsId,Answer,CorrectAns,SubQid,Qid,AnsSel From Testlet_ScAns", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].Testlet_ScmQus(Qid,ScQname,NoofQus,Exp_Path) SELECT Qid,ScQname,NoofQus,Exp_Path From Testlet_ScmQus", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].Testlet_ScsubQus(SubQid,SubQname,SubQtype,Qid,score) SELECT SubQid,SubQname,SubQtype,Qid,score From Testlet_ScsubQus", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].Type1ImagePath(ImgPathType1,QID,QName,conf_filepath) SELECT ImgPathType1,QID,QName,conf_filepath From Type1ImagePath", consrc)
        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].AdminConfig([Index],ExamNum,ExamName,Etype,NofQues,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,SimulatorMode,BeginScore,IntScore,ExpScore,Previous,Review,Exams,TrailVersionQuests,BookmarkDef,Pausetimerdef,default_user) SELECT [Index],ExamNum,ExamName,Etype,NofQues,PassPercentage,MaxScore,MaxTime,LearnMode,ExamMode,SimulatorMode,BeginScore,IntScore,ExpScore,Previous,Review,Exams,TrailVersionQuests,BookmarkDef,Pausetimerdef,default_user From AdminConfig", consrc)

        cmd.ExecuteNonQuery()
        cmd = New OleDb.OleDbCommand("Insert into [" & strdestpath & ";PWD=YOUR_DB_PASSWORD].AdminDef([Index],ExamNameDef,EtypeDef,NofQuesDef,PassPercentageDef,MaxScoreDef,MaxTimeDef,LearnModeDef,ExamModeDef,SimulatorModeDef,BeginScoreDef,IntScoreDef,ExpScoreDef,PreviousDef,ReviewDef,ExamsDef,TrailVersionQuestsDef,ExamNum,BookmarkDef,Pausetimerdef,default_user) SELECT [Index],ExamNameDef,EtypeDef,NofQuesDef,PassPercentageDef,MaxScoreDef,MaxTimeDef,LearnModeDef,ExamModeDef,SimulatorModeDef,BeginScoreDef,IntScoreDef,ExpScoreDef,PreviousDef,ReviewDef,ExamsDef,TrailVersionQuestsDef,ExamNum,BookmarkDef,Pausetimerdef,default_user From AdminDef", consrc)
        cmd.ExecuteNonQuery()
        ' Shown only after every insert has succeeded. An exception skips it, and Finally still
        ' closes both connections, leaving the rows copied so far in place.
        MsgBox("Inserted ")
        Finally
        consrc.Close()
        condest.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Empties, on the connection passed in, the same set of tables the copy routine fills; the
    ''' connection must already be open. delete * removes every row and keeps the table definitions.
    ''' </summary>
    Private Sub delete_table_fromdestdatabase(ByVal condest As OleDb.OleDbConnection)


        Dim cmd_delete_table_fromdestdatabase As OleDb.OleDbCommand
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from Questions", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from Answers", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from Categories", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from Coordinates", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from DragDropType1", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from DragNDrop", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from DragNDrop1", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()


        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from examinfo", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from group_details", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from HsIconCoord", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from HSImgCoord", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from Tbl_Examgrouplink", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from Testlet_ScAns", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from Testlet_ScmQus", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from Testlet_ScsubQus", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from Testlet_ScsubQus", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from Type1ImagePath", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from AdminConfig", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
        cmd_delete_table_fromdestdatabase = New OleDb.OleDbCommand("delete * from AdminDef", condest)
        cmd_delete_table_fromdestdatabase.ExecuteNonQuery()
    End Sub

    'Close database connection
    Public Function Close_DB_Con() As String
        Try

            con.Close()
            Return "Success"
        Catch ex As Exception
            System.Diagnostics.Debug.Print(ex.Message + "in DBConnection_Module")
            Return "Fail"
        End Try
    End Function

    ''' <summary>
    ''' Walks the string one character at a time using Mid's 1-based positions and trims each
    ''' one-character piece, so whitespace characters become "" and drop out: "a b" followed by a
    ''' tab and "c" gives "abc". For Nothing, Len is 0, the loop does not run, and the result is "".
    ''' </summary>
    Function RemoveAllWhitespace(ByVal strVal As String) As String
        Dim i As Integer = 1
        Dim strTemp As String = ""
        For i = 1 To Len(strVal)
            strTemp = strTemp + Mid(strVal, i, 1).Trim
        Next
        RemoveAllWhitespace = strTemp
        Return RemoveAllWhitespace
    End Function

    ''' <summary>
    ''' "1" keeps groups in the local author database and "2" gets classes from the server; it is
    ''' also sent to the server as the "as" field and picks the user folder of the candidates XML.
    ''' </summary>
    Public gstrmode As String
    ''' <summary>
    ''' Sent as candidateid with list requests and used in the User folder names of the server's XML
    ''' files.
    ''' </summary>
    Public gstrcandid As String
    ''' <summary>
    ''' Every page and XML path is added after it with a "/" between them, so it is kept without a
    ''' trailing slash.
    ''' </summary>
    Public gserverurl As String
    Public gstrserusername As String
    Public gstrserpasswd As String
    Public gstradminid As String
    Public gstradminname As String
    Public gblnpreview As Boolean
    Public gstrorderid As String
    Public gstrsubtest As String
    Public gstrexamfoldername As String
    Public gstrexamnumber As String
    Public gintmaxscore As Integer
    Public gintExTotQues As Integer
    Public gstrqids() As String
    Public gstrauthid As String
    Public gstrauthemailid As String
    Public gstrpath As String

    ' Controls built at run time for the question on screen, shared by the exam and preview forms.
    Public lblmcsaques As Label
    Public lblmcsaans() As Label
    Public lbldragtype2qus() As Label
    Public lbldragtype2ans() As Label
    Public lblfilltypeques() As Label
    Public rdomcsa() As RadioButton
    Public chkmcma() As CheckBox
    Public txtfillans() As derivedTextBox
    Public rdotestsim() As RadioButton
    Public chktestsim() As CheckBox
    Public lbltestsimsubques As Label
    Public buttestsimques() As Button
    Public lbltestletques As Label
    Public lbltestletquesdes As Label

    'Folder of config.inc, ftplogin.enc and user\actinfo.txt
    Function App_programdatapath() As String
        ' CreateDirectory returns normally when the folder already exists, so every call makes
        ' sure the folder is there before its path is returned.
        Dim strpath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\" & My.Application.Info.AssemblyName
        Directory.CreateDirectory(strpath)
        Return strpath
    End Function

    ''' <summary>
    ''' Greedy conversion: each value is subtracted as often as it fits, largest first. 1994 gives M
    ''' (994 left), CM (94), XC (4) and IV, so the result is MCMXCIV. Zero or a negative number
    ''' returns "", and 4000 gives MMMM.
    ''' </summary>
    Public Function ToRoman(ByVal intnum As Integer) As String
        Dim values() As Integer = {1000, 900, 500, 400, 100, 90, 50, 40, 10, 9, 5, 4, 1}
        Dim numerals() As String = {"M", "CM", "D", "CD", "C", "XC", "L", "XL", "X", "IX", "V", "IV", "I"}
        Dim strroman As String = ""
        For i = 0 To values.Length - 1
            While intnum >= values(i)
                strroman = strroman & numerals(i)
                intnum = intnum - values(i)
            End While
        Next
        Return strroman
    End Function

    ' Only letters, digits, space, hyphen and underscore are allowed in the name before the extension.
    Public Function validate_imagefile(ByVal strfilename As String) As Boolean
        ' The extension itself is not checked. A name such as ".png" has an empty part before the
        ' extension and fails because + needs one character, and "photo(1).jpg" fails on the
        ' brackets.
        Return Text.RegularExpressions.Regex.IsMatch(Path.GetFileNameWithoutExtension(strfilename), "^[A-Za-z0-9 _-]+$")
    End Function

    ' False when the file is larger than 20 MB.
    Public Function checkfor_filesize(ByVal strfilepath As String) As Boolean
        ' FileLen counts bytes, so the limit is 20971520 bytes and a file of exactly that size
        ' passes; a missing file makes FileLen throw.
        Return FileLen(strfilepath) <= 20 * 1024 * 1024
    End Function

    ' Clears the header and footer that Internet Explorer prints on each page.
    Public Sub IESetupFooter()
        ' CreateSubKey opens the key when it exists and creates it otherwise; the change is made
        ' for the current user only.
        Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Internet Explorer\PageSetup")
        regkey.SetValue("header", "")
        regkey.SetValue("footer", "")
        regkey.Close()
    End Sub

    ''' <summary>
    ''' Builds 8 characters, each drawn at random from the character set, which leaves out 0, 1, I,
    ''' O, l and o. Random is seeded from the clock, so two calls made very close together can
    ''' return the same password.
    ''' </summary>
    Public Function random_password() As String
        Const strchars As String = "ABCDEFGHJKLMNPQRSTUVWXYZabcdefghijkmnpqrstuvwxyz23456789"
        Dim rnd As New Random()
        Dim strpasswd As String = ""
        For i = 1 To 8
            strpasswd = strpasswd & strchars(rnd.Next(strchars.Length))
        Next
        Return strpasswd
    End Function

    ' Writes user\actinfo.txt: the logged-in admin's email, then the name the server holds for the admin.
    Public Sub GetEmailFile()
        ' The server is asked for the name before the file is written, so a failed request throws
        ' and no file is written. gstrcandid is sent as the adminid.
        Directory.CreateDirectory(App_programdatapath() & "\user")
        File.WriteAllLines(App_programdatapath() & "\user\actinfo.txt", {gstremailid, functoret_serverreply("AuthorCreatedb.php", "&op=7&adminid=" & gstrcandid)})
    End Sub

    ' Posts strpost to a page of the server and returns its reply.
    Public Function functoret_serverreply(ByVal strpage As String, ByVal strpost As String) As String
        ' The body is strpost as UTF-8 text, which callers start with "&", for example
        ' "&op=10&candidateid=...".
        Dim request As Net.HttpWebRequest = Net.WebRequest.Create(New Uri(gserverurl & "/" & strpage))
        Dim byteData As Byte() = Text.Encoding.UTF8.GetBytes(strpost)
        request.Method = "POST"
        request.ContentType = "application/x-www-form-urlencoded"
        ' The request stream is closed before GetResponse, which sends the request; GetResponse
        ' throws a WebException on an error status, and nothing here catches it.
        Using reqStream As Stream = request.GetRequestStream()
            reqStream.Write(byteData, 0, byteData.Length)
        End Using
        Using response As Net.WebResponse = request.GetResponse(), reader As New StreamReader(response.GetResponseStream())
            Return reader.ReadToEnd()
        End Using
    End Function

    ' The items of a "#" list reply of the server (every item ends with "#"); a reply listed in strnone means none.
    Public Function functoret_listitems(ByVal strpage As String, ByVal strpost As String, ByVal ParamArray strnone() As String) As List(Of String)
        ' A reply "A#B#" splits into A, B and a trailing empty item, which is removed, giving A
        ' and B; "A#B" also gives A and B. A reply matching an entry of strnone exactly returns an
        ' empty list, while an empty reply not listed there gives one empty item.
        Dim stritems As New List(Of String)
        ' Every list request carries candidateid, as and adminid after the caller's own fields.
        Dim strreply As String = functoret_serverreply(strpage, strpost & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid)
        If Array.IndexOf(strnone, strreply) < 0 Then
            stritems.AddRange(Split(strreply, "#"))
            If strreply.EndsWith("#") Then stritems.RemoveAt(stritems.Count - 1)
        End If
        Return stritems
    End Function

    ' Number of items in a "#" list reply of the server; a reply listed in strnone means none.
    Private Function functoret_listcount(ByVal strpage As String, ByVal strpost As String, ByVal ParamArray strnone() As String) As Integer
        ' Errors are shown in a message box and counted as 0, so to callers an unreachable server
        ' looks the same as an empty list.
        Try
            Return functoret_listitems(strpage, strpost, strnone).Count
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function

    ' Number of strnodes in the XML file that the server writes at strurlpath when the list op replies "2".
    Private Function functoret_xmlcount(ByVal strpage As String, ByVal strpost As String, ByVal strurlpath As String, ByVal strnodes As String) As Integer
        Try
            ' Only the reply "2" means the server has written the file; any other reply counts as
            ' 0. Load then fetches the file from gserverurl as a second request and counts the
            ' nodes that match the XPath strnodes.
            If functoret_serverreply(strpage, strpost) <> "2" Then Return 0
            Dim myxmldoc As New Xml.XmlDocument
            myxmldoc.Load(gserverurl & "/" & strurlpath)
            Return myxmldoc.SelectNodes(strnodes).Count
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function

    ' The groups (mode 1, in the author database) or classes (mode 2, on the server) that candidates are put in.
    Public Function functoret_groupnames() As List(Of String)
        ' In mode "2" the server replies "1" or "2" when there are no classes. Any other mode,
        ' including an unset one, reads group_details ordered by groupid.
        If gstrmode = "2" Then Return functoret_listitems("AuthorCandOperations.php", "&op=10", "1", "2")
        Dim strgroups As New List(Of String)
        For Each row As DataRow In functoret_authordbrows("select groupname from group_details order by groupid").Rows
            strgroups.Add(row(0))
        Next
        Return strgroups
    End Function

    ''' <summary>
    ''' Always asks the server, whatever gstrmode is, unlike functoret_groupnames.
    ''' </summary>
    Public Function functoret_groupcount() As Integer
        Return functoret_listcount("AuthorCandOperations.php", "&op=10", "1", "2")
    End Function

    ''' <summary>
    ''' Counts the sections of a group with op=3; the replies "1" and "2" mean none.
    ''' </summary>
    Public Function functoret_seccount(ByVal strgroupname As String) As Integer
        Return functoret_listcount("AuthorOpScript.php", "&op=3&groupname=" & strgroupname, "1", "2")
    End Function

    ''' <summary>
    ''' Counts the subgroups of one section of a group with op=4; the replies "1" and "2" mean none.
    ''' </summary>
    Public Function functoret_subgroupcount(ByVal strgroupname As String, ByVal strsectionname As String) As Integer
        Return functoret_listcount("AuthorOpScript.php", "&op=4&groupname=" & strgroupname & "&sectionname=" & strsectionname, "1", "2")
    End Function

    ''' <summary>
    ''' Only "1" means none here, so a reply of "2" is counted as one item.
    ''' </summary>
    Public Function functoret_catcount() As Integer
        Return functoret_listcount("AuthorExamOperations.php", "&op=4&examname=" & gfoldername, "1")
    End Function

    Public Function functoret_subcatcount(ByVal strcategory As String) As Integer
        Return functoret_listcount("AuthorExamOperations.php", "&op=20&examname=" & gfoldername & "&category=" & strcategory, "1")
    End Function

    Public Function functoretcandidate_count() As Integer
        ' The post carries candidateid, as and adminid itself, because functoret_xmlcount adds
        ' nothing to it. Mode "1" reads the file under User plus gstrcandid, and any other mode
        ' reads it under User plus gstradminid: with mode "2" and admin id "7" the path is
        ' User7/Candidates.xml.
        Return functoret_xmlcount("AuthorCandOperations.php", "&op=6&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid,
                                  "User" & IIf(gstrmode = "1", gstrcandid, gstradminid) & "/Candidates.xml", "Candidates/CandDetails")
    End Function

    Public Function functoret_noofauthors() As Integer
        ' functoret_numofsupervisors sends the same post and loads the same file; only the Type
        ' filter differs ('auth' here), and each call makes its own requests.
        Return functoret_xmlcount("AuthorOperations.php", "&op=2&candidateid=" & gstrcandid, "User" & gstrcandid & "/AuthorDetails.xml", "Authors/AuthorDetails[Type='auth']")
    End Function

    Public Function functoret_numofsupervisors() As Integer
        Return functoret_xmlcount("AuthorOperations.php", "&op=2&candidateid=" & gstrcandid, "User" & gstrcandid & "/AuthorDetails.xml", "Authors/AuthorDetails[Type='sup']")
    End Function

End Module

/*
 * Converts one Access exam database into two SQLite files, one laid out for Android and one for
 * iOS. ConvertDatabase is the only method that sets the four path fields. The table builders,
 * copiers and cleanup methods read those fields instead of taking arguments, so they must run
 * after it. Each platform pass runs three stages in a fixed order. It builds the schema, then
 * copies rows from Access through one OLE DB connection while each row is written through its own
 * SQLite connection, then deletes unwanted control layout rows. The two passes share nothing but
 * the source file.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SQLite;
using System.Data.OleDb;

namespace dllConvertDB
{
    public class AuthorDatabaseConverter
    {
        /// <summary>
        /// Full path to the Access source for the Android pass. ConvertDatabase builds it from the
        /// folder argument, and InsertData puts it into the OLE DB connection string. It keeps its
        /// value after the call returns.
        /// </summary>
        public string mpath = "";
        /// <summary>
        /// Path of the Android SQLite output. CreateTables, InsertData and DeleteDataForAndroid all
        /// open their connections on it, so it must be set before any of them runs.
        /// </summary>
        public string fpath = "";
        /// <summary>
        /// Access source path for the iOS pass. It is built from the same folder and file name as
        /// mpath, so both passes read the same database. Only InsertData1 reads this field.
        /// </summary>
        public string mpathios = "";
        /// <summary>
        /// Path of the iOS SQLite output. It is set halfway through ConvertDatabase, after the
        /// Android file is finished, and CreateTables1, InsertData1 and DeleteDataForiOS read it.
        /// </summary>
        public string fpathios = "";
        /// <summary>
        /// Takes the folder that holds author_db.mdb and writes author_db.sqlite for Android and
        /// author_db_ios.sqlite for iOS into the same folder. Both outputs are read from the same
        /// Access file. Any exception from file, OLE DB or SQLite calls reaches the caller, so true
        /// is returned only when every step has run.
        /// </summary>
        public bool ConvertDatabase(string mdbFilepath)
        {
            // The file names are appended with a forward slash. A folder given with a trailing
            // separator, such as C:\exams\, yields C:\exams\/author_db.mdb, which the replace
            // below turns into C:/exams//author_db.mdb.
            mpath = mdbFilepath+ "/author_db.mdb";
            fpath = mdbFilepath + "/author_db.sqlite";
            // Backslashes become forward slashes, so a Windows path such as C:\exams\a becomes
            // C:/exams/a before it is put into the connection strings.
            mpath = mpath.Replace("\\", "/");
            fpath = fpath.Replace("\\", "/");

            // The output is rebuilt from nothing on every run. CREATE TABLE is used without IF NOT
            // EXISTS, so a leftover file that already has these tables would make CreateTables
            // throw.
            if (System.IO.File.Exists(fpath) == true)
            {
                // If the old output is open in another process, Delete throws and the method stops
                // before a new file is created.
                System.IO.File.Delete(fpath);
            }

            // create .sqlite file     
            SQLiteConnection.CreateFile(fpath);
            // The order is fixed: the schema must exist before InsertData runs, and
            // DeleteDataForAndroid must run after the Coordinates rows are copied, or it has
            // nothing to filter.
            CreateTables();
            // InsertData reads author_db.mdb through Jet OLE DB and writes only into the file at
            // fpath. Every statement it sends to Access is a SELECT, so the source is never
            // changed.
            InsertData();

            DeleteDataForAndroid();

            // The iOS pass opens the same author_db.mdb again and writes a second file with a
            // different schema. It does not copy from the Android file.
            fpathios = mdbFilepath + "/author_db_ios.sqlite";
            // mpathios ends up equal to mpath, because it is built from the same folder and file
            // name and normalised the same way.
            mpathios = mdbFilepath + "/author_db.mdb";
            mpathios = mpathios.Replace("\\", "/");
            fpathios = fpathios.Replace("\\", "/");

            // If the iOS output is locked, the exception escapes here after the Android file has
            // been fully written. A caller can then be left with a new Android file and no iOS
            // file.
            if (System.IO.File.Exists(fpathios) == true)
            {
                System.IO.File.Delete(fpathios);
            }

            // create .sqlite file     
            SQLiteConnection.CreateFile(fpathios);
            // The same order as the Android pass applies here: create the tables, then copy the
            // rows, then delete the hidden controls and picture boxes.
            CreateTables1();
            InsertData1();
            DeleteDataForiOS();
            
            
            return true;
        }
        /// <summary>
        /// Builds the Android schema. Several inserts in InsertData use VALUES without a column
        /// list, so the column order written here must match the parameter order there (examinfo,
        /// group_details, Questions, Singuser_login, Reviews, Tbl_Examgrouplink, User_Notes,
        /// FillNBlankType1, Type1ImagePath). AnsIds, AnsSelected, BookMark, BookMarkExam, QuestIds,
        /// ResultsBrief and Cand_Details are created here but get no rows from this class.
        /// </summary>
        public void CreateTables()
        {
            // AdminConfig declares SrNo as INTEGER with a single-column PRIMARY KEY, which makes
            // SrNo an alias for the SQLite rowid. InsertData copies SrNo from the Access
            // AdminConfig, so a repeated value there makes the second insert fail with a
            // constraint error.
            string sqlStr = "CREATE TABLE `AdminConfig` (\r\n\t`SrNo`\tINTEGER DEFAULT 0,\r\n\t`ExamNum`\tVARCHAR(50) DEFAULT NULL,\r\n\t`ExamName`\tVARCHAR(50) DEFAULT NULL,\r\n\t`TotalNofQues`\tINTEGER DEFAULT 0,\r\n\t`NofQuesPerExam`\tINTEGER DEFAULT 0,\r\n\t`PassPercentage`\tINTEGER DEFAULT 0,\r\n\t`MaxScore`\tINTEGER DEFAULT 0,\r\n\t`MaxTime`\tINTEGER DEFAULT 0,\r\n\t`Nightmode`\tINTEGER DEFAULT 0,\r\n\t`FullScreen`\tINTEGER DEFAULT 0,\r\n\tPRIMARY KEY(SrNo)\r\n) ";
            // AdminConfigUser repeats the AdminConfig layout column for column, including the SrNo
            // rowid key. That is why InsertData can fill both tables with the same parameter set.
            string sqlStr9 = "CREATE TABLE `AdminConfigUser` (\r\n\t`SrNo`\tINTEGER DEFAULT 0,\r\n\t`ExamNum`\tVARCHAR(50) DEFAULT NULL,\r\n\t`ExamName`\tVARCHAR(50) DEFAULT NULL,\r\n\t`TotalNofQues`\tINTEGER DEFAULT 0,\r\n\t`NofQuesPerExam`\tINTEGER DEFAULT 0,\r\n\t`PassPercentage`\tINTEGER DEFAULT 0,\r\n\t`MaxScore`\tINTEGER DEFAULT 0,\r\n\t`MaxTime`\tINTEGER DEFAULT 0,\r\n\t`Nightmode`\tINTEGER DEFAULT 0,\r\n\t`FullScreen`\tINTEGER DEFAULT 0,\r\n\tPRIMARY KEY(SrNo)\r\n) ";
            // AdminDef exists only in the Android file. CreateTables1 has no counterpart, and
            // nothing in this class inserts into it, so it stays empty.
            string sqlStrq10 = "CREATE TABLE `AdminDef` (\r\n\t`SrNo`\tINTEGER DEFAULT 0,\r\n\t`ExamNameDef`\tVARCHAR(50) DEFAULT NULL,\r\n\t`EtypeDef`\tVARCHAR(50) DEFAULT NULL,\r\n\t`NofQuesDef`\tINTEGER DEFAULT NULL,\r\n\t`PassPercentageDef`\tINTEGER DEFAULT NULL,\r\n\t`MaxScoreDef`\tINTEGER DEFAULT 0,\r\n\t`MaxTimeDef`\tINTEGER DEFAULT 0,\r\n\t`LearnModeDef`\tBOOLEAN DEFAULT NULL,\r\n\t`ExamModeDef`\tBOOLEAN DEFAULT NULL,\r\n\t`SimulatorModeDef`\tBOOLEAN DEFAULT NULL,\r\n\t`BeginScoreDef`\tINTEGER DEFAULT 0,\r\n\t`IntScoreDef`\tINTEGER DEFAULT 0,\r\n\t`ExpScoreDef`\tINTEGER DEFAULT 0,\r\n\t`PreviousDef`\tBOOLEAN DEFAULT NULL,\r\n\t`ReviewDef`\tBOOLEAN DEFAULT NULL,\r\n\t`ExamsDef`\tINTEGER DEFAULT 0,\r\n\t`TrailVersionQuestsDef`\tINTEGER DEFAULT 0,\r\n\t`ExamNum`\tVARCHAR(50) DEFAULT NULL,\r\n\t`BookmarkDef`\tBOOLEAN DEFAULT NULL,\r\n\t`Pausetimerdef`\tBOOLEAN DEFAULT NULL,\r\n\tPRIMARY KEY(SrNo)\r\n)";
            // AnsIds appears only in the Android schema. The iOS file has no AnsIds table.
            string sqlStr1 = "CREATE TABLE `AnsIds` (\r\n\t`SrNo`\tINTEGER DEFAULT 0,\r\n\t`AnsId`\tINTEGER DEFAULT 0,\r\n\t`Qid`\tINTEGER DEFAULT 0,\r\nPRIMARY KEY(SrNo)\r\n)";
            // The Android AnsSelected declares no key at all, so duplicate (QId, Answer) pairs
            // would be accepted.
            string sqlStr2r = "CREATE TABLE `AnsSelected` (\r\n\t`QId`\tINTEGER DEFAULT 0,\r\n\t`Answer`\tINTEGER DEFAULT 0\r\n)";
            // Answers has no primary key, so rows are stored exactly as copied, duplicates
            // included. InsertData writes CorrectAns as the integer 0 or 1.
            string sqlStr2 = "CREATE TABLE `Answers` (\r\n\t`SrNo`\tINTEGER DEFAULT 0,\r\n\t`Answer`\tTEXT,\r\n\t`CorrectAns`\tBOOLEAN DEFAULT NULL,\r\n\t`QId`\tINTEGER DEFAULT 0\r\n)";
            // AUTOINCREMENT makes SQLite create its internal sqlite_sequence table in the file as
            // soon as the first such table exists, even though BookMark itself stays empty.
            string sqlStr4 = "CREATE TABLE `BookMark` (\r\n\t`SrNo`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`QId`\tINTEGER DEFAULT 0,\r\n\t`Deleted`\tBOOLEAN DEFAULT NULL\r\n)";
            string sqlStr5 = "CREATE TABLE `BookMarkExam` (\r\n\t`SrNo`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`QId`\tINTEGER DEFAULT 0,\r\n\t`Deleted`\tBOOLEAN DEFAULT NULL\r\n)";
            // On Android, Categories has no key. InsertData writes SrNo as 0, 1, 2 in read order,
            // so the values stay unique only because that counter never repeats.
            string sqlStr6 = "CREATE TABLE `Categories` (\r\n\t`SrNo`\tINTEGER DEFAULT 0,\r\n\t`CatName`\tVARCHAR(50) DEFAULT NULL\r\n)";
            // DragNDrop takes its insert in InsertData with no column list, so its nine columns
            // must stay in this order.
            string sqlStr3 = "CREATE TABLE `DragNDrop` (\r\n\t`AnsSrno`\tINTEGER DEFAULT 0,\r\n\t`Question`\tTEXT,\r\n\t`Answer`\tTEXT,\r\n\t`AnsRand`\tINTEGER DEFAULT 0,\r\n\t`AnsSel`\tINTEGER DEFAULT 0,\r\n\t`Quesctlvisible`\tBOOLEAN DEFAULT NULL,\r\n\t`AnsCtlvisible`\tBOOLEAN DEFAULT NULL,\r\n\t`Qid`\tINTEGER DEFAULT 0,\r\n\t`AnsCor`\tBOOLEAN DEFAULT NULL\r\n)";
            // DragDropType1 is filled from the Access table of the same name. On iOS the same data
            // goes to a table named DragNDrop1.
            string sqlStr21 = "CREATE TABLE `DragDropType1` (\r\n\t`AnsSrNo`\tINTEGER DEFAULT 0,\r\n\t`AnsCtlVisible`\tBOOLEAN DEFAULT NULL,\r\n\t`Answer`\tTEXT,\r\n\t`AnsRnd`\tINTEGER DEFAULT 0,\r\n\t`AnsSel`\tINTEGER DEFAULT 0,\r\n\t`Dispcoranssrno`\tINTEGER DEFAULT 0,\r\n\t`Qid`\tINTEGER DEFAULT 0\r\n)";
            // The Android DragNDrop1 corresponds to the iOS DragNDrop2. The names are shifted
            // between the two schemas, so a change to one must be matched under the other name.
            string sqlStr22 = "CREATE TABLE `DragNDrop1` (\r\n\t`AnsInd`\tINTEGER DEFAULT 0,\r\n\t`Question`\tTEXT,\r\n\t`Answer`\tTEXT,\r\n\t`AnsSel`\tTEXT,\r\n\t`QId`\tINTEGER DEFAULT 0\r\n)";
            // Coordinates has no key. A control row is found by Qid together with the SrNo that
            // InsertData numbers per question. The declared BOOLEAN and VARCHAR types only set
            // column affinity, so SQLite does not enforce the 50-character limit on CtlName or
            // CtlType.
            string sqlStr7 = "CREATE TABLE `Coordinates` (\r\n\t`SrNo`\tINTEGER DEFAULT 0,\r\n\t`CtlName`\tVARCHAR(50) DEFAULT NULL,\r\n\t`CtlTop`\tINTEGER DEFAULT 0,\r\n\t`CtlLeft`\tINTEGER DEFAULT 0,\r\n\t`CtlType`\tVARCHAR(50) DEFAULT NULL,\r\n\t`CtlVisible`\tBOOLEAN DEFAULT NULL,\r\n\t`CtlWidth`\tINTEGER DEFAULT 0,\r\n\t`CtlHeight`\tINTEGER DEFAULT 0,\r\n\t`Qid`\tINTEGER DEFAULT 0\r\n)";
            // The defaults are written as the text '0'. Because SrNo and QId have INTEGER
            // affinity, a defaulted value is stored as the integer 0. Attempted, Bookmarked,
            // Incorrect and CatId have no default and are NULL when omitted.
            string rtsqlStr7 = "CREATE TABLE `QuestIds` (\r\n\t`SrNo`\tINTEGER DEFAULT '0',\r\n\t`QId`\tINTEGER DEFAULT '0',\r\n\t`DiffLvl`\tVARCHAR(50) DEFAULT 'NA',\r\n\t`Attempted`\tINTEGER,\r\n\t`Bookmarked`\tINTEGER,\r\n\t`Incorrect`\tINTEGER,\r\n\t`CatId`\tINTEGER\r\n)";
            // Values are inserted by position as QId, QName, DiffLevel, QType, ExhibitPath, Grade,
            // CatInd, Expln, bkmark. CatInd holds the renumbered category index, not the Access
            // category id.
            string sqlStr8 = "CREATE TABLE `Questions` (\r\n\t`QId`\tINTEGER DEFAULT 0,\r\n\t`QName`\tTEXT,\r\n\t`DiffLevel`\tVARCHAR(50) DEFAULT 'B',\r\n\t`QType`\tVARCHAR(50) DEFAULT 'UA',\r\n\t`ExhibitPath`\tVARCHAR(150) DEFAULT 'NA',\r\n\t`Grade`\tINTEGER DEFAULT 0,\r\n\t`CatInd`\tINTEGER DEFAULT 0,\r\n\t`Expln`\tTEXT,\r\n\t`bkmark`\tINTEGER DEFAULT 0\r\n)";
            // ResultsBrief gets no rows here. Its SrNo uses AUTOINCREMENT, so ids that SQLite
            // assigns later are never reused after rows are deleted.
            string sqlStr9r = "CREATE TABLE `ResultsBrief` (\r\n\t`SrNo`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`CandidateName`\tTEXT,\r\n\t`UserName`\tTEXT,\r\n\t`ExamName`\tTEXT,\r\n\t`ExDate`\tTEXT,\r\n\t`ExTime`\tTEXT,\r\n\t`Score`\tINTEGER DEFAULT '0',\r\n\t`PassScore`\tINTEGER DEFAULT '0',\r\n\t`MaxScore`\tINTEGER DEFAULT '0',\r\n\t`Percentage`\tINTEGER DEFAULT '0',\r\n\t`Result`\tTEXT,\r\n\t`FileName`\tTEXT,\r\n\t`ExamNum`\tTEXT\r\n)";
            // Reviews gets one seed row (1, 0, 0) from InsertData. RemindAgain is declared TEXT,
            // so the 0 written into it is stored with TEXT affinity.
            string sqlStr13 = "CREATE TABLE `Reviews` (\r\n\t`SrNo`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`RemindAgain`\tTEXT DEFAULT 0,\r\n\t`NeverAsk`\tINTEGER DEFAULT 0\r\n)";
            // User_id is an INTEGER PRIMARY KEY, so InsertData's positional insert puts the Access
            // user id straight into the rowid. A duplicate id throws, and a NULL id is replaced by
            // the next free rowid.
            string sqlStr10 = "CREATE TABLE `Singuser_login` (\r\n\t`User_id`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`User_Name`\tTEXT\r\n)";
            // User_Notes has no key, so one question can carry several notes. No foreign keys are
            // declared, so Qid is not checked against Questions.
            string sqlStr12 = "CREATE TABLE `User_Notes` (\r\n\t`notesfor_ques`\tTEXT,\r\n\t`Qid`\tINTEGER DEFAULT 0\r\n)";
            string sqlStr30 = "CREATE TABLE `Cand_Details` (\r\n\t`candid`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`candname`\tVARCHAR(50) DEFAULT NULL,\r\n\t`candemailid`\tVARCHAR(50) DEFAULT NULL,\r\n\t`candpassword`\tVARCHAR(50) DEFAULT NULL\r\n)";
            // Tbl_Examgrouplink has no key and no declared link to group_details or Cand_Details.
            // candid is copied as a plain value from the source.
            string sqlStr31 = "CREATE TABLE `Tbl_Examgrouplink` (\r\n\t`typeid`\tVARCHAR(50) DEFAULT NULL,\r\n\t`candid`\tINTEGER DEFAULT 0,\r\n\t`groupname`\tVARCHAR(50) DEFAULT NULL,\r\n\t`examname`\tVARCHAR(50) DEFAULT NULL\r\n)";
            // examid is AUTOINCREMENT, but InsertData supplies it explicitly as 1, 2, 3 and so on.
            // After three exam rows the sequence counter stands at 3, so the next automatic id
            // would be 4.
            string sqlStr32 = "CREATE TABLE `examinfo` (\r\n\t`examid`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`examname`\tTEXT,\r\n\t`examnumber`\tTEXT,\r\n\t`companyname`\tTEXT,\r\n\t`authorname`\tTEXT,\r\n\t`examfoldername`\tTEXT,\r\n\t`examfilepath`\tTEXT\r\n)";
            // groupid is the rowid alias and receives the Access group id unchanged, so gaps in
            // the source ids, such as 1, 4, 9, carry over.
            string sqlStr33 = "CREATE TABLE `group_details` (\r\n\t`groupid`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`groupname`\tVARCHAR(50) DEFAULT NULL\r\n)";
            // AnsSel is declared TEXT but receives the integer flag 0 or 1 from InsertData. With
            // TEXT affinity, SQLite stores it as the text '0' or '1'.
            string sqlStr34 = "CREATE TABLE `FillNBlankType1` (\r\n\t`AnsSrNo`\tINTEGER DEFAULT 0,\r\n\t`Answer`\tTEXT,\r\n\t`AnsSel`\tTEXT,\r\n\t`QID`\tINTEGER DEFAULT 0,\r\n\t`AnsCtlVisible`\tBOOLEAN DEFAULT NULL\r\n)";
            // Type1ImagePath has no key and accepts any number of image rows per QID. SQLite does
            // not enforce the VARCHAR(50) sizes, so longer paths are stored whole.
            string sqlStr11 = "CREATE TABLE `Type1ImagePath` (\r\n\t`ImgPathType1`\tVARCHAR(50) DEFAULT NULL,\r\n\t`QID`\tINTEGER DEFAULT 0,\r\n\t`QName`\tTEXT,\r\n\t`conf_filepath`\tVARCHAR(50) DEFAULT NULL\r\n)";

            // All tables are created on one connection. Each statement is committed on its own, so
            // if a statement fails partway, the tables created before it stay in the file.
            using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
            {
                // The command is bound to the connection before the connection is opened.
                // CommandText is replaced for each statement, and this one command object runs all
                // 25 CREATE TABLE statements.
                using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                {

                    m_dbConnection.Open();
                    command.CommandText = sqlStr;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr9;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStrq10;
                    command.ExecuteNonQuery();


                    command.CommandText = sqlStr1;
                    command.ExecuteNonQuery();


                    command.CommandText = sqlStr2r;
                    command.ExecuteNonQuery();


                    command.CommandText = sqlStr2;
                    command.ExecuteNonQuery();


                    command.CommandText = sqlStr4;
                    command.ExecuteNonQuery();


                    command.CommandText = sqlStr5;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr6;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr3;
                    command.ExecuteNonQuery();

                    // The Android drag-and-drop tables are created as DragNDrop, DragDropType1 and
                    // DragNDrop1. None of them refers to another, so these calls can be reordered.
                    command.CommandText = sqlStr21;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr22;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr11;
                    command.ExecuteNonQuery();


                    command.CommandText = sqlStr7;
                    command.ExecuteNonQuery();


                    command.CommandText = rtsqlStr7;
                    command.ExecuteNonQuery();


                    command.CommandText = sqlStr8;
                    command.ExecuteNonQuery();


                    command.CommandText = sqlStr9r;
                    command.ExecuteNonQuery();


                    command.CommandText = sqlStr13;
                    command.ExecuteNonQuery();


                    command.CommandText = sqlStr10;
                    command.ExecuteNonQuery();


                    command.CommandText = sqlStr12;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr30;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr31;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr32;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr33;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr34;
                    command.ExecuteNonQuery();

                    m_dbConnection.Close();
                }
            }
        }

        /// <summary>
        /// Runs after InsertData. It removes every control row that the source marked invisible,
        /// and every PictureBox row whether it is visible or not. Coordinates.SrNo numbering is not
        /// redone, so a question whose controls were numbered 1, 2, 3 keeps 1 and 3 if control 2
        /// was hidden.
        /// </summary>
        public void DeleteDataForAndroid()
        {
            // Each delete runs on its own connection and commits at once. If the second one
            // throws, the invisible rows are already gone while the PictureBox rows remain.
            using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
            {
                using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                {
                    m_dbConnection.Open();
                    // This matches because the copy step always stores CtlVisible as the integer 0
                    // or 1, never as a boolean text.
                    command.CommandText = "Delete From Coordinates Where CtlVisible=0";
                    command.ExecuteNonQuery();
                    m_dbConnection.Close();
                }
            }

            using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
            {
                using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                {
                    m_dbConnection.Open();
                    // The comparison uses SQLite's default binary collation, so it is
                    // case-sensitive. A control typed as picturebox or PICTUREBOX is kept. A
                    // PictureBox row that was also invisible was already removed by the first
                    // delete.
                    command.CommandText = "Delete From Coordinates Where CtlType='PictureBox'";
                    command.ExecuteNonQuery();
                    m_dbConnection.Close();
                }
            }
        }

        /// <summary>
        /// The iOS version of DeleteDataForAndroid. It applies the same two filters to the iOS
        /// file.
        /// </summary>
        public void DeleteDataForiOS()
        {
            // If this runs before CreateTables1, the statement fails because Coordinates does not
            // exist yet. If it runs after CreateTables1 but before InsertData1, it deletes
            // nothing.
            using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
            {
                using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                {
                    m_dbConnection.Open();
                    command.CommandText = "Delete From Coordinates Where CtlVisible=0";
                    command.ExecuteNonQuery();
                    m_dbConnection.Close();
                }
            }

            using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
            {
                using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                {
                    m_dbConnection.Open();
                    command.CommandText = "Delete From Coordinates Where CtlType='PictureBox'";
                    command.ExecuteNonQuery();
                    m_dbConnection.Close();
                }
            }
        }

        /// <summary>
        /// Builds the iOS schema. It differs from Android in several ways: EIndex replaces SrNo as
        /// the key in AdminConfig, AdminConfigUser, Answers and Categories. Categories has a
        /// primary key here. AnsSelected gains a SrNo key. The drag-and-drop tables are named
        /// DragNDrop, DragNDrop1 and DragNDrop2.
        /// </summary>
        public void CreateTables1()
        {
            // EIndex is INTEGER with a single-column PRIMARY KEY, so it aliases the rowid.
            // InsertData1 fills it from ordinal 0 of the Access AdminConfig, and a repeated value
            // there makes the insert throw.
            string sqlStr = "CREATE TABLE `AdminConfig` (\r\n\t`EIndex`\tINTEGER DEFAULT 0,\r\n\t`ExamNum`\tVARCHAR(50) DEFAULT NULL,\r\n\t`ExamName`\tVARCHAR(50) DEFAULT NULL,\r\n\t`TotalNofQues`\tINTEGER DEFAULT 0,\r\n\t`NofQuesPerExam`\tINTEGER DEFAULT 0,\r\n\t`PassPercentage`\tINTEGER DEFAULT 0,\r\n\t`MaxScore`\tINTEGER DEFAULT 0,\r\n\t`MaxTime`\tINTEGER DEFAULT 0,\r\n\t`Nightmode`\tINTEGER DEFAULT 0,\r\n\t`FullScreen`\tINTEGER DEFAULT 0,\r\n\tPRIMARY KEY(EIndex)\r\n) ";
            // AdminConfigUser mirrors AdminConfig column for column, including the EIndex key.
            string sqlStr9 = "CREATE TABLE `AdminConfigUser` (\r\n\t`EIndex`\tINTEGER DEFAULT 0,\r\n\t`ExamNum`\tVARCHAR(50) DEFAULT NULL,\r\n\t`ExamName`\tVARCHAR(50) DEFAULT NULL,\r\n\t`TotalNofQues`\tINTEGER DEFAULT 0,\r\n\t`NofQuesPerExam`\tINTEGER DEFAULT 0,\r\n\t`PassPercentage`\tINTEGER DEFAULT 0,\r\n\t`MaxScore`\tINTEGER DEFAULT 0,\r\n\t`MaxTime`\tINTEGER DEFAULT 0,\r\n\t`Nightmode`\tINTEGER DEFAULT 0,\r\n\t`FullScreen`\tINTEGER DEFAULT 0,\r\n\tPRIMARY KEY(EIndex)\r\n) ";
            // Unlike the Android AnsSelected, this one has a SrNo key. InsertData1 leaves it
            // empty.
            string sqlStr2 = "CREATE TABLE `AnsSelected` (\r\n    `SrNo`\tINTEGER DEFAULT 0,\t\r\n    `QId`\tINTEGER DEFAULT 0,\r\n\t`Answer` INTEGER DEFAULT 0,\r\n    PRIMARY KEY(SrNo)\r\n)";
            // Answers keeps the source answer number in EIndex. Unlike AdminConfig, it declares no
            // key, so repeated numbers are accepted.
            string sqlStr3 = "CREATE TABLE `Answers` (\r\n\t`EIndex`\tINTEGER DEFAULT 0,\r\n\t`Answer`\tTEXT,\r\n\t`CorrectAns`\tBOOLEAN DEFAULT NULL,\r\n\t`QId`\tINTEGER DEFAULT 0\r\n)";
            // BookMark and BookMarkExam are identical in both schemas and stay empty.
            string sqlStr4 = "CREATE TABLE `BookMark` (\r\n\t`SrNo`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`QId`\tINTEGER DEFAULT 0,\r\n\t`Deleted`\tBOOLEAN DEFAULT NULL\r\n)";
            string sqlStr5 = "CREATE TABLE `BookMarkExam` (\r\n\t`SrNo`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`QId`\tINTEGER DEFAULT 0,\r\n\t`Deleted`\tBOOLEAN DEFAULT NULL\r\n)";
            // Cand_Details is created here, but nothing in this class writes to it.
            string sqlStr30 = "CREATE TABLE `Cand_Details` (\r\n\t`candid`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`candname`\tVARCHAR(50) DEFAULT NULL,\r\n\t`candemailid`\tVARCHAR(50) DEFAULT NULL,\r\n\t`candpassword`\tVARCHAR(50) DEFAULT NULL\r\n)";
            // EIndex here is a rowid alias. InsertData1 fills it with 0, 1, 2 in read order, so it
            // never collides. 0 is a legal explicit rowid even though automatic rowids start at 1.
            string sqlStr6 = "CREATE TABLE `Categories` (\r\n\t`EIndex`\tINTEGER DEFAULT 0,\r\n\t`CatName`\tVARCHAR(50) DEFAULT NULL,\r\nPRIMARY KEY(EIndex)\r\n)";
            // QIndex is an INTEGER PRIMARY KEY and therefore an alias of the rowid. InsertData1
            // leaves it out of the column list, so SQLite numbers the rows 1, 2, 3 and so on.
            string sqlStr11 = "CREATE TABLE `DragNDrop` (\r\n\t`QIndex`\tINTEGER,\r\n    `AnsSrno`\tINTEGER DEFAULT 0,\r\n\t`Question`\tTEXT,\r\n\t`Answer`\tTEXT,\r\n\t`AnsRand`\tINTEGER DEFAULT 0,\r\n\t`AnsSel`\tINTEGER DEFAULT 0,\r\n\t`Quesctlvisible`\tBOOLEAN DEFAULT NULL,\r\n\t`AnsCtlvisible`\tBOOLEAN DEFAULT NULL,\r\n\t`Qid`\tINTEGER DEFAULT 0,\r\n\t`AnsCor`\tBOOLEAN DEFAULT NULL,\r\n    PRIMARY KEY(QIndex)\r\n)";
            // This SrNo has no default, unlike the Android Coordinates. InsertData1 always
            // supplies it, so both files hold the same numbering.
            string sqlStr7 = "CREATE TABLE `Coordinates` (\r\n\t`SrNo`\tINTEGER,\r\n\t`CtlName`\tVARCHAR(50) DEFAULT NULL,\r\n\t`CtlTop`\tINTEGER DEFAULT 0,\r\n\t`CtlLeft`\tINTEGER DEFAULT 0,\r\n\t`CtlType`\tVARCHAR(50) DEFAULT NULL,\r\n\t`CtlVisible`\tBOOLEAN DEFAULT NULL,\r\n\t`CtlWidth`\tINTEGER DEFAULT 0,\r\n\t`CtlHeight`\tINTEGER DEFAULT 0,\r\n\t`Qid`\tINTEGER DEFAULT 0\r\n)";
            // Holds the Access DragDropType1 rows. QIndex is assigned by SQLite in the same way as
            // in DragNDrop.
            string sqlStr211 = "CREATE TABLE `DragNDrop1` (\r\n\t`QIndex`\tINTEGER,\r\n\t`AnsSrNo`\tINTEGER DEFAULT 0,\r\n\t`AnsCtlVisible`\tBOOLEAN DEFAULT NULL,\r\n\t`Answer`\tTEXT,\r\n\t`AnsRnd`\tINTEGER DEFAULT 0,\r\n\t`AnsSel`\tINTEGER DEFAULT 0,\r\n\t`Dispcoranssrno`\tINTEGER DEFAULT 0,\r\n\t`Qid`\tINTEGER DEFAULT 0,\r\n\tPRIMARY KEY(QIndex)\r\n)";
            // Holds the Access DragNDrop1 rows, with an auto-assigned QIndex.
            string sqlStr212 = "CREATE TABLE `DragNDrop2` (\r\n\t`QIndex`\tINTEGER,\r\n\t`AnsInd`\tINTEGER DEFAULT 0,\r\n\t`Question`\tTEXT,\r\n\t`Answer`\tTEXT,\r\n\t`AnsSel`\tTEXT,\r\n\t`QId`\tINTEGER DEFAULT 0,\r\n\tPRIMARY KEY(QIndex)\r\n)";
            // The first column is named QIndex here, while the Android QuestIds uses SrNo. This
            // table gets no rows from this class.
            string sqlStr13 = "CREATE TABLE `QuestIds` (\r\n\t`QIndex`\tINTEGER DEFAULT '0',\r\n\t`QId`\tINTEGER DEFAULT '0',\r\n\t`DiffLvl`\tVARCHAR(50) DEFAULT 'NA',\r\n\t`Attempted`\tINTEGER,\r\n\t`Bookmarked`\tINTEGER,\r\n\t`Incorrect`\tINTEGER,\r\n\t`CatId`\tINTEGER\r\n)";
            // Questions is identical to the Android table, so the nine-value positional insert in
            // InsertData1 depends on this column order.
            string sqlStr14 = "CREATE TABLE `Questions` (\r\n\t`QId`\tINTEGER DEFAULT 0,\r\n\t`QName`\tTEXT,\r\n\t`DiffLevel`\tVARCHAR(50) DEFAULT 'B',\r\n\t`QType`\tVARCHAR(50) DEFAULT 'UA',\r\n\t`ExhibitPath`\tVARCHAR(150) DEFAULT 'NA',\r\n\t`Grade`\tINTEGER DEFAULT 0,\r\n\t`CatInd`\tINTEGER DEFAULT 0,\r\n\t`Expln`\tTEXT,\r\n\t`bkmark`\tINTEGER DEFAULT 0\r\n)";
            // ResultsBrief, Reviews and Singuser_login repeat the Android definitions, including
            // their AUTOINCREMENT keys.
            string sqlStr15 = "CREATE TABLE `ResultsBrief` (\r\n\t`SrNo`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`CandidateName`\tTEXT,\r\n\t`UserName`\tTEXT,\r\n\t`ExamName`\tTEXT,\r\n\t`ExDate`\tTEXT,\r\n\t`ExTime`\tTEXT,\r\n\t`Score`\tINTEGER DEFAULT '0',\r\n\t`PassScore`\tINTEGER DEFAULT '0',\r\n\t`MaxScore`\tINTEGER DEFAULT '0',\r\n\t`Percentage`\tINTEGER DEFAULT '0',\r\n\t`Result`\tTEXT,\r\n\t`FileName`\tTEXT,\r\n\t`ExamNum`\tTEXT\r\n)";
            string sqlStr16 = "CREATE TABLE `Reviews` (\r\n\t`SrNo`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`RemindAgain`\tTEXT DEFAULT 0,\r\n\t`NeverAsk`\tINTEGER DEFAULT 0\r\n)";
            string sqlStr17 = "CREATE TABLE `Singuser_login` (\r\n\t`User_id`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`User_Name`\tTEXT\r\n)";
            string sqlStr22 = "CREATE TABLE `Type1ImagePath` (\r\n\t`ImgPathType1`\tVARCHAR(50) DEFAULT NULL,\r\n\t`QID`\tINTEGER DEFAULT 0,\r\n\t`QName`\tTEXT,\r\n\t`conf_filepath`\tVARCHAR(50) DEFAULT NULL\r\n)";

            // User_Notes, Tbl_Examgrouplink, examinfo, group_details and FillNBlankType1 also
            // repeat the Android definitions unchanged.
            string sqlStr18 = "CREATE TABLE `User_Notes` (\r\n\t`notesfor_ques`\tTEXT,\r\n\t`Qid`\tINTEGER DEFAULT 0\r\n)";
            string sqlStr31 = "CREATE TABLE `Tbl_Examgrouplink` (\r\n\t`typeid`\tVARCHAR(50) DEFAULT NULL,\r\n\t`candid`\tINTEGER DEFAULT 0,\r\n\t`groupname`\tVARCHAR(50) DEFAULT NULL,\r\n\t`examname`\tVARCHAR(50) DEFAULT NULL\r\n)";
            string sqlStr32 = "CREATE TABLE `examinfo` (\r\n\t`examid`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`examname`\tTEXT,\r\n\t`examnumber`\tTEXT,\r\n\t`companyname`\tTEXT,\r\n\t`authorname`\tTEXT,\r\n\t`examfoldername`\tTEXT,\r\n\t`examfilepath`\tTEXT\r\n)";
            string sqlStr33 = "CREATE TABLE `group_details` (\r\n\t`groupid`\tINTEGER PRIMARY KEY AUTOINCREMENT,\r\n\t`groupname`\tVARCHAR(50) DEFAULT NULL\r\n)";
            string sqlStr34 = "CREATE TABLE `FillNBlankType1` (\r\n\t`AnsSrNo`\tINTEGER DEFAULT 0,\r\n\t`Answer`\tTEXT,\r\n\t`AnsSel`\tTEXT,\r\n\t`QID`\tINTEGER DEFAULT 0,\r\n\t`AnsCtlVisible`\tBOOLEAN DEFAULT NULL\r\n)";

            // Creation order differs from CreateTables, but no table here references another, so
            // the order does not matter.
            using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
            {
                // The same command object runs all 23 statements in turn. This file has no
                // AdminDef and no AnsIds table.
                using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                {
                    m_dbConnection.Open();
                    command.CommandText = sqlStr;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr9;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr2;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr3;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr4;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr5;
                    command.ExecuteNonQuery();


                    command.CommandText = sqlStr6;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr11;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr13;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr14;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr15;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr16;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr17;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr18;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr30;
                    command.ExecuteNonQuery();
                    

                    command.CommandText = sqlStr31;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr32;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr33;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr34;
                    command.ExecuteNonQuery();

                    // Coordinates and the drag-and-drop tables DragNDrop1 and DragNDrop2 are
                    // created near the end of this run. InsertData1 writes to them only after this
                    // method has returned, so their position here has no effect.
                    command.CommandText = sqlStr7;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr211;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr212;
                    command.ExecuteNonQuery();

                    command.CommandText = sqlStr22;
                    command.ExecuteNonQuery();

                    m_dbConnection.Close();
                }
            }
        }


        /// <summary>
        /// Copies the Access rows into the iOS file. Source columns are read by ordinal after
        /// SELECT *, so the code depends on the column order of the Access tables. Each row opens
        /// its own SQLite connection and commits on its own, so a failure partway leaves the rows
        /// already copied in the file.
        /// </summary>
        private void InsertData1()
        {
            // One OLE DB connection serves every SELECT in this method and is closed at the end.
            // reader1 and command1 are reassigned for each source table.
            OleDbConnection connection1 = new OleDbConnection();
            // The Jet 4.0 OLE DB provider exists only as a 32-bit component, so the host process
            // must run as 32-bit for Open to succeed.
            string conStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mpathios+";Persist Security Info=True;Jet OLEDB:Database Password=<DATABASE_PASSWORD>";
            connection1.ConnectionString = conStr;
            OleDbDataReader reader1 = null;
            OleDbCommand command1 = null;
            // Open fails if the file at mpathios is missing or the password in the connection
            // string does not match. At that point the iOS file already holds the empty schema but
            // no rows.
            connection1.Open();


            // The source ordinals read here are 0 for the answer number, 1 for the answer text, 2
            // for the correct flag and 3 for the question id. Any further columns in the Access
            // table are ignored.
            command1 = new OleDbCommand("Select * from Answers", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                int CA = 0;
                // GetBoolean throws on a null field, so every Answers row needs CorrectAns set.
                // The value is stored as 1 or 0 because the SQLite BOOLEAN column has no boolean
                // storage of its own.
                if (reader1.GetBoolean(2)) CA = 1;
                // A new SQLite connection is opened and closed for every row, so each insert is
                // its own transaction. For 1,000 answers that means 1,000 opens and 1,000 commits.
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        // The explicit column list means this insert does not depend on the column
                        // order in CreateTables1.
                        command.CommandText = "Insert Into Answers(EIndex,Answer,CorrectAns,QId) Values(@srno,@ans,@ca,@qid)";
                        command.Parameters.AddWithValue("@srno", reader1[0]);
                        command.Parameters.AddWithValue("@ans", reader1[1]);
                        command.Parameters.AddWithValue("@ca", CA);
                        command.Parameters.AddWithValue("@qid", reader1[3]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            command1 = new OleDbCommand("Select * from Categories", connection1);
            reader1 = command1.ExecuteReader();
            // Categories are renumbered from 0 in the order Access returns them. CatRowid[j] keeps
            // the Access id and CatRowINdex[j] keeps the new index j. For example, Access ids 7
            // and 12 become 0 and 1.
            int j = 0;
            // Both arrays hold 50 slots. On a 51st category, CatRowid[j] throws
            // IndexOutOfRangeException before that row's insert runs, and the exception ends the
            // whole conversion.
            int[] CatRowid = new int[50];
            int[] CatRowINdex = new int[50];
            while (reader1.Read())
            {
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into Categories(EIndex,CatName) Values(@srno,@cat)";
                        // GetInt32 does not convert, so the Access category id must be a non-null
                        // 32-bit integer (Long Integer in Access), or this throws.
                        CatRowid[j] = reader1.GetInt32(0);
                        CatRowINdex[j] = j;
                        command.Parameters.AddWithValue("@srno", j);
                        command.Parameters.AddWithValue("@cat", reader1[1]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                        j++;
                    }
                }
            }

            //Coordinates Values
            List<int> qids = new List<int>();
            // The distinct question ids are read into a list first, so that each per-question
            // query below gets a fresh reader.
            command1 = new OleDbCommand("Select DISTINCT(QId) from Coordinates", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                // Convert.ToInt32 throws on a null QId, so every Coordinates row needs a question
                // id.
                qids.Add(Convert.ToInt32(reader1[0]));
            }
            foreach (int qid in qids)
            {
                // The integer id is concatenated into the SQL, so qid 42 gives where Qid=42. Rows
                // for one question come back in whatever order Access returns them, and that order
                // decides which control receives SrNo 1.
                command1 = new OleDbCommand("Select * from Coordinates where Qid=" + qid + "", connection1);
                reader1 = command1.ExecuteReader();
                // SrNo restarts at 1 for each question. A question with three controls gets 1, 2,
                // 3, and the next question starts again at 1.
                int sno = 1;
                while (reader1.Read())
                {
                    using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                    {
                        using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                        {
                            // The source ordinals map as 0 CtlName, 1 CtlTop, 2 CtlLeft, 3
                            // CtlType, 4 visible flag, 5 CtlWidth, 6 CtlHeight and 7 Qid. SrNo is
                            // not read from the source but taken from sno.
                            command.CommandText = "Insert Into Coordinates(SrNo,CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid) Values(@srno,@ctlname,@top,@left,@type,@visible,@width,@height,@qid)";
                            m_dbConnection.Open();
                            int vis = 0;
                            // Ordinal 4 is the visible flag. It is stored as 0 or 1 so that the
                            // later delete on CtlVisible=0 matches. A null value throws here.
                            if (reader1.GetBoolean(4)) vis = 1;
                            command.Parameters.AddWithValue("@srno", sno);
                            command.Parameters.AddWithValue("@ctlname", reader1[0]);
                            command.Parameters.AddWithValue("@top", reader1[1]);
                            command.Parameters.AddWithValue("@left", reader1[2]);
                            command.Parameters.AddWithValue("@type", reader1[3]);
                            command.Parameters.AddWithValue("@visible", vis);
                            command.Parameters.AddWithValue("@width", reader1[5]);
                            command.Parameters.AddWithValue("@height", reader1[6]);
                            command.Parameters.AddWithValue("@qid", reader1[7]);
                            command.ExecuteNonQuery();
                            m_dbConnection.Close();
                        }
                        sno++;
                    }
                }
            }

            // Rows whose Question is 'NA' are skipped. Under SQL comparison, rows whose Question
            // is null are skipped as well.
            command1 = new OleDbCommand("Select * from DragNDrop Where Question <>'NA'", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                int quest=0;
                int ans = 0;
                int cor = 0;
                // Ordinals 5, 6 and 8 are the question-visible, answer-visible and correct flags.
                // Each is turned into 0 or 1, and a null value in any of them throws.
                if (reader1.GetBoolean(5)) quest = 1;
                if (reader1.GetBoolean(6)) ans = 1;
                if (reader1.GetBoolean(8)) cor = 1;
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        // Source ordinals 0 to 4 and 7 are copied as they are. Ordinals 5, 6 and 8
                        // are replaced by the 0 or 1 flags computed above.
                        command.CommandText = "Insert Into DragNDrop(AnsSrno,Question,Answer,AnsRand,AnsSel,Quesctlvisible,AnsCtlvisible,Qid,AnsCor) Values(@srno,@ques,@ans,@ansrand,@anssel,@qvisible,@avisible,@qid,@cor)";
                                                
                        command.Parameters.AddWithValue("@srno", reader1[0]);
                        command.Parameters.AddWithValue("@ques", reader1[1]);
                        command.Parameters.AddWithValue("@ans", reader1[2]);
                        command.Parameters.AddWithValue("@ansrand", reader1[3]);
                        command.Parameters.AddWithValue("@anssel", reader1[4]);
                        command.Parameters.AddWithValue("@qvisible",quest);
                        command.Parameters.AddWithValue("@avisible",ans);
                        command.Parameters.AddWithValue("@qid", reader1[7]);
                        command.Parameters.AddWithValue("@cor", cor);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // Only DragDropType1 rows with a non-empty Answer are copied. They go into the iOS
            // table DragNDrop1.
            command1 = new OleDbCommand("Select * from DragDropType1 Where Answer <>''", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                int ans = 0;
               
                // Ordinal 1 is the answer-visible flag, and a null there throws. Rows with a null
                // Answer never reach this loop, because the <> comparison is not true for null.
                if (reader1.GetBoolean(1)) ans = 1;
                
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        // The column list spells AnsSrno while the table declares AnsSrNo. SQLite
                        // matches column names without regard to case, so the insert works. Source
                        // ordinals 0 and 2 to 6 are copied unchanged.
                        command.CommandText = "Insert Into DragNDrop1(AnsSrno,AnsCtlVisible,Answer,AnsRnd,AnsSel,Dispcoranssrno,Qid) Values(@srno,@avisible,@ans,@ansrand,@anssel,@disp,@qid)";

                        command.Parameters.AddWithValue("@srno", reader1[0]);
                        command.Parameters.AddWithValue("@avisible", ans);
                        command.Parameters.AddWithValue("@ans", reader1[2]);
                        command.Parameters.AddWithValue("@ansrand", reader1[3]);
                        command.Parameters.AddWithValue("@anssel", reader1[4]);
                        command.Parameters.AddWithValue("@disp", reader1[5]);
                        command.Parameters.AddWithValue("@qid", reader1[6]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // Rows whose Answer is 'NA' are skipped. The selection column is always written as 0,
            // not copied from the source.
            command1 = new OleDbCommand("Select * from DragNDrop1 Where Answer <>'NA'", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                int anssel =0;

                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        // Source ordinals 0, 1, 2 and 4 are copied, and ordinal 3 is not read.
                        // AnsSel is a TEXT column here, so the constant 0 is stored as the text
                        // '0'.
                        command.CommandText = "Insert Into DragNDrop2(AnsInd,Question,Answer,AnsSel,Qid) Values(@srno,@ques,@ans,@anssel,@qid)";
                        command.Parameters.AddWithValue("@srno", reader1[0]);
                        command.Parameters.AddWithValue("@ques", reader1[1]);
                        command.Parameters.AddWithValue("@ans", reader1[2]);
                        command.Parameters.AddWithValue("@anssel", anssel);
                        command.Parameters.AddWithValue("@qid", reader1[4]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // examid is given explicitly, counting from 1. The other six columns are
            // taken in source order.
            command1 = new OleDbCommand("Select * from examinfo", connection1);
            reader1 = command1.ExecuteReader();
            // examid is a local counter that starts at 1 on every run. examid values are therefore
            // 1, 2, 3 in read order, whatever is stored in Access.
            int examid = 1;
            while (reader1.Read())
            {
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into examinfo Values(@num,@ename,@enum,@comp,@auth,@folder,@file)";
                        command.Parameters.AddWithValue("@num", examid++);
                        command.Parameters.AddWithValue("@ename", reader1[0]);
                        command.Parameters.AddWithValue("@enum", reader1[1]);
                        command.Parameters.AddWithValue("@comp", reader1[2]);
                        command.Parameters.AddWithValue("@auth", reader1[3]);
                        command.Parameters.AddWithValue("@folder", reader1[4]);
                        command.Parameters.AddWithValue("@file", reader1[5]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }
            // Source ordinal 0 goes into groupid, the rowid alias. A duplicate group id in Access
            // makes the insert throw, and a null one gets the next free rowid.
            command1 = new OleDbCommand("Select * from group_details", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into group_details Values(@id,@name)";
                        command.Parameters.AddWithValue("@id", reader1[0]);
                        command.Parameters.AddWithValue("@name", reader1[1]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }
            // Questions & Categories
            command1 = new OleDbCommand("Select * from Questions", connection1);
            reader1 = command1.ExecuteReader();
            // bkmark is always written as 0. num counts the copied questions and later becomes
            // TotalNofQues.
            int bk = 0;
            int num =0;
            int c_Index = 0;
            while (reader1.Read())
            {
                // Ordinal 6 is the Access category id. GetInt32 throws if it is null or not a
                // 32-bit integer.
                int catid = reader1.GetInt32(6);
                // The loop scans all 50 slots, and the last matching slot wins. With ids 7 and 12
                // stored, a question in category 12 gets c_Index 1. When no slot matches, c_Index
                // keeps the value from the previous question, or 0 for the first one.
                for (int l = 0; l < 50; l++)
                {
                    if(CatRowid[l]== catid)
                    {
                        c_Index = CatRowINdex[l];
                    }
                }
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        // The nine positional values follow the Questions column order. Source
                        // ordinals 0 to 5 and 7 are copied as they are, and ordinal 6 is replaced
                        // by c_Index.
                        command.CommandText = "Insert Into Questions Values(@id,@name,@lvl,@type,@epath,@grade,@catid,@expln,@bk)";
                        command.Parameters.AddWithValue("@id",  reader1[0]);
                        command.Parameters.AddWithValue("@name", reader1[1]);
                        command.Parameters.AddWithValue("@lvl", reader1[2]);
                        command.Parameters.AddWithValue("@type", reader1[3]);
                        command.Parameters.AddWithValue("@epath", reader1[4]);
                        command.Parameters.AddWithValue("@grade", reader1[5]);
                        command.Parameters.AddWithValue("@catid", c_Index);
                        command.Parameters.AddWithValue("@expln", reader1[7]);
                        command.Parameters.AddWithValue("@bk", bk);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                        // num grows only after ExecuteNonQuery returns, so it counts rows actually
                        // written. It is the link between this copy and the AdminConfig values
                        // written at the end.
                        num++;
                    }
                }
            }

            // User ids are kept, but every user name is replaced with "Guest".
            command1 = new OleDbCommand("Select * from Singuser_login", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into Singuser_login Values(@id,@name)";
                        // Only ordinal 0 of the source row is read. The second value written is a
                        // constant.
                        command.Parameters.AddWithValue("@id", reader1[0]);
                        command.Parameters.AddWithValue("@name","Guest");
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // Exactly one Reviews row is written, with SrNo 1. The single @zero parameter fills
            // both RemindAgain and NeverAsk.
            int startrow = 1;
            int val = 0;
            using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
            {
                using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                {
                    m_dbConnection.Open();
                    command.CommandText = "Insert Into Reviews Values(@one,@zero,@zero)";
                    command.Parameters.AddWithValue("@one", startrow);
                    command.Parameters.AddWithValue("@zero", val);
                    command.ExecuteNonQuery();
                    m_dbConnection.Close();
                }
            }



            // Tbl_Examgrouplink Values
            command1 = new OleDbCommand("Select * from Tbl_Examgrouplink", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {

                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into Tbl_Examgrouplink Values(@id,@canid,@gname,@ename)";
                        command.Parameters.AddWithValue("@id", reader1[0]);
                        command.Parameters.AddWithValue("@canid", reader1[1]);
                        command.Parameters.AddWithValue("@gname", reader1[2]);
                        command.Parameters.AddWithValue("@ename", reader1[3]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }


            // Ordinal 0 is the note text and ordinal 1 the question id, which matches the
            // positional (notesfor_ques, Qid) order of the target.
            command1 = new OleDbCommand("Select * from User_Notes", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into User_Notes Values(@note,@id)";
                        command.Parameters.AddWithValue("@note", reader1[0]);
                        command.Parameters.AddWithValue("@id", reader1[1]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // Only blanks with a non-empty Answer are copied. AnsSel becomes a flag: 1 when the
            // source text is non-empty, and 0 when it is empty or null, because DBNull.ToString()
            // gives an empty string.
            command1 = new OleDbCommand("Select * from FillNBlankType1 Where Answer <>''", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                int ansvis = 0;
                // Ordinal 4 is the answer-visible flag, turned into 0 or 1, and a null throws.
                // Ordinal 2 is never read by position, because AnsSel is fetched by name below.
                if (reader1.GetBoolean(4)) ansvis = 1;
                int anssel = 1;
                // The column is looked up by name, so the Access table must have a column called
                // AnsSel, or the indexer throws. A stored answer such as Paris gives anssel 1, and
                // an empty value gives 0.
                string s = reader1["AnsSel"].ToString();
                if(s=="")
                {
                    anssel = 0;
                }
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into FillNBlankType1 Values(@Anssrno,@answer,@anssel,@qid,@ansvisible)";
                        command.Parameters.AddWithValue("@Anssrno",reader1[0]);
                        command.Parameters.AddWithValue("@answer", reader1[1]);
                        command.Parameters.AddWithValue("@anssel",anssel);
                        command.Parameters.AddWithValue("@qid", reader1[3]);
                        command.Parameters.AddWithValue("@ansvisible", ansvis);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // Source ordinals 0 to 3 are copied by position into ImgPathType1, QID, QName and
            // conf_filepath.
            command1 = new OleDbCommand("Select * from Type1ImagePath", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into Type1ImagePath Values(@img,@qid,@qname,@conf)";
                        command.Parameters.AddWithValue("@img",reader1[0]);
                        command.Parameters.AddWithValue("@qid", reader1[1]);
                        command.Parameters.AddWithValue("@qname", reader1[2]);
                        command.Parameters.AddWithValue("@conf", reader1[3]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // This must come after the Questions copy, because TotalNofQues takes num, the number
            // of Questions rows written above, in place of the Access value. NofQuesPerExam is
            // half the Access value under integer division, so 25 becomes 12. Nightmode and
            // FullScreen are always 0.
            command1 = new OleDbCommand("Select * from AdminConfig", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                // Ordinal 4 is read with GetInt32, so it must be a non-null 32-bit integer. Source
                // ordinal 3 is not read at all, because num takes its place.
                int Noftestquest = reader1.GetInt32(4);
                int ques = Noftestquest / 2;
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into AdminConfig(EIndex,ExamNum,ExamName,TotalNofQues,NofQuesPerExam,PassPercentage,MaxScore,MaxTime,Nightmode,FullScreen) Values(@srno,@examnum,@examname,@total,@ques,@pass,@maxscore,@maxtime, 0, 0)";
                        // Each Access AdminConfig row becomes one row here. With 40 copied
                        // questions and a source value of 25 at ordinal 4, the row gets
                        // TotalNofQues 40 and NofQuesPerExam 12.
                        command.Parameters.AddWithValue("@srno", reader1[0]);
                        command.Parameters.AddWithValue("@examnum", reader1[1]);
                        command.Parameters.AddWithValue("@examname", reader1[2]);
                        command.Parameters.AddWithValue("@total", num);
                        command.Parameters.AddWithValue("@ques", ques);
                        command.Parameters.AddWithValue("@pass", reader1[5]);
                        command.Parameters.AddWithValue("@maxscore", reader1[6]);
                        command.Parameters.AddWithValue("@maxtime", reader1[7]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }
            // AdminConfigUser is filled from the same Access AdminConfig rows, with the same
            // derived values, so both tables start out identical.
            command1 = new OleDbCommand("Select * from AdminConfig", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                // This second pass reads AdminConfig from Access again instead of reusing the
                // first reader, and recomputes ques the same way. num does not change between the
                // two loops.
                int Noftestquest = reader1.GetInt32(4);
                int ques = Noftestquest / 2;
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpathios))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into AdminConfigUser(EIndex,ExamNum,ExamName,TotalNofQues,NofQuesPerExam,PassPercentage,MaxScore,MaxTime,Nightmode,FullScreen) Values(@srno,@examnum,@examname,@total,@ques,@pass,@maxscore,@maxtime, 0, 0)";
                        command.Parameters.AddWithValue("@srno", reader1[0]);
                        command.Parameters.AddWithValue("@examnum", reader1[1]);
                        command.Parameters.AddWithValue("@examname", reader1[2]);
                        command.Parameters.AddWithValue("@total", num);
                        command.Parameters.AddWithValue("@ques", ques);
                        command.Parameters.AddWithValue("@pass", reader1[5]);
                        command.Parameters.AddWithValue("@maxscore", reader1[6]);
                        command.Parameters.AddWithValue("@maxtime", reader1[7]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // Closing the OLE DB connection releases the Access file. Every SQLite connection
            // opened above was already closed inside its using block.
            connection1.Close();
        }

        /// <summary>
        /// Copies the Access rows into the Android file. It covers the same tables and follows the
        /// same rules as InsertData1, with SrNo as the key name. The drag-and-drop targets here are
        /// DragNDrop, DragDropType1 and DragNDrop1.
        /// </summary>
        private void InsertData()
        {

            // The Android copy reads the tables in a different order from InsertData1: Answers,
            // Categories, the drag-and-drop tables, Coordinates, Type1ImagePath, examinfo,
            // group_details, Questions, and then the rest. Only two orderings matter: Categories
            // must come before Questions, and Questions before AdminConfig.
            OleDbConnection connection1 = new OleDbConnection();
            // The Jet 4.0 provider requires a 32-bit process, as in InsertData1.
            string conStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mpath+";Persist Security Info=True;Jet OLEDB:Database Password=<DATABASE_PASSWORD>";
            connection1.ConnectionString = conStr;
            OleDbDataReader reader1 = null;
            OleDbCommand command1 = null;
            // Open fails if author_db.mdb is missing. By then CreateTables has already built the
            // empty schema, and that file is left in the folder.
            connection1.Open();


            // Ordinals 0 to 3 of the Access Answers table are read as in InsertData1, except that
            // ordinal 0 goes to SrNo instead of EIndex.
            command1 = new OleDbCommand("Select * from Answers", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                int CA = 0;
                // GetBoolean on ordinal 2 throws for a null CorrectAns. One unset answer therefore
                // stops the Android pass before the iOS file is even created.
                if (reader1.GetBoolean(2)) CA = 1;
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into Answers(SrNo,Answer,CorrectAns,QId) Values(@srno,@ans,@ca,@qid)";
                        command.Parameters.AddWithValue("@srno", reader1[0]);
                        command.Parameters.AddWithValue("@ans", reader1[1]);
                        command.Parameters.AddWithValue("@ca", CA);
                        command.Parameters.AddWithValue("@qid", reader1[3]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            command1 = new OleDbCommand("Select * from Categories", connection1);
            reader1 = command1.ExecuteReader();
            // Categories are renumbered from 0 in read order. The two arrays map each Access
            // category id to its new index for the Questions copy below.
            int j = 0;
            // The same 50-slot limit applies here: a 51st Access category throws when j reaches
            // 50.
            int[] CatRowid = new int[50];
            int[] CatRowINdex = new int[50];
            while (reader1.Read())
            {
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into Categories(SrNo,CatName) Values(@srno,@cat)";
                        CatRowid[j] = reader1.GetInt32(0);
                        CatRowINdex[j] = j;
                        // SrNo gets j, so the Android Categories numbers 0, 1, 2 in read order
                        // equal the iOS EIndex values for the same source.
                        command.Parameters.AddWithValue("@srno", j);
                        command.Parameters.AddWithValue("@cat", reader1[1]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                        j++;
                    }
                }
            }

            // Unlike the iOS DragNDrop, the Android table has no QIndex, so the nine values fill
            // every column directly.
            command1 = new OleDbCommand("Select * from DragNDrop Where Question <>'NA'", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                int quest = 0;
                int ans = 0;
                int cor = 0;
                if (reader1.GetBoolean(5)) quest = 1;
                if (reader1.GetBoolean(6)) ans = 1;
                if (reader1.GetBoolean(8)) cor = 1;
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        // This insert has no column list, so the parameter order must match the
                        // column order of DragNDrop in CreateTables.
                        command.CommandText = "Insert Into DragNDrop Values(@srno,@ques,@ans,@ansrand,@anssel,@qvisible,@avisible,@qid,@cor)";
                        command.Parameters.AddWithValue("@srno", reader1[0]);
                        command.Parameters.AddWithValue("@ques", reader1[1]);
                        command.Parameters.AddWithValue("@ans", reader1[2]);
                        command.Parameters.AddWithValue("@ansrand", reader1[3]);
                        command.Parameters.AddWithValue("@anssel", reader1[4]);
                        command.Parameters.AddWithValue("@qvisible", quest);
                        command.Parameters.AddWithValue("@avisible", ans);
                        command.Parameters.AddWithValue("@qid", reader1[7]);
                        command.Parameters.AddWithValue("@cor", cor);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // Android keeps the Access name DragDropType1 for the target table, where iOS uses
            // DragNDrop1. Rows whose Answer is empty or null are not selected.
            command1 = new OleDbCommand("Select * from DragDropType1 Where Answer <>''", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                int ans = 0;

                if (reader1.GetBoolean(1)) ans = 1;

                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        // Source ordinal 1 is replaced by the 0 or 1 flag. Ordinals 0 and 2 to 6
                        // are copied unchanged.
                        command.CommandText = "Insert Into DragDropType1(AnsSrno,AnsCtlVisible,Answer,AnsRnd,AnsSel,Dispcoranssrno,Qid) Values(@srno,@avisible,@ans,@ansrand,@anssel,@disp,@qid)";

                        command.Parameters.AddWithValue("@srno", reader1[0]);
                        command.Parameters.AddWithValue("@avisible", ans);
                        command.Parameters.AddWithValue("@ans", reader1[2]);
                        command.Parameters.AddWithValue("@ansrand", reader1[3]);
                        command.Parameters.AddWithValue("@anssel", reader1[4]);
                        command.Parameters.AddWithValue("@disp", reader1[5]);
                        command.Parameters.AddWithValue("@qid", reader1[6]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // The Access DragNDrop1 rows whose Answer is not 'NA' are copied. AnsSel is always
            // written as 0.
            command1 = new OleDbCommand("Select * from DragNDrop1 Where Answer <>'NA'", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                int anssel = 0;

                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        // The target is the Android DragNDrop1, whose layout equals the iOS
                        // DragNDrop2 without QIndex. Source ordinal 3 is not read.
                        command.CommandText = "Insert Into DragNDrop1(AnsInd,Question,Answer,AnsSel,Qid) Values(@srno,@ques,@ans,@anssel,@qid)";
                        command.Parameters.AddWithValue("@srno", reader1[0]);
                        command.Parameters.AddWithValue("@ques", reader1[1]);
                        command.Parameters.AddWithValue("@ans", reader1[2]);
                        command.Parameters.AddWithValue("@anssel", anssel);
                        command.Parameters.AddWithValue("@qid", reader1[4]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }
            //Coordinates Values
            List<int> qids = new List<int>();
            // The distinct question ids are collected before any per-question reader is opened.
            command1 = new OleDbCommand("Select DISTINCT(QId) from Coordinates", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                qids.Add(Convert.ToInt32(reader1[0]));
            }
            foreach (int qid in qids)
            {
                // The per-question query is the same as in InsertData1, so both files number each
                // question's controls from the same source rows.
                command1 = new OleDbCommand("Select * from Coordinates where Qid=" + qid + "", connection1);
                reader1 = command1.ExecuteReader();
                // SrNo restarts at 1 for each question's controls, as in the iOS copy.
                int sno = 1;
                while (reader1.Read())
                {
                    using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                    {
                        using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                        {
                            command.CommandText = "Insert Into Coordinates(SrNo,CtlName,CtlTop,CtlLeft,CtlType,CtlVisible,CtlWidth,CtlHeight,Qid) Values(@srno,@ctlname,@top,@left,@type,@visible,@width,@height,@qid)";
                            m_dbConnection.Open();
                            int vis = 0;
                            // DeleteDataForAndroid later tests this flag from ordinal 4. A source
                            // value of false is stored as 0, and that row is deleted afterwards.
                            if (reader1.GetBoolean(4)) vis = 1;
                            command.Parameters.AddWithValue("@srno", sno);
                            command.Parameters.AddWithValue("@ctlname", reader1[0]);
                            command.Parameters.AddWithValue("@top", reader1[1]);
                            command.Parameters.AddWithValue("@left", reader1[2]);
                            command.Parameters.AddWithValue("@type", reader1[3]);
                            command.Parameters.AddWithValue("@visible", vis);
                            command.Parameters.AddWithValue("@width", reader1[5]);
                            command.Parameters.AddWithValue("@height", reader1[6]);
                            command.Parameters.AddWithValue("@qid", reader1[7]);
                            command.ExecuteNonQuery();
                            m_dbConnection.Close();
                        }
                        sno++;
                    }
                }
            }

            // Type1ImagePath is copied before Questions here. Nothing in it depends on the
            // Questions copy, so its place in the sequence can change freely.
            command1 = new OleDbCommand("Select * from Type1ImagePath", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into Type1ImagePath Values(@img,@qid,@qname,@conf)";
                        command.Parameters.AddWithValue("@img", reader1[0]);
                        command.Parameters.AddWithValue("@qid", reader1[1]);
                        command.Parameters.AddWithValue("@qname", reader1[2]);
                        command.Parameters.AddWithValue("@conf", reader1[3]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }


            command1 = new OleDbCommand("Select * from examinfo", connection1);
            reader1 = command1.ExecuteReader();
            // examid restarts at 1 for the Android file, so both files number the same exams
            // alike.
            int examid = 1;
            while (reader1.Read())
            {
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into examinfo Values(@num,@ename,@enum,@comp,@auth,@folder,@file)";
                        command.Parameters.AddWithValue("@num", examid++);
                        command.Parameters.AddWithValue("@ename", reader1[0]);
                        command.Parameters.AddWithValue("@enum", reader1[1]);
                        command.Parameters.AddWithValue("@comp", reader1[2]);
                        command.Parameters.AddWithValue("@auth", reader1[3]);
                        command.Parameters.AddWithValue("@folder", reader1[4]);
                        command.Parameters.AddWithValue("@file", reader1[5]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }
            command1 = new OleDbCommand("Select * from group_details", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into group_details Values(@id,@name)";
                        command.Parameters.AddWithValue("@id", reader1[0]);
                        command.Parameters.AddWithValue("@name", reader1[1]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }
            // Questions & Categories
            command1 = new OleDbCommand("Select * from Questions", connection1);
            reader1 = command1.ExecuteReader();
            int bk = 0;
            int num = 0;
            int c_Index = 0;
            while (reader1.Read())
            {
                // The category lookup works as in InsertData1. CatRowid and CatRowINdex are local
                // arrays filled by this method's own Categories copy and are not shared with the
                // iOS pass.
                int catid = reader1.GetInt32(6);
                for (int l = 0; l < 50; l++)
                {
                    if (CatRowid[l] == catid)
                    {
                        c_Index = CatRowINdex[l];
                    }
                }
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into Questions Values(@id,@name,@lvl,@type,@epath,@grade,@catid,@expln,@bk)";
                        command.Parameters.AddWithValue("@id", reader1[0]);
                        command.Parameters.AddWithValue("@name", reader1[1]);
                        command.Parameters.AddWithValue("@lvl", reader1[2]);
                        command.Parameters.AddWithValue("@type", reader1[3]);
                        command.Parameters.AddWithValue("@epath", reader1[4]);
                        command.Parameters.AddWithValue("@grade", reader1[5]);
                        command.Parameters.AddWithValue("@catid", c_Index);
                        command.Parameters.AddWithValue("@expln", reader1[7]);
                        command.Parameters.AddWithValue("@bk", bk);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                        // num is a separate local count for the Android file. Given the same
                        // source, it ends equal to the iOS count.
                        num++;
                    }
                }
            }

            command1 = new OleDbCommand("Select * from Singuser_login", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into Singuser_login Values(@id,@name)";
                        command.Parameters.AddWithValue("@id", reader1[0]);
                        command.Parameters.AddWithValue("@name", "Guest");
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // Seeds the single Reviews row (1, 0, 0). @zero fills two columns.
            int startrow = 1;
            int val = 0;
            using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
            {
                using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                {
                    m_dbConnection.Open();
                    command.CommandText = "Insert Into Reviews Values(@one,@zero,@zero)";
                    command.Parameters.AddWithValue("@one", startrow);
                    command.Parameters.AddWithValue("@zero", val);
                    command.ExecuteNonQuery();
                    m_dbConnection.Close();
                }
            }

            
            
            // Tbl_Examgrouplink Values
            command1 = new OleDbCommand("Select * from Tbl_Examgrouplink", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {

                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into Tbl_Examgrouplink Values(@id,@canid,@gname,@ename)";
                        command.Parameters.AddWithValue("@id", reader1[0]);
                        command.Parameters.AddWithValue("@canid", reader1[1]);
                        command.Parameters.AddWithValue("@gname", reader1[2]);
                        command.Parameters.AddWithValue("@ename", reader1[3]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }


            command1 = new OleDbCommand("Select * from User_Notes", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into User_Notes Values(@note,@id)";
                        command.Parameters.AddWithValue("@note", reader1[0]);
                        command.Parameters.AddWithValue("@id", reader1[1]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // AnsSel is stored as 1 when the source text is non-empty and as 0 when it is empty or
            // null.
            command1 = new OleDbCommand("Select * from FillNBlankType1 Where Answer <>''", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                int ansvis = 0;
                // A null visible flag at ordinal 4 throws before anything for this row is written.
                if (reader1.GetBoolean(4)) ansvis = 1;
                int anssel = 1;
                string s = reader1["AnsSel"].ToString();
                if (s == "")
                {
                    anssel = 0;
                }
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into FillNBlankType1 Values(@Anssrno,@answer,@anssel,@qid,@ansvisible)";
                        command.Parameters.AddWithValue("@Anssrno", reader1[0]);
                        command.Parameters.AddWithValue("@answer", reader1[1]);
                        command.Parameters.AddWithValue("@anssel", anssel);
                        command.Parameters.AddWithValue("@qid", reader1[3]);
                        command.Parameters.AddWithValue("@ansvisible", ansvis);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // This must follow the Questions copy. TotalNofQues is the count of copied questions,
            // and NofQuesPerExam is half the Access value, rounded down, so 25 becomes 12.
            command1 = new OleDbCommand("Select * from AdminConfig", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                int Noftestquest = reader1.GetInt32(4);
                // Integer division truncates, so a source value of 1 gives ques 0, and 0 also
                // gives 0.
                int ques = Noftestquest / 2;
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        // SrNo here is the rowid alias, so this insert fails if the Access
                        // AdminConfig holds the same SrNo twice.
                        command.CommandText = "Insert Into AdminConfig(SrNo,ExamNum,ExamName,TotalNofQues,NofQuesPerExam,PassPercentage,MaxScore,MaxTime,Nightmode,FullScreen) Values(@srno,@examnum,@examname,@total,@ques,@pass,@maxscore,@maxtime, 0, 0)";
                        command.Parameters.AddWithValue("@srno", reader1[0]);
                        command.Parameters.AddWithValue("@examnum", reader1[1]);
                        command.Parameters.AddWithValue("@examname", reader1[2]);
                        command.Parameters.AddWithValue("@total", num);
                        command.Parameters.AddWithValue("@ques", ques);
                        command.Parameters.AddWithValue("@pass", reader1[5]);
                        command.Parameters.AddWithValue("@maxscore", reader1[6]);
                        command.Parameters.AddWithValue("@maxtime", reader1[7]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }
            // AdminConfigUser starts as a copy of the AdminConfig row, with the same derived
            // counts.
            command1 = new OleDbCommand("Select * from AdminConfig", connection1);
            reader1 = command1.ExecuteReader();
            while (reader1.Read())
            {
                // This loop repeats the one above with AdminConfigUser as the target. It uses the
                // same final num and recomputes ques from the same source column.
                int Noftestquest = reader1.GetInt32(4);
                int ques = Noftestquest / 2;
                using (SQLiteConnection m_dbConnection = new SQLiteConnection("data source=" + fpath))
                {
                    using (SQLiteCommand command = new SQLiteCommand(m_dbConnection))
                    {
                        m_dbConnection.Open();
                        command.CommandText = "Insert Into AdminConfigUser(SrNo,ExamNum,ExamName,TotalNofQues,NofQuesPerExam,PassPercentage,MaxScore,MaxTime,Nightmode,FullScreen) Values(@srno,@examnum,@examname,@total,@ques,@pass,@maxscore,@maxtime, 0, 0)";
                        command.Parameters.AddWithValue("@srno", reader1[0]);
                        command.Parameters.AddWithValue("@examnum", reader1[1]);
                        command.Parameters.AddWithValue("@examname", reader1[2]);
                        command.Parameters.AddWithValue("@total", num);
                        command.Parameters.AddWithValue("@ques", ques);
                        command.Parameters.AddWithValue("@pass", reader1[5]);
                        command.Parameters.AddWithValue("@maxscore", reader1[6]);
                        command.Parameters.AddWithValue("@maxtime", reader1[7]);
                        command.ExecuteNonQuery();
                        m_dbConnection.Close();
                    }
                }
            }

            // After this returns, ConvertDatabase runs DeleteDataForAndroid on the same file, so
            // the Coordinates rows written above are not yet final.
            connection1.Close();

        }




    }
}

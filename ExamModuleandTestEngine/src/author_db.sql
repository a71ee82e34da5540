-- The author database: imagefiles\author_db.mdb, the master database (candidates, groups, sections) and the
-- template copied into every new exam folder. The build makes it an SQLite file from this script
-- (author_db.targets); the program reads it through the OleDb stand-in in stubs/OleDb.
-- Types as the stand-in reads them back: INT Integer, DOUBLE Double, TEXT and MEMO String, YESNO Boolean.
-- Column order counts where code inserts VALUES without a column list or reads columns by position.
-- QId, Index and SubQid are renumbered in place (Modcon.updatetableafterinsert/-delete): no keys on them.

CREATE TABLE Questions (QId INT DEFAULT 0, QName MEMO, DiffLevel TEXT, QType TEXT, ExhibitPath TEXT DEFAULT 'NA',
  Grade INT DEFAULT 0, CatInd INT DEFAULT 0, Expln MEMO, subcatind INT DEFAULT 0, Subqtype TEXT, EnteredBy TEXT, LastEditedBy TEXT);
CREATE TABLE Answers ([Index] INT DEFAULT 0, Answer MEMO, CorrectAns YESNO DEFAULT 0, QId INT DEFAULT 0);
CREATE TABLE Categories ([Index] INT DEFAULT 0, CatName TEXT, catmaxscore INT DEFAULT 0, catpassscore INT DEFAULT 0,
  catmustpass INT DEFAULT 0, numofcatpass INT DEFAULT 0);
CREATE TABLE Subcategory (subcatid INT DEFAULT 0, subcatname TEXT, maincatid INT DEFAULT 0, subcatmaxscore INT DEFAULT 0,
  subcatpassscore INT DEFAULT 0, subcatmustpass INT DEFAULT 0, numofsubcatpass INT DEFAULT 0);
CREATE TABLE QuestIds ([Index] INT DEFAULT 0, QId INT DEFAULT 0);
CREATE TABLE AnsIds (AnsId INT DEFAULT 0, Qid INT DEFAULT 0, [Index] INT DEFAULT 0);

CREATE TABLE FillNBlankType1 (AnsSrNo INT DEFAULT 0, Answer MEMO, AnsSel MEMO, QID DOUBLE DEFAULT 0, AnsCtlVisible YESNO DEFAULT 0);
CREATE TABLE DragNDrop (AnsSrno INT DEFAULT 0, Question MEMO, Answer MEMO, AnsRand INT DEFAULT 0, AnsSel INT DEFAULT 0,
  Quesctlvisible YESNO DEFAULT 0, AnsCtlvisible YESNO DEFAULT 0, Qid INT DEFAULT 0, AnsCor YESNO DEFAULT 0);
CREATE TABLE DragNDrop1 (AnsInd INT DEFAULT 0, Question MEMO, Answer MEMO, AnsSel TEXT, QId INT DEFAULT 0);
CREATE TABLE DragDropType1 (AnsSrNo INT DEFAULT 0, AnsCtlVisible YESNO DEFAULT 0, Answer MEMO, AnsRnd INT DEFAULT 0,
  AnsSel INT DEFAULT 0, Dispcoranssrno INT DEFAULT 0, Qid INT DEFAULT 0);
CREATE TABLE Coordinates (CtlName TEXT, CtlTop INT DEFAULT 0, CtlLeft INT DEFAULT 0, CtlType TEXT, CtlVisible YESNO DEFAULT 0,
  CtlWidth INT DEFAULT 0, CtlHeight INT DEFAULT 0, Qid INT DEFAULT 0);
CREATE TABLE Type1ImagePath (ImgPathType1 TEXT, QID INT DEFAULT 0, QName MEMO, conf_filepath TEXT);
CREATE TABLE HSImgCoord (CtlName TEXT, CtlType TEXT, CtlTop INT DEFAULT 0, CtlLeft INT DEFAULT 0, CtlWidth INT DEFAULT 0,
  CtlHeight INT DEFAULT 0, Qid INT DEFAULT 0, CtlPath TEXT);
CREATE TABLE HsIconCoord (CtlName TEXT, CtlType TEXT, CtlTop INT DEFAULT 0, CtlLeft INT DEFAULT 0, CtlWidth INT DEFAULT 0,
  CtlHeight INT DEFAULT 0, Qid INT DEFAULT 0, CtlPath TEXT, AnsCor YESNO DEFAULT 0);
CREATE TABLE Testlet_ScmQus (Qid INT DEFAULT 0, ScQname MEMO, NoofQus INT DEFAULT 0, Exp_Path TEXT);
CREATE TABLE Testlet_ScsubQus (SubQid INT DEFAULT 0, SubQname MEMO, SubQtype TEXT, Qid INT DEFAULT 0, score INT DEFAULT 0);
CREATE TABLE Testlet_ScAns (AnsId INT DEFAULT 0, Answer MEMO, CorrectAns YESNO DEFAULT 0, SubQid INT DEFAULT 0,
  Qid INT DEFAULT 0, AnsSel INT DEFAULT 0);
CREATE TABLE tblhtmlfilepath (QId INT DEFAULT 0, htmlfilepath TEXT);

CREATE TABLE AdminConfig ([Index] INT DEFAULT 0, ExamNum TEXT, ExamName TEXT, Etype TEXT, NofQues INT DEFAULT 0,
  PassPercentage INT DEFAULT 0, MaxScore INT DEFAULT 0, MaxTime INT DEFAULT 0, LearnMode YESNO DEFAULT 0, ExamMode YESNO DEFAULT 0,
  SimulatorMode YESNO DEFAULT 0, BeginScore INT DEFAULT 0, IntScore INT DEFAULT 0, ExpScore INT DEFAULT 0, Previous YESNO DEFAULT 0,
  Review YESNO DEFAULT 0, Exams INT DEFAULT 0, TrailVersionQuests INT DEFAULT 0, BookmarkDef YESNO DEFAULT 0,
  Pausetimerdef YESNO DEFAULT 0, default_user YESNO DEFAULT 0, ExamsEnabled TEXT, Starttime TEXT, EnableLogin YESNO DEFAULT 0,
  MinTime INT DEFAULT 0, geolocation YESNO DEFAULT 0, otp YESNO DEFAULT 0, imagecasting YESNO DEFAULT 0,
  videocasting YESNO DEFAULT 0, examstatus YESNO DEFAULT 0, viewcatscore YESNO DEFAULT 0);
CREATE TABLE AdminDef ([Index] INT DEFAULT 0, ExamNameDef TEXT, EtypeDef TEXT, NofQuesDef INT DEFAULT 0,
  PassPercentageDef INT DEFAULT 0, MaxScoreDef INT DEFAULT 0, MaxTimeDef INT DEFAULT 0, LearnModeDef YESNO DEFAULT 0,
  ExamModeDef YESNO DEFAULT 0, SimulatorModeDef YESNO DEFAULT 0, BeginScoreDef INT DEFAULT 0, IntScoreDef INT DEFAULT 0,
  ExpScoreDef INT DEFAULT 0, PreviousDef YESNO DEFAULT 0, ReviewDef YESNO DEFAULT 0, ExamsDef INT DEFAULT 0,
  TrailVersionQuestsDef INT DEFAULT 0, ExamNum TEXT, BookmarkDef YESNO DEFAULT 0, Pausetimerdef YESNO DEFAULT 0,
  default_user YESNO DEFAULT 0, ExamsEnabled TEXT, Starttime TEXT, EnableLogin YESNO DEFAULT 0, MinTime INT DEFAULT 0,
  geolocation YESNO DEFAULT 0, otp YESNO DEFAULT 0, imagecasting YESNO DEFAULT 0, videocasting YESNO DEFAULT 0,
  examstatus YESNO DEFAULT 0, viewcatscore YESNO DEFAULT 0);
-- One settings row each: 25 questions an exam, pass at 70%, 100 marks, 60 minutes, Beginner/Intermediate/Expert
-- questions worth 1/2/3; learn and exam mode, previous, review and bookmarks on.
INSERT INTO AdminConfig VALUES (1, '', '', '', 25, 70, 100, 60, 1, 1, 0, 1, 2, 3, 1, 1, 1, 0, 1, 0, 0, '1', '', 0, 0, 0, 0, 0, 0, 0, 0);
INSERT INTO AdminDef VALUES (1, '', '', 25, 70, 100, 60, 1, 1, 0, 1, 2, 3, 1, 1, 1, 0, '', 1, 0, 0, '1', '', 0, 0, 0, 0, 0, 0, 0, 0);

-- examid last: the converter (dllConvertDB) reads examname as column 0.
CREATE TABLE examinfo (examname TEXT, examnumber TEXT, companyname TEXT, authorname TEXT, examfoldername TEXT, examfilepath TEXT,
  examid INT DEFAULT 0);
CREATE TABLE Cand_Details (candid INT DEFAULT 0, candname TEXT, candemailid TEXT, candpassword TEXT, user_id TEXT, candprofpic TEXT,
  adminid TEXT);
CREATE TABLE group_details (groupid INT DEFAULT 0, groupname TEXT);
CREATE TABLE section_details (sectionid INT DEFAULT 0, sectionname TEXT, groupid INT DEFAULT 0);
CREATE TABLE subsection_details (subsectionid INT DEFAULT 0, subsectionname TEXT, sectionid INT DEFAULT 0, groupid INT DEFAULT 0);
CREATE TABLE Tbl_Examgrouplink (typeid TEXT, candid INT DEFAULT 0, groupname TEXT, examname TEXT, srno INT, subtestname TEXT,
  sectionname TEXT, subsectionname TEXT);
CREATE TABLE Singuser_login (User_id TEXT, User_Name TEXT);
CREATE TABLE User_login (user_emailid TEXT, User_pass TEXT);
CREATE TABLE User_Notes (notesfor_ques MEMO, Qid INT DEFAULT 0);
CREATE TABLE Tbl_Notes (notes_ind INT DEFAULT 0, notes_title TEXT, notes_cont MEMO, notes_type TEXT, l1id INT DEFAULT 0,
  l2id INT DEFAULT 0, l3id INT DEFAULT 0, selected YESNO DEFAULT 0);
CREATE TABLE Tbl_Notes_category (notes_ind INT DEFAULT 0, notes_catname TEXT, notes_type TEXT, l1id INT DEFAULT 0, l2id INT DEFAULT 0);

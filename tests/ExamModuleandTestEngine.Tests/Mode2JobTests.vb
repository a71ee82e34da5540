Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms

' Mode 2's jobs that run without a window of their own, through the program's code, against the running server
' stand-in (stubs/server/start.sh). Each test starts from an admin and an author of its own, made with the register
' ops start.sh uses, and an exam the admin assigns to the author.
<Collection("Program globals")>
Public Class Mode2JobTests
    Implements IDisposable

    Private ReadOnly strtag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly strexam As String = "Job Exam"
    Private ReadOnly lstadmins As New List(Of String)

    Public Sub New()
        ServicePointManager.DefaultConnectionLimit = 9999
        Assert.True(frmadmin.check_configfileexists())
        Modcon.gstrmode = "2"
        Modcon.gblnpreview = False
        modexportexam.checkfor_ftploginfile()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            frm.Dispose()
        Next
        For Each stradmin In lstadmins
            For Each strdir In Directory.GetDirectories(App_path(), "User" & stradmin & "_*")
                Directory.Delete(strdir, True)
            Next
            For Each strfile In Directory.GetFiles(App_path(), "User" & stradmin & "_*")
                File.Delete(strfile)
            Next
        Next
        If Directory.Exists(App_path() & "/import_candidates") Then
            For Each strfile In Directory.GetFiles(App_path() & "/import_candidates", "jobimport*")
                File.Delete(strfile)
            Next
        End If
    End Sub

    ' An admin, an author of his and the admin's exam (strexamtype Online or PPE) with a category, assigned to the
    ' author; then the globals as the start command and the hub set them for that author. Returns the admin's id.
    Private Function NewAuthor(ByVal strexamtype As String) As String
        Dim strname As String = "job" & strtag & lstadmins.Count
        Post("desktop_login.php", "op=1", "fname=Job", "lname=Admin", "uemail=" & strname & "admin@examserver.test", "pwd=pw", "dlink=" & Modcon.gserverurl)
        Dim stradmin As String = Post("AuthorCreatedb.php", "op=5", "uemail=" & strname & "admin@examserver.test")
        Post("AuthorOperations.php", "op=1", "candidateid=" & stradmin, "authfirstname=Job", "authlastname=Author", "authemailid=" & strname & "@examserver.test",
             "authpasswd=pw", "dlink=" & Modcon.gserverurl, "type=auth", "examiner=Yes")
        Post(IIf(strexamtype = "PPE", "PaperExamScripts.php", "AuthorCreatedb.php"), "op=1", "candidateid=" & stradmin, "examname=" & strexam, "examnumber=1", "authname=Job Admin")
        Modcon.gstremailid = strname & "@examserver.test"
        Modcon.gstrcandid = Post("AuthorCreatedb.php", "op=6", "uemail=" & Modcon.gstremailid)
        Post("AuthorOperations.php", "op=3", "candidateid=" & stradmin, "authid=" & Modcon.gstrcandid, "examname=" & strexam, "examtype=" & strexamtype)
        Post("AuthorExamOperations.php", "op=1", "candidateid=" & stradmin, "examname=" & strexam, "as=1", "category=Job Cat", "categorymin=0", "categorypass=0", "categorymust=0")
        Modcon.gstradminid = Split(modexportexam.fetch_adminid_forauthor(), "#")(0)
        Modcon.gfoldername = strexam
        lstadmins.Add(stradmin)
        Return stradmin
    End Function

    ' NewAuthor("PPE"), whose paper exam has two questions of 2 marks each. Returns the admin's id.
    Private Function NewPaperAuthor() As String
        Dim stradmin As String = NewAuthor("PPE")
        For Each strques In {"State Newton's first law.", "Name the three states of matter."}
            Post("PaperExamScripts.php", "op=4", "as=1", "candidateid=" & stradmin, "examname=" & strexam, "qname=" & strques, "qtype=S", "subqtype=NA",
                 "dlevel=NA", "exhibit=NA", "grade=2", "catid=Job Cat", "expln=NA", "subcatid=NA")
        Next
        Return stradmin
    End Function

    ' A one-page PDF holding strtext.
    Private Shared Function PdfOf(ByVal strtext As String) As Byte()
        Dim strcontent As String = "BT /F1 14 Tf 60 760 Td (" & strtext & ") Tj ET"
        Dim strobjs() As String = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>", "<< /Length " & strcontent.Length & " >>" & vbLf & "stream" & vbLf & strcontent & vbLf & "endstream"}
        Dim sbpdf As New Text.StringBuilder("%PDF-1.4" & vbLf)
        Dim lstoffsets As New List(Of Integer)
        For i = 0 To strobjs.Length - 1
            lstoffsets.Add(sbpdf.Length)
            sbpdf.Append(i + 1 & " 0 obj" & vbLf & strobjs(i) & vbLf & "endobj" & vbLf)
        Next
        Dim intxref As Integer = sbpdf.Length
        sbpdf.Append("xref" & vbLf & "0 6" & vbLf & "0000000000 65535 f " & vbLf)
        For Each intoffset In lstoffsets
            sbpdf.Append(intoffset.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        sbpdf.Append("trailer" & vbLf & "<< /Size 6 /Root 1 0 R >>" & vbLf & "startxref" & vbLf & intxref & vbLf & "%%EOF" & vbLf)
        Return Text.Encoding.ASCII.GetBytes(sbpdf.ToString())
    End Function

    Private Shared Function CallPrivate(ByVal obj As Object, ByVal strmethod As String, ByVal ParamArray args() As Object) As Object
        Return obj.GetType().GetMethod(strmethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(obj, args)
    End Function

    ' The hub's Backup (the server zips the author's exams, the program fetches the zip by FTP), then Restore of that
    ' zip into an account that has the exam but nothing in it, as after losing the server's data. A result whose
    ' PassScore and Percentage are empty is restored with 0 there, as a second Backup shows. A second Restore reports
    ' the candidate that is already there as not added.
    <Fact>
    Public Sub BackupThenRestoreBringsBackQuestionsCandidatesAndClasses()
        Dim strsrcadmin As String = NewAuthor("Online")
        Post("AuthorExamOperations.php", "op=5", "candidateid=" & strsrcadmin, "as=1", "examname=" & strexam, "qname=Which planet is red?", "difflevel=NA",
             "qtype=S", "exhibit=NA", "grade=1", "catid=Job Cat", "expln=NA", "ans1=Venus", "ans2=Mars", "c1=0", "c2=1", "subcatid=NA", "subqtype=NA")
        Post("AuthorCandOperations.php", "op=9", "candidateid=" & Modcon.gstrcandid, "as=2", "adminid=" & strsrcadmin, "groupname=Job Class")
        Post("AuthorCandOperations.php", "op=1", "candidateid=" & Modcon.gstrcandid, "as=2", "adminid=" & strsrcadmin, "candname=Job Cand",
             "candemailid=jobcand@example.com", "candpasswd=secret1", "userid=c1", "candprofpic=NA")
        Post("desktop_login.php", "op=6", "adminid=" & strsrcadmin, "CandidateName=Job Cand", "UserName=c1", "ExamName=" & strexam, "Score=3", "MaxScore=4", "Result=Pass")
        Modcon.gstradminid = ""   ' as at the program's start: Backup is the first button pressed
        CloseDialogs(Sub() CallPrivate(New frmauthoraddeditques, "butbackup_Click", Nothing, EventArgs.Empty))
        Dim strzip As String = Directory.GetFiles(App_path(), "User" & strsrcadmin & "_*Backup.zip").Single()

        Dim stradmin As String = NewAuthor("Online")
        Assert.Equal(0, Modcon.functoretcandidate_count())
        Dim objrestore As New clsrestrorebackup
        Dim strmsg As String = "not run"
        CloseDialogs(Sub() strmsg = objrestore.proctorestore_examdata(strzip))
        Assert.Null(strmsg)
        Assert.True(objrestore.gblnrestore)
        Assert.Equal("1", Post("AuthorExamPreview.php", "op=2", "candidateid=" & stradmin, "examname=" & strexam, "as=1"))
        Assert.Equal(1, Modcon.functoretcandidate_count())
        Assert.Equal(1, Modcon.functoret_groupcount())
        CloseDialogs(Sub() CallPrivate(New frmauthoraddeditques, "butbackup_Click", Nothing, EventArgs.Empty))
        Using zip = Compression.ZipFile.OpenRead(Directory.GetFiles(App_path(), "User" & stradmin & "_*Backup.zip").Single())
            Assert.Contains("Job Cand,c1," & strexam & ",,,3,0,4,0,Pass", New StreamReader(zip.GetEntry("User" & stradmin & "/results.csv").Open()).ReadToEnd())
        End Using
        Assert.Contains("Candidate jobcand@example.com is not added", CloseDialogs(Sub() objrestore.proctorestore_examdata(strzip)))
    End Sub

    ' Backup, then Restore into an empty account, of an exam whose first question's level names no explanation audio
    ' (B#NA), whose second question has no options (as start.sh adds its questions) and whose drag-and-drop question
    ' has two rows: the restore reports no error, and each question comes back with its own options and rows, so a
    ' second Backup holds the same Answers.csv and DragNDropType1.csv.
    <Fact>
    Public Sub RestoreKeepsEachQuestionsOwnOptionsAndAShortDragAndDrop()
        Dim strsrcadmin As String = NewAuthor("Online")
        Post("AuthorExamOperations.php", "op=5", "candidateid=" & strsrcadmin, "as=1", "examname=" & strexam, "qname=Which planet is red?", "difflevel=B#NA",
             "qtype=S", "exhibit=NA", "grade=1", "catid=Job Cat", "expln=NA", "ans1=Venus", "ans2=Mars", "c1=0", "c2=1", "subcatid=NA", "subqtype=NA")
        Post("PaperExamScripts.php", "op=4", "as=1", "candidateid=" & strsrcadmin, "examname=" & strexam, "qname=Why is the sky blue?", "qtype=S",
             "subqtype=NA", "dlevel=NA", "exhibit=NA", "grade=1", "catid=Job Cat", "expln=NA", "subcatid=NA")
        Post("AuthorExamOperations.php", "op=31", "candidateid=" & strsrcadmin, "as=1", "examname=" & strexam, "qname=Match the capitals.", "difflevel=NA",
             "qtype=DT2", "exhibit=NA", "grade=1", "catid=Job Cat", "expln=NA", "subcatid=NA", "subqtype=NA",
             "ques1=France", "ans1=Paris", "qv1=1", "av1=1", "cor1=1", "ques2=Italy", "ans2=Rome", "qv2=1", "av2=1", "cor2=1")
        Modcon.gstradminid = ""
        CloseDialogs(Sub() CallPrivate(New frmauthoraddeditques, "butbackup_Click", Nothing, EventArgs.Empty))
        Dim stradmin As String = NewAuthor("Online")
        Dim strmsg As String = "not run"
        Dim lsttexts = CloseDialogs(Sub() strmsg = New clsrestrorebackup().proctorestore_examdata(Directory.GetFiles(App_path(), "User" & strsrcadmin & "_*Backup.zip").Single()))
        Assert.Null(strmsg)
        Assert.Empty(lsttexts)
        CloseDialogs(Sub() CallPrivate(New frmauthoraddeditques, "butbackup_Click", Nothing, EventArgs.Empty))
        Dim csvof = Function(stradminid As String, strcsv As String)
                        Using zip = Compression.ZipFile.OpenRead(Directory.GetFiles(App_path(), "User" & stradminid & "_*Backup.zip").Single())
                            Return New StreamReader(zip.GetEntry("User" & stradminid & "_" & strexam & "/" & strcsv).Open()).ReadToEnd()
                        End Using
                    End Function
        Assert.Contains("Italy,Rome", csvof(strsrcadmin, "DragNDropType1.csv"))
        For Each strcsv In {"Answers.csv", "DragNDropType1.csv"}
            Assert.Equal(csvof(strsrcadmin, strcsv), csvof(stradmin, strcsv))
        Next
    End Sub

    ' Restore takes an exam's type from the exam's own row of Exam_Details.csv: an exam the file does not list gets
    ' none, not the type of the file's last row.
    <Fact>
    Public Sub ExamNotListedInExamDetailsGetsNoType()
        NewAuthor("Online")
        Dim strdir As String = Path.Combine(Path.GetTempPath(), "jobdetails" & strtag)
        Directory.CreateDirectory(strdir)
        File.WriteAllLines(Path.Combine(strdir, "Exam_Details.csv"), {"DB_Name,ExamType,Author,Exam_Number", strexam & ",Online,Job Admin,1", "Job Paper,PPE,Job Admin,2"})
        Dim objrestore As New clsrestrorebackup
        Dim functype = Function() GetType(clsrestrorebackup).GetField("strexamtype", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objrestore)
        CallPrivate(objrestore, "functoret_examtype", strexam, strdir)
        Assert.Equal("Online", functype())
        CallPrivate(objrestore, "functoret_examtype", "Job Unlisted", strdir)
        Assert.Equal("NA", functype())
        CloseDialogs(Sub() CallPrivate(objrestore, "procto_send_examdetailsto_server", "Job Unlisted", strdir))
        Assert.Equal("NA", functype())
        Directory.Delete(strdir, True)
    End Sub

    ' Import Candidate(s) from a CSV sheet: a bad row stops the import and is named in the error log; the good rows of
    ' the sheet, imported again without it, become candidates of their class.
    <Fact>
    Public Sub ImportedSheetReportsItsBadRowAndAddsItsGoodRows()
        NewAuthor("Online")
        Dim strhead As String = "Slno,Name,UserId,EmailId,Password,ProfilePic,ClassName,SectionName,GroupName"
        Dim strgood() As String = {"1,Job One,jobone,jobone@example.com,secret1,,Job Class,Job Sec,Job Grp",
                                   "2,Job Two,jobimportwo,jobimportwo@example.com,secret2,,Job Class,Job Sec,Job Grp"}
        Dim strsheet As String = Path.Combine(App_path(), "import_candidates", "jobimport" & strtag & ".csv")
        Directory.CreateDirectory(Path.GetDirectoryName(strsheet))
        File.WriteAllLines(strsheet, {strhead, strgood(0), strgood(1), "3,Job Bad,jobbad,not-an-email,secret3,,Job Class,Job Sec,Job Grp"})
        Dim frmhub As New frmauthoraddeditques

        Dim lsttexts = CloseDialogs(Sub() CallPrivate(frmhub, "procto_import_candidatedetails_fromcsv", Path.GetFileName(strsheet)))
        Assert.Contains(lsttexts, Function(strtext) strtext.Contains("Srl No.: 3 Please check the email id , Invalid Email id"))
        Assert.DoesNotContain(lsttexts, Function(strtext) strtext.Contains("Srl No.: 1"))
        Assert.Equal(0, Modcon.functoretcandidate_count())

        File.WriteAllLines(strsheet, {strhead, strgood(0), strgood(1)})
        lsttexts = CloseDialogs(Sub() CallPrivate(frmhub, "procto_import_candidatedetails_fromcsv", Path.GetFileName(strsheet)))
        Assert.Contains("Imported successfully", lsttexts)
        Assert.Equal(2, Modcon.functoretcandidate_count())
        Assert.Equal(1, Modcon.functoret_groupcount())
    End Sub

    ' Import Candidate(s) from a sheet picked in the file dialog, whose candidate's profile picture lies beside it: the
    ' picture is copied into import_candidates with the sheet, and goes up to the server with the candidate.
    <Fact>
    Public Sub ImportedSheetTakesTheProfilePictureBesideIt()
        Dim stradmin As String = NewAuthor("Online")
        Dim strsheet As String = Path.Combine(Path.GetTempPath(), "jobimport" & strtag, "jobimport" & strtag & ".csv")
        Directory.CreateDirectory(Path.GetDirectoryName(strsheet))
        File.WriteAllLines(strsheet, {"Slno,Name,UserId,EmailId,Password,ProfilePic,ClassName,SectionName,GroupName",
            "1,Job Pic,jobpic,jobpic" & strtag & "@example.com,secret1,jobimport" & strtag & ".png,Job Class,Job Sec,Job Grp"})
        Using bmp As New Drawing.Bitmap(4, 4)
            bmp.Save(Path.ChangeExtension(strsheet, ".png"))
        End Using
        Dim frmhub As New frmauthoraddeditques
        frmhub.Show()
        Using answerer As New DialogAnswerer
            answerer.Inputs.Enqueue(strsheet)
            Dim lsttexts = CloseDialogs(Sub() frmhub.butimportcandidate.PerformClick())
            Assert.Contains("Imported successfully", lsttexts.Concat(answerer.Messages))
        End Using
        Directory.Delete(Path.GetDirectoryName(strsheet), True)
        Using client As New WebClient()
            Assert.NotEmpty(client.DownloadData(Modcon.gserverurl & "/User" & stradmin & "/jobimport" & strtag & ".png"))
        End Using
    End Sub

    ' Import questions from a .csv sheet in a folder of its own, picked in frmauthorpenpaper's file dialog: both of its
    ' questions go into the server's bank, the one typed "s" as type S, and the exhibit file beside the sheet goes up with them.
    <Fact>
    Public Sub CsvSheetOfQuestionsImportsIntoTheServerBank()
        Dim stradmin As String = NewAuthor("PPE")
        Dim strsheet As String = Path.Combine(Path.GetTempPath(), "jobimport" & strtag, "questions.csv")
        Directory.CreateDirectory(Path.GetDirectoryName(strsheet))
        File.WriteAllLines(strsheet, {"Slno,Question,QType,ExhibitPath,Grade,Category,SubCategory,Expln",
            "1,State Newton's first law.,S,jobexhibit.png,2,Job Cat,NA,NA", "2,Name the three states of matter.,s,NA,2,Job Cat,NA,NA"})
        Using bmp As New Drawing.Bitmap(4, 4)
            bmp.Save(Path.Combine(Path.GetDirectoryName(strsheet), "jobexhibit.png"))
        End Using
        Using answerer As New DialogAnswerer
            Dim frmhub As New frmauthorpenpaper
            frmhub.Show()
            answerer.Inputs.Enqueue(strsheet)
            frmhub.butimportques.PerformClick()
            Assert.Contains("Imported successfully", answerer.Messages)
        End Using
        Directory.Delete(Path.GetDirectoryName(strsheet), True)
        Assert.Equal("2", Post("AuthorExamPreview.php", "op=2", "candidateid=" & stradmin, "examname=" & strexam, "as=1"))
        Assert.Equal("1#2#", Post("AuthorExamOperations.php", "op=9", "candidateid=" & stradmin, "examname=" & strexam, "as=1", "qtype=S"))
        Using client As New WebClient()
            Assert.NotEmpty(client.DownloadData(Modcon.gserverurl & "/User" & stradmin & "_" & strexam & "/jobexhibit.png"))
        End Using
    End Sub

    ' The server bank editors' Find of a question the editor's type does not hold says so and leaves the shown question
    ' as it was: Save then updates the shown question, not the one typed into Find.
    <Theory>
    <InlineData(GetType(frmmcsa2), "S", "HT")>
    <InlineData(GetType(frmmcsa1), "HT", "S")>
    <InlineData(GetType(frmpdf1), "PDF", "S")>
    Public Sub FindOfAQuestionOfAnotherTypeThenSaveKeepsThatQuestion(ByVal typeditor As Type, ByVal strqtype As String, ByVal strothertype As String)
        Dim stradmin As String = NewAuthor("Online")
        For Each strques In {"Job first." & strqtype.ToLower(), "Job second." & strothertype.ToLower()}
            Post("AuthorExamOperations.php", "op=5", "candidateid=" & stradmin, "as=1", "examname=" & strexam, "qname=" & strques, "difflevel=NA",
                 "qtype=" & IIf(strques.StartsWith("Job first"), strqtype, strothertype), "exhibit=NA", "grade=1", "catid=Job Cat", "expln=NA",
                 "ans1=A", "ans2=B", "c1=1", "c2=0", "subcatid=NA", "subqtype=NA")
        Next
        Modcon.gstrevent = "e"
        Modcon.gstrqtype = strqtype
        Using answerer As New DialogAnswerer
            Dim frm As Form = CType(Activator.CreateInstance(typeditor), Form)
            Dim ctl = Function(strname As String) CType(typeditor.GetProperty(strname, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), Control)
            frm.Show()
            ctl("txtfind").Text = "2"
            CType(ctl("butfind"), Button).PerformClick()
            Assert.Contains("This question is not found", answerer.Messages)
            CType(ctl("butsave"), Button).PerformClick()
            frm.Dispose()
        End Using
        Post("AuthorExamOperations.php", "op=12", "candidateid=" & stradmin, "as=1", "examname=" & strexam)
        Using client As New WebClient()
            Dim strreview As String = client.DownloadString(Modcon.gserverurl & "/User" & stradmin & "_" & strexam & "/Review.xml")
            Assert.Contains("<QName>Job first." & strqtype.ToLower() & "</QName>", strreview)
            Assert.Contains("<QName>Job second." & strothertype.ToLower() & "</QName>", strreview)
        End Using
    End Sub

    ' A question added in the server bank editors whose text holds '&', '+' and '=' (as the editor's HTML entities do)
    ' is stored whole, not cut at the '&' with its '+' turned into a space.
    <Theory>
    <InlineData(GetType(frmmcsa2), "S")>
    <InlineData(GetType(frmmcsa1), "HT")>
    Public Sub AddedQuestionWithAmpersandAndPlusIsStoredWhole(ByVal typeditor As Type, ByVal strqtype As String)
        Dim stradmin As String = NewAuthor("Online")
        Dim strques As String = "Is 1+1=2 &amp; 2+2=4?"
        Modcon.gstrevent = "a"
        Modcon.gstrqtype = strqtype
        Using answerer As New DialogAnswerer
            Dim frm As Form = CType(Activator.CreateInstance(typeditor), Form)
            Dim ctl = Function(strname As String) CType(typeditor.GetProperty(strname, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), Control)
            frm.Show()
            ctl("txtquestion").Text = strques
            CType(ctl("butsave"), Button).PerformClick()
            Assert.Contains("Question added successfully", answerer.Messages)
            frm.Dispose()
        End Using
        Post("AuthorExamOperations.php", "op=12", "candidateid=" & stradmin, "as=1", "examname=" & strexam)
        Using client As New WebClient()
            Dim strreview As String = client.DownloadString(Modcon.gserverurl & "/User" & stradmin & "_" & strexam & "/Review.xml")
            Assert.Equal({strques}, XDocument.Parse(strreview).Descendants("QName").Select(Function(x) x.Value))
        End Using
    End Sub

    ' Correct PPE Exam: Upload Corrected Answer sends a sheet that frmEditpdf corrected (its files, as it leaves them)
    ' and ticks the sheet's row Uploaded, its requests offering no SSL 3.0. A second corrected sheet with no score file is
    ' not saved with the first one's scores.
    <Fact>
    Public Sub UploadCorrectedAnswerTicksTheSheetUploaded()
        Dim strfolder As String = "User" & NewPaperAuthor() & "_" & strexam
        Dim strcorrected As String = Path.Combine(App_path(), "corrected_anspaper")
        Directory.CreateDirectory(strcorrected)
        For Each strsheet In {"jobsheet.pdf", "jobsecond.pdf"}
            FtpUpload(strfolder & "/cand_uploads/" & strsheet, PdfOf("My answers"))
            File.WriteAllBytes(Path.Combine(strcorrected, strsheet), PdfOf("My answers, marked"))
        Next
        FtpUpload(strfolder & "/examiner_uploads/examinerdet.xml", Text.Encoding.UTF8.GetBytes("<DocumentElement>" &
            "<examiner><filename>jobsheet.pdf</filename><corrected>yes</corrected><uploaded>no</uploaded></examiner>" &
            "<examiner><filename>jobsecond.pdf</filename><corrected>yes</corrected><uploaded>no</uploaded></examiner></DocumentElement>"))
        File.WriteAllLines(Path.Combine(strcorrected, "jobsheet.txt"), {"MaxScore: 4", "Passscore: 2", "Percobt: 50", "Scoreobt: 2", "result: Pass"})
        Dim frm As New frmppecorrection
        CloseDialogs(Sub() frm.Show())
        Dim row As DataGridViewRow = frm.dganspaper.Rows(0)
        Assert.Equal({True, False}, {CBool(row.Cells(3).Value), CBool(row.Cells(4).Value)})
        Assert.Single(CloseDialogs(Sub() CallPrivate(frm, "lblupload_LinkClicked", Nothing, Nothing)), "Results Saved")
        Assert.True(CBool(row.Cells(4).Value))
        Assert.False(Net.ServicePointManager.SecurityProtocol.HasFlag(Net.SecurityProtocolType.Ssl3))
        For Each strfile In {"jobsheet.pdf", "jobsecond.pdf", "jobsheet.txt"}
            File.Delete(Path.Combine(strcorrected, strfile))
        Next
    End Sub

    ' Assign Content to Class (as Export Content opens it): the class's one section lists, on open, its group that holds a
    ' candidate; ticked and OK links the content module to it on the server, unticked and OK takes the link away.
    <Fact>
    Public Sub AssignContentListsTheGroupOnOpenAndUntickingRemovesTheLink()
        Dim stradmin As String = NewAuthor("Online")
        Dim strclass() As String = {"candidateid=" & Modcon.gstrcandid, "as=2", "adminid=" & stradmin, "groupname=Job Class", "sectionname=Job Sec"}
        Post("AuthorCandOperations.php", strclass.Concat({"op=9"}).ToArray())
        Post("AuthorOpScript.php", strclass.Concat({"op=1"}).ToArray())
        For Each strgroup In {"X", "Y"}
            Post("AuthorOpScript.php", strclass.Concat({"op=2", "subsectionname=" & strgroup}).ToArray())
        Next
        Post("AuthorCandOperations.php", strclass.Concat({"op=1", "candname=Job Cand", "candemailid=jobcand@example.com", "candpasswd=secret1", "userid=c1", "candprofpic=NA"}).ToArray())
        Dim strcandid As String = Post("AuthorCandOperations.php", strclass.Concat({"op=3", "candidatemailid=jobcand@example.com"}).ToArray())
        Post("AuthorCandOperations.php", strclass.Concat({"op=2", "typeid=cg", "candid=" & strcandid, "examname=NA", "subtest=NA", "subsectionname=X"}).ToArray())
        Dim strlink() As String = strclass.Concat({"op=16", "typeid=lg", "examname=Job L1", "subtest=Job Module", "subsectionname=X"}).ToArray()
        Modcon.gstrsubtest = "Job Module"
        Dim frm As New frmassignlessonstoclass("exp", "Job L1")
        CloseDialogs(Sub() frm.Show())
        Assert.Equal({"X"}, frm.dggroupdetails.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CStr(row.Cells(1).Value)))
        frm.dggroupdetails.Rows(0).Cells(2).Value = True
        CloseDialogs(Sub() frm.butok.PerformClick())
        Assert.Equal("1", Post("AuthorCandOperations.php", strlink))
        frm.dggroupdetails.Rows(0).Cells(2).Value = False
        CloseDialogs(Sub() frm.butok.PerformClick())
        Assert.Equal("0", Post("AuthorCandOperations.php", strlink))
    End Sub

    ' Import Candidate(s) from .csv twice in one session: the Skip All given for the first sheet's existing candidate
    ' does not answer for the second sheet, which asks again; Overwrite there renames the candidate on the server.
    <Fact>
    Public Sub SecondCsvImportAsksAgainAboutAnExistingCandidate()
        Dim stradmin As String = NewAuthor("Online")
        Dim strsheet As String = Path.Combine(App_path(), "import_candidates", "jobimport" & strtag & ".csv")
        Directory.CreateDirectory(Path.GetDirectoryName(strsheet))
        Dim frmhub As New frmauthoraddeditques
        Dim lstasked As New List(Of String)
        Dim strbutton As String = ""
        Dim import = Sub(strname As String)
                         File.WriteAllLines(strsheet, {"Slno,Name,UserId,EmailId,Password,ProfilePic,ClassName,SectionName,GroupName",
                                                       "1," & strname & ",jobone,jobone@example.com,secret1,,Job Class,Job Sec,Job Grp"})
                         CloseDialogs(Sub() CallPrivate(frmhub, "procto_import_candidatedetails_fromcsv", Path.GetFileName(strsheet)))
                     End Sub
        Using tmr As New Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     For Each frm In Application.OpenForms.OfType(Of frmdialog)().ToArray()
                                         lstasked.Add(frm.lbldialogtext.Text)
                                         If strbutton = "skipall" Then frm.butskipall.PerformClick() Else frm.butoverwrite.PerformClick()
                                     Next
                                 End Sub
            tmr.Start()
            import("Job One")
            strbutton = "skipall"
            import("Job One")
            strbutton = "overwrite"
            import("Job Renamed")
        End Using
        Assert.Equal(2, lstasked.Count)
        Post("AuthorCandOperations.php", "op=6", "candidateid=" & Modcon.gstrcandid, "as=2", "adminid=" & stradmin)
        Using client As New WebClient()
            Assert.Contains("<CandName>Job Renamed</CandName>", client.DownloadString(Modcon.gserverurl & "/User" & stradmin & "/Candidates.xml"))
        End Using
    End Sub

    ' Export to PDF: frmselecttopic writes the exam's questions into testexpln.html, a PDF question as the picture
    ' frmcaptureimage takes of it, and opens frmexportpdf on that page.
    <Fact>
    Public Sub ExportToPdfWritesTheQuestionsIntoTestexpln()
        Dim stradmin As String = NewAuthor("Online")
        Post("AuthorExamOperations.php", "op=5", "candidateid=" & stradmin, "as=1", "examname=" & strexam, "qname=Which planet is known as the red planet?",
             "difflevel=NA", "qtype=S", "exhibit=NA", "grade=1", "catid=Job Cat", "expln=Iron oxide.", "ans1=Venus", "ans2=Mars", "c1=0", "c2=1", "subcatid=NA", "subqtype=NA")
        Post("AuthorExamOperations.php", "op=5", "candidateid=" & stradmin, "as=1", "examname=" & strexam, "qname=jobq.pdf", "difflevel=NA", "qtype=PDF",
             "exhibit=NA", "grade=1", "catid=Job Cat", "expln=NA", "ans1=A", "ans2=B", "c1=1", "c2=0", "subcatid=NA", "subqtype=NA")
        FtpUpload("User" & stradmin & "_" & strexam & "/jobq.pdf", PdfOf("Which gas do plants take in?"))

        Dim frmselect As New frmselecttopic
        frmselect.Show()
        frmselect.cboexamname.SelectedIndex = frmselect.cboexamname.Items.IndexOf(strexam)
        CloseDialogs(Sub() frmselect.butok.PerformClick())

        Dim strfolder As String = Path.Combine(App_path(), "User" & stradmin & "_" & strexam)
        Dim strpage As String = File.ReadAllText(Path.Combine(strfolder, "testexpln.html"))
        Assert.Contains("1. Which planet is known as the red planet?", strpage)
        Assert.Contains("<label>B. Mars</label>", strpage)
        Assert.Contains("Correct Answer: B", strpage)
        Assert.Contains("Explanation:Iron oxide.", strpage)
        Assert.Contains("<img src=""img2_pdfques.jpg"">", strpage)
        Assert.True(New FileInfo(Path.Combine(strfolder, "img2_pdfques.jpg")).Length > 0)
        Assert.Single(Application.OpenForms.OfType(Of frmexportpdf)())
    End Sub

    ' Paper Exam configuration: the exam's settings and a section with its questions, saved to the server by
    ' Update & Close, are what the screen shows when it opens again; a maximum time pasted with its unit (a paste
    ' passes the digit-only key filter) is taken as its number.
    <Fact>
    Public Sub PaperExamConfigurationIsReadBackAsSaved()
        NewPaperAuthor()
        Dim frmconf As New frmpaperconf
        frmconf.Show()
        frmconf.txtexamtitle.Text = "Job Midterm"
        frmconf.txtclasstitle.Text = "Grade 9"
        frmconf.txtsubjectname.Text = "Physics"
        frmconf.txtmaxscore.Text = "4"
        frmconf.txtmaxtime.Text = "90 min"
        frmconf.txtpasspercentage.Text = "40"
        frmconf.txtinstructions.Text = "Answer all questions."
        frmconf.chkotp.Checked = True
        Dim fldflags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        DirectCast(GetType(frmpaperconf).GetField("txtsec", fldflags).GetValue(frmconf), TextBox())(0).Text = "Part A"
        DirectCast(GetType(frmpaperconf).GetField("txtnumques", fldflags).GetValue(frmconf), TextBox())(0).Text = "2"
        CloseDialogs(Sub() DirectCast(GetType(frmpaperconf).GetField("butselqus", fldflags).GetValue(frmconf), Button())(0).PerformClick())
        For Each row As DataGridViewRow In frmconf.dgqus.Rows
            row.Cells(2).Value = True
        Next
        CloseDialogs(Sub() frmconf.butsavequs.PerformClick())
        Assert.Contains("Exam configuration updated", CloseDialogs(Sub() frmconf.butupdateandclose.PerformClick()))

        Dim frmread As New frmpaperconf
        CloseDialogs(Sub() frmread.Show())
        Assert.Equal({"Job Midterm", "Grade 9", "Physics", "4", "90", "40", "Answer all questions."},
                     {frmread.txtexamtitle.Text, frmread.txtclasstitle.Text, frmread.txtsubjectname.Text, frmread.txtmaxscore.Text,
                      frmread.txtmaxtime.Text, frmread.txtpasspercentage.Text, frmread.txtinstructions.Text})
        Assert.True(frmread.chkotp.Checked)
        Assert.Equal("Part A", DirectCast(GetType(frmpaperconf).GetField("txtsec", fldflags).GetValue(frmread), TextBox())(0).Text)
        Assert.Equal({"State Newton's first law.", "Name the three states of matter."},
                     frmread.dgqusselected.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CStr(row.Cells(1).Value)).ToArray())
    End Sub

    ' Paper Exam configuration: a row of the saved sub-question file with no question chosen yet (no qid) counts as
    ' empty, and Update & Close saves the configuration.
    <Fact>
    Public Sub PaperExamConfigurationSavesBesideARowWithNoQuestionYet()
        Dim strfolder As String = "User" & NewPaperAuthor() & "_" & strexam
        UploadPaperConf(strfolder, "<Secbits><bitind>1</bitind><secname>A</secname><secslno>1</secslno><noofbits>0</noofbits><bittitle>NA</bittitle></Secbits>" &
            "<Secbits><bitind>2</bitind><secname>A</secname><secslno>2</secslno><qid>1</qid><qname>State Newton's first law.</qname><noofbits>0</noofbits><bittitle>NA</bittitle></Secbits>")
        Dim frmconf As New frmpaperconf
        CloseDialogs(Sub() frmconf.Show())
        Assert.Contains("Exam configuration updated", CloseDialogs(Sub() frmconf.butupdateandclose.PerformClick()))
    End Sub

    ' Paper Exam configuration: a question saved to a section stays chosen when another section's number of questions
    ' is typed afterwards, and Update & Close saves it.
    <Fact>
    Public Sub PaperExamConfigurationKeepsASavedSectionWhenAnotherSectionIsFilledIn()
        Dim strfolder As String = "User" & NewPaperAuthor() & "_" & strexam
        UploadPaperConf(strfolder, "<Secbits><bitind>1</bitind><secname>A</secname><secslno>1</secslno><qid>1</qid><qname>State Newton's first law.</qname><noofbits>0</noofbits><bittitle>NA</bittitle></Secbits>")
        Dim frmconf As New frmpaperconf
        CloseDialogs(Sub() frmconf.Show())
        frmconf.dgqus.Rows.Cast(Of DataGridViewRow)().First(Function(row) CInt(row.Cells(0).Value) = 2).Cells(2).Value = True
        CloseDialogs(Sub() frmconf.butsavequs.PerformClick())
        frmconf.cbonumofsections.SelectedIndex = 1
        Dim fldflags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        DirectCast(GetType(frmpaperconf).GetField("txtsec", fldflags).GetValue(frmconf), TextBox())(1).Text = "B"
        DirectCast(GetType(frmpaperconf).GetField("txtnumques", fldflags).GetValue(frmconf), TextBox())(1).Text = "1"
        Assert.Contains("Exam configuration updated", CloseDialogs(Sub() frmconf.butupdateandclose.PerformClick()))
        Using client As New WebClient()
            Assert.Contains("<qid>2</qid>", client.DownloadString(Modcon.gserverurl & "/" & strfolder & "/exampapersecbitconf.xml"))
        End Using
    End Sub

    ' Generate Question Paper (ModPPE, as the paper exam's export runs it): the configured paper with the server's
    ' questions as <exam>_questpaper.html, and frmgenquespdf turns it into <exam>_questpaper.pdf.
    <Fact>
    Public Sub GenerateQuestionPaperWritesItsHtmlAndPdf()
        Dim stradmin As String = NewPaperAuthor()
        Dim strfolder As String = "User" & stradmin & "_" & strexam
        UploadPaperConf(strfolder, "<Secbits><bitind>1</bitind><secname>A</secname><secslno>1</secslno><qid>1</qid><qname>State Newton's first law.</qname><noofbits>0</noofbits><bittitle>NA</bittitle></Secbits>" &
            "<Secbits><bitind>2</bitind><secname>A</secname><secslno>2</secslno><qid>2</qid><qname>Name the three states of matter.</qname><noofbits>0</noofbits><bittitle>NA</bittitle></Secbits>")
        Directory.CreateDirectory(Path.Combine(App_path(), strfolder))

        CloseDialogs(Sub() ModPPE.add_PPEconfto_file(strfolder))

        Dim strpaper As String = File.ReadAllText(Path.Combine(App_path(), strfolder, strexam & "_questpaper.html"))
        Assert.Contains("<td align=""center"">Job Midterm</td>", strpaper)
        Assert.Contains("Time : 1 hrs 30 Mins", strpaper)
        Assert.Contains("<b>Part A</b>", strpaper)
        Assert.Contains("1. State Newton's first law.", strpaper)
        Assert.Contains("2. Name the three states of matter.", strpaper)
        Dim strpdf As String = File.ReadAllText(Path.Combine(App_path(), strfolder, strexam & "_questpaper.pdf"))
        Assert.StartsWith("%PDF", strpdf)
        Assert.Contains("Name the three states of matter.", strpdf)
    End Sub

    ' The three files frmpaperconf saves (Update & Close), as it writes them: one section A of two questions, with
    ' strbitrows as its sub-question rows.
    Private Sub UploadPaperConf(ByVal strfolder As String, ByVal strbitrows As String)
        FtpUpload(strfolder & "/exampaperconf.xml", Text.Encoding.UTF8.GetBytes("<DocumentElement><ExamDet><examname>" & strexam & "</examname>" &
            "<classtitle>Grade 9</classtitle><examtitle>Job Midterm</examtitle><maxmarks>4</maxmarks><maxtime>90</maxtime><mintime>0</mintime>" &
            "<passperc>40</passperc><noofsec>1</noofsec><instructions>Answer all questions.</instructions><subject>Physics</subject></ExamDet></DocumentElement>"))
        FtpUpload(strfolder & "/exampapersecconf.xml", Text.Encoding.UTF8.GetBytes("<DocumentElement><Sections><secind>1</secind><secname>A</secname>" &
            "<noofques>2</noofques><noofsec>1</noofsec><bitsenabled>no</bitsenabled></Sections></DocumentElement>"))
        FtpUpload(strfolder & "/exampapersecbitconf.xml", Text.Encoding.UTF8.GetBytes("<DocumentElement>" & strbitrows & "</DocumentElement>"))
    End Sub
End Class

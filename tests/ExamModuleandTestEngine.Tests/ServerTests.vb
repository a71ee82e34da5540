Imports System.Net

' The program's server calls that need no window, against the running server stand-in (stubs/server/start.sh, which
' CI runs before the tests). Each test starts from an admin, an author and an exam of its own, made with the calls
' start.sh makes, so that no test reads what another one made.
<Collection("Program globals")>
Public Class ServerTests
    ''' <summary>
    ''' Eight hex characters of a new GUID; xUnit builds a new instance for each test, so every test
    ''' gets mail addresses, and therefore accounts, that no other test has used, and its counts
    ''' start from zero.
    ''' </summary>
    Private ReadOnly strtag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly stradminmail As String = "srvadmin" & strtag & "@examserver.test"
    Private ReadOnly strexam As String = "Srv Exam"
    ''' <summary>
    ''' The ids that Register returns are the raw response bodies of the lookup ops, and the Post
    ''' calls below pass them on as candidateid and adminid.
    ''' </summary>
    Private ReadOnly stradmin As String
    Private ReadOnly strauthor As String

    Public Sub New()
        ' As frmmain's mode-2 start: the login's connection limit, the server of config.inc, then "email#2#id".
        ServicePointManager.DefaultConnectionLimit = 9999
        ' This runs before the first Post, because Post and Register address every call to
        ' Modcon.gserverurl.
        Assert.True(frmadmin.check_configfileexists())
        stradmin = Register(stradminmail, Nothing)
        ' The author is registered under the admin's id, so stradmin is the author's only admin
        ' until DesktopLoginTellsAnAuthorOfSeveralAdmins adds a second one.
        strauthor = Register("srvauthor" & strtag & "@examserver.test", stradmin)
        Post("AuthorCreatedb.php", "op=1", "candidateid=" & stradmin, "examname=" & strexam, "examnumber=1", "authname=Srv Admin")
        Post("AuthorOperations.php", "op=3", "candidateid=" & stradmin, "authid=" & strauthor, "examname=" & strexam, "examtype=Online")
        Post("AuthorExamOperations.php", "op=1", "candidateid=" & stradmin, "examname=" & strexam, "as=1", "category=Srv Cat",
             "categorymin=0", "categorypass=0", "categorymust=0")
        ' The program's server helpers read the signed-in user from these Modcon globals rather
        ' than from parameters, so they are set before any helper is called.
        Modcon.gstremailid = "srvauthor" & strtag & "@examserver.test"
        Modcon.gstrmode = "2"
        Modcon.gstrcandid = strauthor
        ' As the hub does before a job: the author's admin (procto_extractadmin_details keeps the id), the FTP login.
        Modcon.gstradminid = Split(modexportexam.fetch_adminid_forauthor(), "#")(0)
        Modcon.gfoldername = strexam
        ' FtpUpload signs in with Modcon.gstrserusername and gstrserpasswd, so this must run
        ' before any upload.
        modexportexam.checkfor_ftploginfile()
    End Sub

    ' An admin (no admin given) or an author of stradmin, through the register ops; returns the account's id.
    Private Shared Function Register(ByVal strmail As String, ByVal stradmin As String) As String
        If stradmin Is Nothing Then
            Post("desktop_login.php", "op=1", "fname=Srv", "lname=Admin", "uemail=" & strmail, "pwd=pw", "dlink=" & Modcon.gserverurl)
            Return Post("AuthorCreatedb.php", "op=5", "uemail=" & strmail)
        End If
        Post("AuthorOperations.php", "op=1", "candidateid=" & stradmin, "authfirstname=Srv", "authlastname=Author", "authemailid=" & strmail,
             "authpasswd=pw", "dlink=" & Modcon.gserverurl, "type=auth", "examiner=Yes")
        Return Post("AuthorCreatedb.php", "op=6", "uemail=" & strmail)
    End Function

    <Fact>
    Public Sub DesktopLoginTellsAnAuthorOfSeveralAdmins()
        ' At first the author has only stradmin as an admin.
        Assert.False(modexportexam.check_author_multipleadmin())
        ' This registers a second admin, then the same author mail again under that admin, so the
        ' mail now belongs to two admins.
        Register(Modcon.gstremailid, Register("srvadmin2" & strtag & "@examserver.test", Nothing))
        Assert.True(modexportexam.check_author_multipleadmin())
        ' A mail the server never saw counts as having no several admins.
        Modcon.gstremailid = "srvnobody" & strtag & "@examserver.test"
        Assert.False(modexportexam.check_author_multipleadmin())
    End Sub

    <Fact>
    Public Sub AuthorOperationsNameTheAdminAndCountTheAuthors()
        Assert.Equal(stradmin & "#Srv Admin", modexportexam.fetch_adminid_forauthor())
        Assert.Equal(stradmin & "#Srv Admin", modexportexam.fetch_adminid(stradminmail, ""))
        ' For an unknown mail the answer is "1", with no "#name" part.
        Assert.Equal("1", modexportexam.fetch_adminid("srvnobody" & strtag & "@examserver.test", ""))
        ' The author made in the constructor is the only one, and no supervisor was ever added.
        Assert.Equal(1, Modcon.functoret_noofauthors())
        Assert.Equal(0, Modcon.functoret_numofsupervisors())
    End Sub

    <Fact>
    Public Sub CandOperationsCountClassesAndCandidates()
        Assert.Equal(0, Modcon.functoret_groupcount())
        Assert.Equal(0, Modcon.functoretcandidate_count())
        ' The author acts for the admin here (as=2 with adminid). op=9 adds a class and op=1 adds
        ' a candidate, which moves each count from 0 to 1.
        Post("AuthorCandOperations.php", "op=9", "candidateid=" & strauthor, "groupname=Srv Class", "as=2", "adminid=" & stradmin)
        Post("AuthorCandOperations.php", "op=1", "candidateid=" & strauthor, "candname=Srv Cand", "candemailid=srvcand@example.com",
             "candpasswd=pw", "userid=c1", "candprofpic=NA", "as=2", "adminid=" & stradmin)
        Assert.Equal(1, Modcon.functoret_groupcount())
        Assert.Equal(1, Modcon.functoretcandidate_count())
    End Sub

    <Fact>
    Public Sub OpScriptCountsTheSectionsOfAClassAndTheGroupsOfASection()
        Post("AuthorCandOperations.php", "op=9", "candidateid=" & strauthor, "groupname=Srv Class", "as=2", "adminid=" & stradmin)
        Assert.Equal(0, Modcon.functoret_seccount("Srv Class"))
        ' A class that does not exist also counts 0 sections rather than failing.
        Assert.Equal(0, Modcon.functoret_seccount("Srv No Class"))
        Post("AuthorOpScript.php", "op=1", "candidateid=" & strauthor, "groupname=Srv Class", "sectionname=Srv Section", "as=2", "adminid=" & stradmin)
        Assert.Equal(1, Modcon.functoret_seccount("Srv Class"))
        ' The new section has no groups until op=2 adds one.
        Assert.Equal(0, Modcon.functoret_subgroupcount("Srv Class", "Srv Section"))
        Post("AuthorOpScript.php", "op=2", "candidateid=" & strauthor, "groupname=Srv Class", "sectionname=Srv Section",
             "subsectionname=Srv Group", "as=2", "adminid=" & stradmin)
        Assert.Equal(1, Modcon.functoret_subgroupcount("Srv Class", "Srv Section"))
    End Sub

    <Fact>
    Public Sub ExamOperationsCountCategoriesAndNameTheExamsAdmin()
        ' The 1 is the category that the constructor added.
        Assert.Equal(1, Modcon.functoret_catcount())
        Assert.Equal(0, Modcon.functoret_subcatcount("Srv Cat"))
        Post("AuthorExamOperations.php", "op=17", "candidateid=" & strauthor, "examname=" & strexam, "as=2", "adminid=" & stradmin,
             "category=Srv Cat", "subcategory=Srv Sub", "subcategorymin=0", "subcategorypass=0", "subcategorymust=0")
        Assert.Equal(1, Modcon.functoret_subcatcount("Srv Cat"))
        Assert.Equal(stradmin, modexportexam.fetchingadminid())
    End Sub

    ' A test module is a text file put into the exam's subtests folder by FTP; op=21 lists them in SubTests.xml.
    <Fact>
    Public Sub UploadedTestModuleIsCounted()
        Try
            Assert.Equal(0, modexportexam.functoret_subtestcount(strexam))
            ' The file goes to the folder "User<adminid>_<examname>/subtests/", and its only
            ' content is the module's name line.
            FtpUpload("User" & stradmin & "_" & strexam & "/subtests/Srv Mod.txt", Text.Encoding.UTF8.GetBytes("SubExamName: Srv Mod"))
            Assert.Equal(1, modexportexam.functoret_subtestcount(strexam))
        Finally
            ' The count leaves SubTests.xml in App_path, so it is removed even when an assert
            ' fails.
            File.Delete(Path.Combine(Modcon.App_path(), "SubTests.xml"))
        End Try
    End Sub

    ' PaperExamScripts.php op=4 is what start.sh adds its questions with.
    <Fact>
    Public Sub ImportExportWritesTheExamCsvFilesThatAreDownloaded()
        Post("PaperExamScripts.php", "as=1", "op=4", "candidateid=" & stradmin, "examname=" & strexam, "qname=Is 7 prime, or not?",
             "qtype=S", "subqtype=NA", "dlevel=NA", "exhibit=NA", "grade=1", "catid=Srv Cat", "expln=NA", "subcatid=NA")
        Dim strcsvs() As String = {"Questions.csv", "Answers.csv", "FillNBlankType1.csv", "DragNDropType1.csv", "Categories.csv",
            "SubCategories.csv", "Cand_Details.csv", "group_details.csv", "section_details.csv", "subsection_details.csv", "Tbl_Examgrouplink.csv"}
        Try
            modexportexam.procto_sendexamdetailsto_fetchcsvfile()
            ' The question's name is quoted because it holds a comma. Its id is 1 because it is
            ' the first question of this test's fresh exam.
            Assert.Contains("1,""Is 7 prime, or not?"",NA,S,", File.ReadAllText(Path.Combine(Modcon.App_path(), "Questions.csv")))
            ' This is the constructor's category, written with its zero min, pass and must values.
            Assert.Contains("1,Srv Cat,0,0,0", File.ReadAllText(Path.Combine(Modcon.App_path(), "Categories.csv")))
            ' Each file name is the assert's message, so a failure names the missing CSV.
            Assert.All(strcsvs, Sub(f) Assert.True(File.Exists(Path.Combine(Modcon.App_path(), f)), f))
        Finally
            For Each strcsv In strcsvs
                File.Delete(Path.Combine(Modcon.App_path(), strcsv))
            Next
        End Try
    End Sub

    <Fact>
    Public Sub PaperExamScriptsWriteTheQuestionPreviewThatIsDownloaded()
        Post("PaperExamScripts.php", "as=1", "op=4", "candidateid=" & stradmin, "examname=" & strexam, "qname=Name a prime.",
             "qtype=S", "subqtype=NA", "dlevel=NA", "exhibit=NA", "grade=1", "catid=Srv Cat", "expln=NA", "subcatid=NA")
        Dim strpreview As String = Path.Combine(Modcon.App_path(), "Preview.xml")
        Try
            ' Question id 1 is the one just added, since the exam is new to this test.
            ModPPE.proto_sendqid_toserver(1)
            Assert.Contains("<QName>Name a prime.</QName>", File.ReadAllText(strpreview))
        Finally
            File.Delete(strpreview)
        End Try
    End Sub
End Class

Imports System.Net
Imports System.Text
Imports System.Windows.Forms

' Forms of one process share Mono's WinForms driver, so these run apart from the other tests.
<CollectionDefinition("ExamRun", DisableParallelization:=True)>
Public Class ExamRunCollection
End Class

' The server bank's screens (frmauthorpenpaper's category, review and duplicate jobs) and the exam run
' (frmselnumques -> frmExam), against the server stand-in that stubs/server/start.sh starts and sets up.
<Collection("ExamRun")>
Public Class ExamRunTests

    ' The program's server settings as start.sh writes them (config.inc, Base64 lines: 2 FTP user,
    ' 3 FTP password, 5 server URL); the admin works on his own exam strexam (mode "1", as=1). The
    ' connection limit is raised as frmmain raises it for the session.
    Private Shared Sub procto_openexam(ByVal strexam As String)
        ' The limit is raised before any WebClient request of the session is made.
        ServicePointManager.DefaultConnectionLimit = 9999
        Dim strlines() As String = File.ReadAllLines(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ExamModuleandTestEngine", "config.inc"))
        Modcon.gserverurl = Encoding.UTF8.GetString(Convert.FromBase64String(strlines(4)))
        Modcon.gstrserusername = Encoding.UTF8.GetString(Convert.FromBase64String(strlines(1)))
        Modcon.gstrserpasswd = Encoding.UTF8.GetString(Convert.FromBase64String(strlines(2)))
        Modcon.gstrmode = "1"
        ' The candidate id must be set before the exam's posts because functoret_reply adds
        ' gstrcandid to each one. Before this call it still sends whatever value gstrcandid held.
        Modcon.gstrcandid = functoret_reply("AuthorCreatedb.php", "op=5&uemail=admin@examserver.test")
        ' gfoldername is sent as examname in every later post, so it is set before them.
        Modcon.gfoldername = strexam
        Modcon.gblnpreview = False
        functoret_reply("PaperExamScripts.php", "op=1&examnumber=7&authname=Admin&as=1")
        ' The loop ends only when op=2 answers "0". Each op=10 in between must answer "5", or the
        ' test fails here instead of going round forever on an unexpected reply.
        Do While functoret_reply("AuthorExamPreview.php", "op=2&as=1") <> "0"
            Assert.Equal("5", functoret_reply("PaperExamScripts.php", "op=10&startqid=1&as=1"))
        Loop
        ' The posts that save questions send catid=General, which names the category added here.
        functoret_reply("AuthorExamOperations.php", "op=1&as=1&category=General&categorymin=10&categorypass=5&categorymust=0")
    End Sub

    ' A post to the server as the program sends it, with the candidate and exam of procto_openexam.
    Private Shared Function functoret_reply(ByVal strpage As String, ByVal strpost As String) As String
        ' Each call posts form data and returns the reply body as text. The candidateid and
        ' examname of the current globals are appended to every post.
        Using client As New WebClient()
            client.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            Return client.UploadString(Modcon.gserverurl & "/" & strpage, strpost & "&candidateid=" & Modcon.gstrcandid & "&examname=" & Modcon.gfoldername)
        End Using
    End Function

    Private Shared Function functoret_openform(Of T As Form)() As T
        ' Single throws unless exactly one undisposed form of type T is open, so a form that
        ' failed to open, or that opened twice, fails the test here.
        Return Application.OpenForms.OfType(Of T)().Single(Function(frm) Not frm.IsDisposed)
    End Function

    <Fact>
    Public Sub ExamRunShowsEachTypeOfTheServerBankAndShowAnswerMarksTheRightOptions()
        ' Six questions are saved below, of types S, M, HT, PDF, FB1 and DT2, in the order the
        ' exam shows them.
        procto_openexam("RunExam")
        ' As the program saves them: the restore's MCQ, fill-in-blank and drag-drop ops, the HTML and PDF editors' op.
        functoret_reply("AuthorExamOperations.php", "op=5&as=1&qname=Which planet is the largest?&difflevel=NA&qtype=S&exhibit=NA&grade=1&catid=General&expln=NA&subcatid=NA&subqtype=NA&ans1=Mars&ans2=Jupiter&ans3=Venus&ans4=NA&ans5=NA&ans6=NA&c1=0&c2=1&c3=0&c4=0&c5=0&c6=0")
        functoret_reply("AuthorExamOperations.php", "op=5&as=1&qname=Which are prime?&difflevel=NA&qtype=M&exhibit=NA&grade=1&catid=General&expln=NA&subcatid=NA&subqtype=NA&ans1=2&ans2=4&ans3=7&ans4=9&ans5=NA&ans6=NA&c1=1&c2=0&c3=1&c4=0&c5=0&c6=0")
        functoret_reply("PaperExamScripts.php", "as=1&op=4&qname=<p>The formula of <b>water</b>?</p>&qtype=HT&exhibit=NA&grade=1&catid=General&expln=NA&subcatid=NA&subqtype=NA&dlevel=NA")
        functoret_reply("PaperExamScripts.php", "as=1&op=4&qname=runques.pdf&qtype=PDF&exhibit=NA&grade=1&catid=General&expln=NA&subcatid=NA&subqtype=NA&dlevel=NA")
        functoret_reply("AuthorExamOperations.php", "op=29&as=1&qname=Water boils at ******** and freezes at ********&difflevel=NA&qtype=FB1&exhibit=NA&grade=1&catid=General&expln=NA&subcatid=NA&subqtype=NA&ans1=100&ans2=0&c1=1&c2=1")
        functoret_reply("AuthorExamOperations.php", "op=31&as=1&qname=Match the sounds&difflevel=NA&qtype=DT2&exhibit=NA&grade=1&catid=General&expln=NA&subcatid=NA&subqtype=NA&ques1=Dog&ques2=Cat&ans1=Bark&ans2=Meow&qv1=1&qv2=1&av1=1&av2=1&cor1=1&cor2=1")
        ' The PDF question's file is uploaded with the FTP credentials to the User<candid>_<exam>
        ' folder, with only enough bytes to be a PDF.
        Using client As New WebClient()
            client.Credentials = New NetworkCredential(Modcon.gstrserusername, Modcon.gstrserpasswd)
            client.UploadData(modexportexam.functoretfinalftppath() & "/User" & Modcon.gstrcandid & "_" & Modcon.gfoldername & "/runques.pdf",
                              Encoding.ASCII.GetBytes("%PDF-1.4" & vbLf & "1 0 obj <</Type /Page>> endobj" & vbLf & "%%EOF"))
        End Using

        ' Preview is set before the dialog opens, and it must be False again once frmExam has
        ' closed.
        Modcon.gblnpreview = True
        Dim frmselect As New frmselnumques("online")
        frmselect.Show()
        ' 6 is the count of questions saved above.
        Assert.Equal("6", frmselect.txtnoofques.Text)
        CloseDialogs(Sub() frmselect.butnext.PerformClick())
        ' The exam opened, so the dialog is closed, not left on screen beside it.
        Assert.False(frmselect.Visible)
        Dim frmrun As frmExam = functoret_openform(Of frmExam)()
        Try
            ' The first question is the single-answer one, shown as "1 of 6".
            Assert.Equal("1 of 6", frmrun.lblqidslno.Text)
            Assert.Equal("Which planet is the largest?", Modcon.lblmcsaques.Text)
            frmrun.butshowans.PerformClick()
            ' Only ans1 to ans3 were given, so there are three options, and only Jupiter, with
            ' c2=1, is checked.
            Assert.Equal({False, True, False}, Modcon.rdomcsa.Select(Function(rdo) rdo.Checked))

            frmrun.butnext.PerformClick()
            ' Four options were given. Showing the answer checks 2 and 7, whose c flags were 1.
            Assert.Equal(4, Modcon.chkmcma.Length)
            frmrun.butshowans.PerformClick()
            Assert.Equal({True, False, True, False}, Modcon.chkmcma.Select(Function(chk) chk.Checked))

            frmrun.butnext.PerformClick()
            Assert.True(frmrun.WebBrowser1.Visible)
            ' The HTML question is written to testexpln.html under App_path() and shown in
            ' WebBrowser1.
            Assert.Contains("The formula of <b>water</b>?", File.ReadAllText(Path.Combine(Modcon.App_path(), "testexpln.html")))

            frmrun.butnext.PerformClick()
            ' The PDF question shows the viewer and hides the browser used by the previous
            ' question.
            Assert.True(frmrun.PdfViewerControl1.Visible)
            Assert.False(frmrun.WebBrowser1.Visible)

            frmrun.butnext.PerformClick()
            ' The two "********" markers give two answer boxes, which Show Answer fills with 100
            ' and 0.
            Assert.Equal(2, Modcon.txtfillans.Length)
            frmrun.butshowans.PerformClick()
            Assert.Equal({"100", "0"}, Modcon.txtfillans.Select(Function(txt) txt.Text))

            frmrun.butnext.PerformClick()
            ' Only the first ten labels are looked at, and of these only the visible ones hold the
            ' question's items.
            Assert.Equal({"Dog", "Cat"}, Modcon.lbldragtype2qus.Take(10).Where(Function(lbl) lbl.Visible).Select(Function(lbl) lbl.Text))
            frmrun.butshowans.PerformClick()
            ' Both matched answers are shown in PaleGreen after Show Answer.
            Assert.Equal(2, Modcon.lbldragtype2ans.Take(10).Count(Function(lbl) lbl.Visible And lbl.BackColor = Drawing.Color.PaleGreen))

            frmrun.butprev.PerformClick()
            ' Going back to question 5 leaves its boxes empty, so the answers shown earlier are
            ' not kept.
            Assert.Equal("5 of 6", frmrun.lblqidslno.Text)
            Assert.Equal("", Modcon.txtfillans(0).Text)
        Finally
            ' The exam form is closed even when an assert fails, so the Single lookup in later
            ' tests does not find it.
            frmrun.Close()
            frmselect.Dispose()
        End Try
        Assert.False(Modcon.gblnpreview)
    End Sub

    <Fact>
    Public Sub CategoryAndSubcategoryAddedThroughFrmcategoryAreListed()
        procto_openexam("RunCategories")
        ' The name carries the time down to milliseconds, so repeated runs add a category the
        ' server does not have yet.
        Dim strcategory As String = "Cat " & DateTime.Now.ToString("HHmmssfff")
        Using frmcat As New frmcategory()
            frmcat.Show()
            frmcat.txtcategory.Text = strcategory
            frmcat.txtcatmaxscore.Text = "20"
            CloseDialogs(Sub() frmcat.butaddcat.PerformClick())
            Assert.Contains(strcategory, frmcat.lstcategory.Items.Cast(Of String)())
            ' After the add, the new category is also the one chosen in cbocategory, and the
            ' subcategory is added under it.
            Assert.Equal(strcategory, frmcat.cbocategory.Text)
            frmcat.txtsubcategory.Text = "Sub one"
            CloseDialogs(Sub() frmcat.butaddsubcat.PerformClick())
            Assert.Equal({"Sub one"}, frmcat.lstsubcategory.Items.Cast(Of String)())
            ' A name already listed is not sent again, and the list stays as it was.
            frmcat.txtcategory.Text = strcategory.ToUpper()
            CloseDialogs(Sub() frmcat.butaddcat.PerformClick())
            Assert.Equal(1, frmcat.lstcategory.Items.Cast(Of String)().Count(Function(str) str.ToUpper() = strcategory.ToUpper()))
        End Using
        ' op=4 answers with the category names, each followed by "#".
        Assert.Contains(strcategory & "#", functoret_reply("AuthorExamOperations.php", "op=4&as=1"))
    End Sub

    <Fact>
    Public Sub DuplicatesAreDeletedAndTheFirstOfEachStays()
        procto_openexam("RunDuplicates")
        ' The third question differs from the first only in case, and the fourth matches the first
        ' exactly.
        For Each strques As String In {"Name the largest planet.", "Explain why the sky is blue.", "name the LARGEST planet.", "Name the largest planet."}
            functoret_reply("PaperExamScripts.php", "as=1&op=4&qname=" & strques & "&qtype=S&exhibit=NA&grade=1&catid=General&expln=NA&subcatid=NA&subqtype=NA&dlevel=NA")
        Next
        Using frmdup As New frmremoveduplicateques("PPE")
            frmdup.Show()
            ' Ids 3 and 4 are listed as duplicates, so case is ignored and question 1, the first
            ' of the three, is kept.
            Assert.Equal({"3", "4"}, frmdup.dgduplicates.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CStr(row.Cells(0).Value)))
            CloseDialogs(Sub() frmdup.butdelete.PerformClick())
            ' After the delete the grid is empty and the delete button is disabled.
            Assert.Equal(0, frmdup.dgduplicates.Rows.Count)
            Assert.False(frmdup.butdelete.Enabled)
        End Using
        ' op=1 writes the bank to Questions.csv in the candidate's folder on the server.
        functoret_reply("AuthorImportExport.php", "op=1")
        Using client As New WebClient()
            ' Lines are split on CRLF or LF and the header is skipped. The second field is QName,
            ' which is safe to split on commas because no saved name holds one.
            Assert.Equal({"Name the largest planet.", "Explain why the sky is blue."},
                         client.DownloadString(Modcon.gserverurl & "/User" & Modcon.gstrcandid & "_" & Modcon.gfoldername & "/Questions.csv").Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Skip(1).Select(Function(strline) strline.Split(","c)(1)))
        End Using
    End Sub

    <Fact>
    Public Sub ReviewFromTheServerBankHubListsItsQuestions()
        procto_openexam("RunReview")
        For Each strques As String In {"First question", "Second question"}
            functoret_reply("PaperExamScripts.php", "as=1&op=4&qname=" & strques & "&qtype=S&exhibit=NA&grade=1&catid=General&expln=NA&subcatid=NA&subqtype=NA&dlevel=NA")
        Next
        Dim frmhub As New frmauthorpenpaper()
        ' Showing the hub goes through CloseDialogs.
        CloseDialogs(Sub() frmhub.Show())
        frmhub.butreview.PerformClick()
        Dim frmrev As frmreview = functoret_openform(Of frmreview)()
        Try
            ' The review grid lists both saved questions in id order, with the question text in
            ' the second cell.
            Assert.Equal({"1", "2"}, frmrev.dgreview.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CStr(row.Cells(0).Value)))
            Assert.Equal("Second question", frmrev.dgreview.Rows(1).Cells(1).Value)
            ' The delete button is not visible when review is opened from the hub.
            Assert.False(frmrev.butdelete.Visible)
        Finally
            frmrev.Dispose()
            frmhub.Dispose()
        End Try
    End Sub

End Class

Imports System.Data.SQLite
Imports System.Reflection
Imports System.Windows.Forms

' The local question bank: each editor's save path on an exam database, Frmauthor's preview in dllexampreview, the
' renumbering after a delete and frmhtmleditor's file. The forms run in this process on the Modcon globals, as
' the program runs them; the rows are read back from the exam's database file with SQLite.
<Collection("Program globals")>
Public Class LocalBankTests
    Implements IDisposable

    Private ReadOnly strexam As String = "banktest_" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly answerer As New DialogAnswerer()

    ' An exam folder holds a copy of the template database (what procto_createfolder_andcopyfiles copies), opened
    ' on con as frmeditexam opens it, with one category.
    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Modcon.App_path(), strexam))
        File.Copy(Path.Combine(Modcon.App_path(), "imagefiles", "author_db.mdb"), DbPath())
        Execute("insert into Categories([Index],CatName) values(1,'General')")
        Modcon.gfoldername = strexam
        Modcon.procto_accdatabase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        Modcon.Close_DB_Con()
        Directory.Delete(Path.Combine(Modcon.App_path(), strexam), True)
    End Sub

    <Fact>
    Public Sub SingleAnswerEditorSavesQuestionAndChoices()
        Using frm As frmmcsa = OpenEditor(Of frmmcsa)("S")
            frm.txtquestion.Text = "Which planet is red?"
            Choices(frm, "txtans", "chkans", {"Venus", "Mars"}, {1})
            frm.butsave.PerformClick()
        End Using
        Assert.Equal({"1|S|Which planet is red?"}, Rows("select QId,QType,QName from Questions"))
        Assert.Equal({"1|Venus|False|1", "2|Mars|True|1"}, Rows("select [Index],Answer,CorrectAns,QId from Answers order by [Index]"))
    End Sub

    <Theory>
    <InlineData("S", 2, "Please select one correct answer")>
    <InlineData("M", 1, "Please Select Another Correct Answer")>
    Public Sub McsaEditorRefusesAWrongNumberOfCorrectAnswers(ByVal strqtype As String, ByVal intticks As Integer, ByVal strmessage As String)
        Using frm As frmmcsa = OpenEditor(Of frmmcsa)(strqtype)
            frm.txtquestion.Text = "Pick"
            Choices(frm, "txtans", "chkans", {"a", "b", "c"}, Enumerable.Range(0, intticks).ToArray())
            frm.butsave.PerformClick()
        End Using
        Assert.Contains(strmessage, answerer.Messages)
        Assert.Empty(Rows("select QId from Questions"))
    End Sub

    <Fact>
    Public Sub FillInTheBlankEditorSavesBlanksAndAnswers()
        Using frm As Frmfillinblanktypeques = OpenEditor(Of Frmfillinblanktypeques)("FB1")
            frm.rtxtquest.Text = "Paris is in **."
            frm.cmdAnswer.PerformClick()
            Field(Of TextBox())(frm, "txtansopt")(0).Text = "France"
            frm.butsave.PerformClick()
        End Using
        Assert.Equal({"1|FB1|Paris is in  ********."}, Rows("select QId,QType,QName from Questions"))
        Assert.Equal({"1|France|1"}, Rows("select AnsSrNo,Answer,QID from FillNBlankType1 where AnsCtlVisible=1"))
        ' Opened again to edit, the question shows its blanks as they were typed.
        Modcon.gstrevent = "e"
        Using frm As New Frmfillinblanktypeques
            frm.Show()
            Assert.Equal("Paris is in **.", frm.rtxtquest.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TestletEditorSavesScenarioWithItsSubQuestions()
        Using frm As frmtestlet = OpenEditor(Of frmtestlet)("TL")
            frm.txtscqus.Text = "Scenario"
            frm.txtnosubqus.Text = "2"
            Invoke(frm, "txtnosubqus_Leave", frm.txtnosubqus, EventArgs.Empty)
            For Each strsub In {"First", "Second"}
                frm.optsingans.Checked = True
                frm.txtscsubqus.Text = strsub
                Choices(frm, "txtans", "chkans", {"a", "b", "c", "d"}, {0})
                frm.butsave.PerformClick()
            Next
        End Using
        Assert.Equal({"1|TL"}, Rows("select QId,QType from Questions"))
        Assert.Equal({"1|Scenario|2"}, Rows("select Qid,ScQname,NoofQus from Testlet_ScmQus"))
        Assert.Equal({"1|First|S|1", "2|Second|S|1"}, Rows("select SubQid,SubQname,SubQtype,Qid from Testlet_ScsubQus order by SubQid"))
        Assert.Equal(8, Rows("select AnsId from Testlet_ScAns where Qid=1").Length)
    End Sub

    <Fact>
    Public Sub ImageDragAndDropEditorSavesAnswersAndPlaces()
        Using frm As frmimagedragndrop = OpenEditor(Of frmimagedragndrop)("DT1")
            frm.txtquestion.Text = "Label the picture"
            frm.txtExhibitPath.Text = "map.png"
            answerer.Inputs.Enqueue("1")
            answerer.Inputs.Enqueue("2")
            frm.butenter.PerformClick()
            Choices(frm, "txtans", Nothing, {"North", "South"}, {})
            frm.butsave.PerformClick()
        End Using
        Assert.Equal({"1|DT1"}, Rows("select QId,QType from Questions"))
        Assert.Equal({"1|North|1", "2|South|0"}, Rows("select AnsSrNo,Answer,Dispcoranssrno from DragDropType1 where AnsCtlVisible=1 order by AnsSrNo"))
        Assert.Equal(1, Rows("select CtlName from Coordinates where CtlVisible=1 and CtlType='Label'").Length)
        Assert.Equal({"map.png|Label the picture"}, Rows("select ImgPathType1,QName from Type1ImagePath where QID=1"))
    End Sub

    ' A question whose first answer box is hidden, so its shown answers are numbered 2 to 4: the drag-and-drop
    ' form of the exam run and the preview's each shuffle them among themselves and show all three.
    <Fact>
    Public Sub ImageDragAndDropShufflesAnswersNumberedFromTwo()
        Execute("insert into DragDropType1(AnsSrNo,AnsCtlVisible,Answer,Qid) values(1,0,'',1),(2,1,'North',1),(3,1,'South',1),(4,1,'West',1)")
        Modcon.gintqid = 1
        dllexampreview.Modcon.gintqid = 1
        dllexampreview.Modcon.gfoldername = strexam
        dllexampreview.Modcon.procto_accdatabase()
        Try
            For Each frm As Form In {New frmdraganddropimage(), New dllexampreview.frmdraganddropimage()}
                Execute("update DragDropType1 set AnsRnd=0")
                ' On its own thread, so that a shuffle that never ends fails the test instead of hanging it.
                Dim thrshuffle As New Threading.Thread(Sub() Invoke(frm, "dispdragtypeansoption")) With {.IsBackground = True}
                thrshuffle.Start()
                Assert.True(thrshuffle.Join(TimeSpan.FromSeconds(30)), frm.GetType().FullName & " never finished its shuffle")
                Assert.Equal({"2", "3", "4"}, Rows("select AnsRnd from DragDropType1 where AnsCtlVisible=1 order by AnsRnd"))
                Assert.Equal({"North", "South", "West"}, Field(Of Label())(frm, "lbldragtype1ansoption").Take(12).Select(Function(lbl) lbl.Text).Where(Function(str) str <> "").OrderBy(Function(str) str))
                frm.Dispose()
            Next
        Finally
            dllexampreview.Modcon.Close_DB_Con()
        End Try
    End Sub

    ' Opened again from the review list and saved, the question keeps its tick on the row that had it.
    <Fact>
    Public Sub MatchingEditorSavesPairsAndCorrectTicks()
        Using frm As frmdragndropmatchtype1 = OpenEditor(Of frmdragndropmatchtype1)("DT2")
            frm.txtquestion.Text = "Match"
            answerer.Inputs.Enqueue("2")
            answerer.Inputs.Enqueue("2")
            frm.butenter.PerformClick()
            Choices(frm, "txtques", "chkanscor", {"cat", "dog"}, {1})
            Choices(frm, "txtans", Nothing, {"meow", "woof"}, {})
            frm.butsave.PerformClick()
        End Using
        Assert.Equal({"1|DT2"}, Rows("select QId,QType from Questions"))
        Assert.Equal({"1|cat|meow|False", "2|dog|woof|True"}, Rows("select AnsSrno,Question,Answer,AnsCor from DragNDrop where Qid=1 and Quesctlvisible=1 order by AnsSrno"))
        Modcon.gstrevent = "r"
        Modcon.gintqid = 1
        Using frm As New frmdragndropmatchtype1
            frm.Show()
            frm.butsave.PerformClick()
        End Using
        Assert.Equal({"1|cat|meow|False", "2|dog|woof|True"}, Rows("select AnsSrno,Question,Answer,AnsCor from DragNDrop where Qid=1 and Quesctlvisible=1 order by AnsSrno"))
    End Sub

    <Fact>
    Public Sub OrderingEditorSavesQuestionAndAnswerBoxes()
        Using frm As frmdragndropmatchtype2 = OpenEditor(Of frmdragndropmatchtype2)("DT3")
            frm.txtquestion.Text = "Order"
            answerer.Inputs.Enqueue("2")
            answerer.Inputs.Enqueue("2")
            frm.butenter.PerformClick()
            Choices(frm, "txtques", Nothing, {"one", "two"}, {})
            Choices(frm, "txtans", Nothing, {"1", "2"}, {})
            frm.butsave.PerformClick()
        End Using
        Assert.Equal({"1|DT3"}, Rows("select QId,QType from Questions"))
        Assert.Equal({"1|one|1", "2|two|2", "3|NA|NA"}, Rows("select AnsInd,Question,Answer from DragNDrop1 where QId=1 and AnsInd<=3 order by AnsInd"))
        ' An Expert question whose Grade is not its level's default (the defaults changed after it was saved) keeps
        ' that Grade when it is opened again and saved.
        Execute("update Questions set Grade=9,DiffLevel='E' where QId=1")
        Modcon.gstrevent = "r"
        Modcon.gintqid = 1
        Using frm As New frmdragndropmatchtype2
            frm.Show()
            frm.butsave.PerformClick()
        End Using
        Assert.Equal({"9"}, Rows("select Grade from Questions where QId=1"))
    End Sub

    ' After a delete the editor shows the next question of its type, also when the deleted QId now belongs to a
    ' question of another type.
    <Fact>
    Public Sub OrderingEditorShowsTheNextQuestionAfterADelete()
        For Each strrow In {"1,'first','DT3'", "2,'other','S'", "3,'next','DT3'"}
            Execute("insert into Questions(QId,QName,QType,DiffLevel,ExhibitPath,Grade,CatInd,Expln) values(" & strrow & ",'B','NA',1,1,'NA')")
        Next
        Modcon.gstrevent = "e"
        Modcon.gstrqtype = "DT3"
        Using frm As New frmdragndropmatchtype2
            frm.Show()
            frm.butdelete.PerformClick()
            Assert.Equal("next", frm.txtquestion.Text)
        End Using
        Assert.Equal({"1|other", "2|next"}, Rows("select QId,QName from Questions order by QId"))
    End Sub

    ' The picture is picked through the editor's file dialog from another folder: it is copied into the exam folder,
    ' and the saved question shows it again when Edit/Delete opens it.
    <Fact>
    Public Sub HotspotEditorSavesPictureAndHotspotArea()
        Dim strpic As String = Path.Combine(Path.GetTempPath(), strexam & ".jpg")
        Using bmp As New Drawing.Bitmap(40, 30)
            bmp.Save(strpic, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Using frm As frmhotspot = OpenEditor(Of frmhotspot)("HS")
            frm.txtquestion.Text = "Click the door"
            answerer.Inputs.Enqueue(strpic)
            frm.butbrowsepic.PerformClick()
            frm.butsave.PerformClick()
        End Using
        File.Delete(strpic)
        Assert.Equal({"1|HS|Click the door"}, Rows("select QId,QType,QName from Questions"))
        Assert.Equal({"PictureBox|" & strexam & ".jpg", "Panel|NA"}, Rows("select CtlType,CtlPath from HSImgCoord where Qid=1"))
        Assert.True(File.Exists(Path.Combine(Modcon.App_path(), strexam, strexam & ".jpg")))
        Modcon.gstrevent = "r"
        Modcon.gintqid = 1
        Using frm As New frmhotspot
            frm.Show()
            Assert.Equal(New Drawing.Size(40, 30), frm.picmainimage.Image.Size)
        End Using
    End Sub

    ' The editor's Delete takes the question out and moves every later QId down by one in each table
    ' (Modcon.updatetableafterdelete), so the answers stay with their questions.
    <Fact>
    Public Sub DeleteMovesTheLaterQuestionsDown()
        For Each strques In {"first", "second", "third"}
            Using frm As frmmcsa = OpenEditor(Of frmmcsa)("S")
                frm.txtquestion.Text = strques
                Choices(frm, "txtans", "chkans", {strques & " a", strques & " b"}, {0})
                frm.butsave.PerformClick()
            End Using
        Next
        Modcon.gstrevent = "r"
        Modcon.gintqid = 2
        Using frm As New frmmcsa
            frm.Show()
            frm.butdelete.PerformClick()
        End Using
        Assert.Equal({"1|first", "2|third"}, Rows("select QId,QName from Questions order by QId"))
        Assert.Equal({"1|first a", "1|first b", "2|third a", "2|third b"}, Rows("select QId,Answer from Answers order by QId,[Index]"))
    End Sub

    ' Preview opens dllexampreview's frmexam on the exam: it shows the first question, and the exampreview.txt marker
    ' keeps a second preview from opening until the first one closes.
    <Fact>
    Public Sub PreviewShowsTheFirstQuestionInTheExamPreview()
        Using frm As frmmcsa = OpenEditor(Of frmmcsa)("S")
            frm.txtquestion.Text = "Which planet is red?"
            Choices(frm, "txtans", "chkans", {"Venus", "Mars"}, {1})
            frm.butsave.PerformClick()
        End Using
        Using hub As New Frmauthor
            hub.Show()
            hub.butpreview.PerformClick()
            Dim preview As Form = Application.OpenForms.OfType(Of dllexampreview.frmexam)().Single()
            Assert.Equal("Which planet is red?", dllexampreview.Modcon.lblmcsaques.Text)
            Assert.Equal({"Venus", "Mars"}, dllexampreview.Modcon.lblmcsaans.Select(Function(l) l.Text))
            hub.butpreview.PerformClick()
            Assert.Contains("Already opened", answerer.Messages)
            preview.Close()
            Assert.False(File.Exists(Modcon.App_path() & "\exampreview.txt"))
        End Using
    End Sub

    ' Windows sends the preview WM_SIZE (restored) at each step of dragging its border: a fill-in-the-blank question is
    ' laid out again at the new width, and what was typed in its boxes stays.
    <Fact>
    Public Sub PreviewKeepsTheTypedBlanksWhenResized()
        Using frm As Frmfillinblanktypeques = OpenEditor(Of Frmfillinblanktypeques)("FB1")
            frm.rtxtquest.Text = "Paris is in ** and Rome in **."
            frm.cmdAnswer.PerformClick()
            Field(Of TextBox())(frm, "txtansopt")(0).Text = "France"
            Field(Of TextBox())(frm, "txtansopt")(1).Text = "Italy"
            frm.butsave.PerformClick()
        End Using
        Using hub As New Frmauthor
            hub.Show()
            hub.butpreview.PerformClick()
            Dim preview As Form = Application.OpenForms.OfType(Of dllexampreview.frmexam)().Single()
            dllexampreview.Modcon.txtfillans(0).Text = "France"
            Invoke(preview, "WndProc", Message.Create(preview.Handle, 5, IntPtr.Zero, IntPtr.Zero))
            Dim strtexts As String() = dllexampreview.Modcon.txtfillans.Select(Function(txt) txt.Text).ToArray()
            preview.Close()
            Assert.Equal({"France", ""}, strtexts)
        End Using
    End Sub

    ' The caller deletes htmleditortxt.txt, shows the editor and reads the file back: OK writes the text, an
    ' empty text as <P></P>, and Cancel writes nothing, so the caller keeps its own text.
    <Fact>
    Public Sub HtmlEditorWritesTheTextItsCallerReadsBack()
        Dim strfile As String = Modcon.App_path() & "\" & "htmleditortxt.txt"
        For Each pair In {({"<P>old</P>", "<P>new</P>"}), ({"aq", ""})}
            File.Delete(strfile)
            Using frm As New frmhtmleditor(pair(0), "eq")
                frm.Show()
                Assert.Equal(If(pair(0) = "aq", "", pair(0)), frm.txthtml.Text)
                frm.txthtml.Text = pair(1)
                frm.butok.PerformClick()
            End Using
            Assert.Equal(If(pair(1) = "", "<P></P>", pair(1)), File.ReadAllText(strfile))
        Next
        File.Delete(strfile)
        Using frm As New frmhtmleditor("<P>old</P>", "eq")
            frm.Show()
            frm.txthtml.Text = "<P>changed</P>"
            frm.butcancel.PerformClick()
        End Using
        Assert.False(File.Exists(strfile))
    End Sub

    ' An editor opened to add a question (gstrevent "a") of the given type, as frminsert opens it.
    Private Function OpenEditor(Of T As {Form, New})(ByVal strqtype As String) As T
        Modcon.gstrevent = "a"
        Modcon.gstrqtype = strqtype
        Dim frm As New T
        frm.Show()
        Return frm
    End Function

    ' Types the choices into the editor's boxes (its own control array) and ticks the given ones.
    Private Shared Sub Choices(ByVal frm As Form, ByVal strboxes As String, ByVal strticks As String, ByVal strtexts As String(), ByVal intticked As Integer())
        Dim txtboxes As TextBox() = Field(Of TextBox())(frm, strboxes)
        For i = 0 To strtexts.Length - 1
            txtboxes(i).Text = strtexts(i)
        Next
        For Each i In intticked
            Field(Of CheckBox())(frm, strticks)(i).Checked = True
        Next
    End Sub

    Private Shared Function Field(Of T)(ByVal frm As Form, ByVal strname As String) As T
        Return CType(frm.GetType().GetField(strname, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), T)
    End Function

    Private Shared Sub Invoke(ByVal frm As Form, ByVal strhandler As String, ByVal ParamArray args As Object())
        frm.GetType().GetMethod(strhandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)
    End Sub

    Private Function DbPath() As String
        Return Path.Combine(Modcon.App_path(), strexam, "author_db.mdb")
    End Function

    Private Sub Execute(ByVal strsql As String)
        Using db As New SQLiteConnection("Data Source=" & DbPath()), cmd As New SQLiteCommand(strsql, db)
            db.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' Each row as its values joined with "|".
    Private Function Rows(ByVal strsql As String) As String()
        Dim lstrows As New List(Of String)
        Using db As New SQLiteConnection("Data Source=" & DbPath()), cmd As New SQLiteCommand(strsql, db)
            db.Open()
            Using reader = cmd.ExecuteReader()
                While reader.Read()
                    lstrows.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(i) Convert.ToString(reader.GetValue(i)))))
                End While
            End Using
        End Using
        Return lstrows.ToArray()
    End Function
End Class

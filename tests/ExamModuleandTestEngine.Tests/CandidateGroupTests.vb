' The candidate and class/group screens driven through their own buttons: mode 1 against the author database of the
' test output (imagefiles\author_db.mdb), mode 2 against the server stand-in (stubs/server, started by .ci/run).
' Needs DISPLAY. The screens' message boxes are answered by DialogAnswerer.
Public Class CandidateGroupTests
    Implements IDisposable

    ''' <summary>
    ''' Collects the texts of the message boxes the screens raise, which the tests read through
    ''' Messages. xUnit builds a new instance of this class for every test, so each test starts with
    ''' its own empty list.
    ''' </summary>
    Private ReadOnly answerer As New DialogAnswerer()

    ''' <summary>
    ''' Runs after every test. The answerer is disposed first, then every form still open, including
    ''' those the screens reopened themselves. The forms are copied to a list before the loop
    ''' because disposing a shown form takes it out of Application.OpenForms, and that collection
    ''' must not change while it is being enumerated.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        ' The screens open the hub or the list again when they finish; nothing else is wanted here.
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            frm.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Gives the last form of type T in Application.OpenForms, which the tests take as the screen a
    ''' click has just opened. With no such form open, Last throws InvalidOperationException and the
    ''' test fails there.
    ''' </summary>
    Private Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).Last()
    End Function

    ''' <summary>
    ''' Leaves exactly one row selected: the selection is cleared, then the first row whose cell in
    ''' column intcol reads strvalue is selected, so the edit or delete button that follows acts on
    ''' that row alone. The tests pass column 1 for a group name and column 2 for a candidate email.
    ''' When no row matches, First throws InvalidOperationException.
    ''' </summary>
    Private Shared Sub SelectRow(ByVal dg As DataGridView, ByVal intcol As Integer, ByVal strvalue As String)
        dg.ClearSelection()
        dg.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(intcol).Value) = strvalue).Selected = True
    End Sub

    ''' <summary>
    ''' Switches the program to the local author database and empties its candidate, group and link
    ''' tables, so the row lists that the mode 1 tests compare hold only what the test itself added.
    ''' </summary>
    Private Shared Sub StartMode1()
        Modcon.gstrmode = "1"
        For Each strtable In {"Cand_Details", "group_details", "Tbl_Examgrouplink"}
            Modcon.functoret_authordbrows("delete from " & strtable)
        Next
    End Sub

    ' The author of the stand-in's start script, as the program's mode 2 start and hub set him up before they open
    ' these screens.
    Private Shared Sub StartMode2()
        Modcon.gstrmode = "2"
        Net.ServicePointManager.DefaultConnectionLimit = 9999
        Modcon.gserverurl = "http://www.examserver.test/laas"
        Modcon.gstremailid = "author@examserver.test"
        ' The reply of AuthorCreatedb.php op 6 for the author's email becomes gstrcandid, which
        ' later server calls send as candidateid.
        Modcon.gstrcandid = Modcon.functoret_serverreply("AuthorCreatedb.php", "&op=6&uemail=" & Modcon.gstremailid)
        ' Keeps the part of fetch_adminid_forauthor's reply before its first "#": a reply "12#34"
        ' gives "12", and a reply with no "#" is kept whole.
        Modcon.gstradminid = Split(modexportexam.fetch_adminid_forauthor(), "#")(0)
    End Sub

    ''' <summary>
    ''' Turns each row into its values joined by "|". A row with groupid 1 and groupname "Test
    ''' Group" reads "1|Test Group", so a whole query can be compared to a list of strings.
    ''' </summary>
    Private Shared Function Mode1Rows(ByVal strsql As String) As List(Of String)
        Return Modcon.functoret_authordbrows(strsql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToList()
    End Function

    ''' <summary>
    ''' Creates a group the way a user would: the group screen is shown, the name is typed and OK is
    ''' clicked. The callers check either the stored row or the refusal message, and the screen is
    ''' disposed before returning.
    ''' </summary>
    Private Sub AddGroup(ByVal strname As String)
        Dim frm As New frmgroupdetails("cr", "cr")
        frm.Show()
        frm.txtgroupname.Text = strname
        frm.butok.PerformClick()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' User id and password are fixed, which is why the mode 1 row reads "candsecret|canduser". The
    ''' group is picked by its text, so it must already be among the combo's items; every caller
    ''' adds the group first.
    ''' </summary>
    Private Sub AddCandidate(ByVal strname As String, ByVal stremail As String, ByVal strgroup As String)
        Dim frm As New frmcandidatedetails("cr", "cr")
        frm.Show()
        frm.txtcandname.Text = strname
        frm.txtuserid.Text = "canduser"
        frm.txtemailid.Text = stremail
        frm.txtpassword.Text = "candsecret"
        frm.cboclassname.SelectedItem = strgroup
        frm.butok.PerformClick()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Mode1GroupIsAddedRenamedAndDeleted()
        StartMode1()
        AddGroup("Test Group")
        Assert.Equal({"1|Test Group"}, Mode1Rows("select groupid,groupname from group_details"))

        Dim frmlist As New frmeditdeletegroupdetails
        frmlist.Show()
        SelectRow(frmlist.dgeditreuseract, 1, "Test Group")
        frmlist.butedit.PerformClick()
        Dim frmedit = OpenForm(Of frmgroupdetails)()
        Assert.Equal("Test Group", frmedit.txtgroupname.Text)
        frmedit.txtgroupname.Text = "Test Group B"
        frmedit.butok.PerformClick()
        ' The rename updates the same row: its id stays 1 and only the name changes.
        Assert.Equal({"1|Test Group B"}, Mode1Rows("select groupid,groupname from group_details"))
        Assert.Contains("Group name updated successfully", answerer.Messages)

        frmlist = New frmeditdeletegroupdetails
        frmlist.Show()
        SelectRow(frmlist.dgeditreuseract, 1, "Test Group B")
        frmlist.butdelete.PerformClick()
        Assert.Empty(Mode1Rows("select groupid from group_details"))
        ' Besides the database, the grid on the list screen also loses the deleted row.
        Assert.Equal(0, frmlist.dgeditreuseract.Rows.Count)
    End Sub

    <Fact>
    Public Sub Mode1CandidateIsAddedToAGroupEditedAndDeleted()
        StartMode1()
        AddGroup("Test Group")
        AddCandidate("Test Candidate", "testcand@example.com", "Test Group")
        ' No picture is chosen here, and the profile picture column holds "NA".
        Assert.Equal({"1|Test Candidate|testcand@example.com|candsecret|canduser|NA"},
                     Mode1Rows("select candid,candname,candemailid,candpassword,user_id,candprofpic from Cand_Details"))
        ' The link that Assign Exam to Group (frmexamgrouplink) reads.
        Assert.Equal({"cg|1|Test Group"}, Mode1Rows("select typeid,candid,groupname from Tbl_Examgrouplink"))

        Dim frmlist As New frmeditdeletecandetails
        frmlist.Show()
        ' Candidates are found by email, which is column 2 of the grid.
        SelectRow(frmlist.dgeditreuseract, 2, "testcand@example.com")
        frmlist.butedit.PerformClick()
        Dim frmedit = OpenForm(Of frmcandidatedetails)()
        Assert.Equal("Test Group", frmedit.cboclassname.Text)
        frmedit.txtcandname.Text = "Test Renamed"
        frmedit.butok.PerformClick()
        ' OK on the candidate screen opens the list again, so the grid is read from that newest
        ' list and not from the one the test opened.
        frmlist = OpenForm(Of frmeditdeletecandetails)()
        Assert.Equal("Test Renamed", frmlist.dgeditreuseract.Rows(0).Cells(1).Value)

        ' A group that has candidates is not deleted.
        Dim frmgroups As New frmeditdeletegroupdetails
        frmgroups.Show()
        SelectRow(frmgroups.dgeditreuseract, 1, "Test Group")
        frmgroups.butdelete.PerformClick()
        Assert.Contains("Candidates are there in this group, it cannot be deleted", answerer.Messages)
        Assert.Single(Mode1Rows("select groupid from group_details"))

        ' frmlist now points at the list that was reopened after the edit.
        SelectRow(frmlist.dgeditreuseract, 2, "testcand@example.com")
        frmlist.butdelete.PerformClick()
        Assert.Empty(Mode1Rows("select candid from Cand_Details"))
        ' Deleting the candidate removes his link row in Tbl_Examgrouplink as well as his details.
        Assert.Empty(Mode1Rows("select candid from Tbl_Examgrouplink"))
    End Sub

    ''' <summary>
    ''' Each case is one refusal: a blank name, or the email "testbad@example", which has no dot
    ''' after its @. Both must raise the given message and store nothing.
    ''' </summary>
    <Theory>
    <InlineData("", "testbad@example.com", "Candidate Name cannot be blank")>
    <InlineData("Test Bad", "testbad@example", "Please check the email id , Invalid Email id")>
    Public Sub CandidateWithoutNameOrWithBadEmailIsRefused(ByVal strname As String, ByVal stremail As String, ByVal strmessage As String)
        StartMode1()
        AddGroup("Test Group")
        AddCandidate(strname, stremail, "Test Group")
        Assert.Contains(strmessage, answerer.Messages)
        Assert.Empty(Mode1Rows("select candid from Cand_Details"))
    End Sub

    <Fact>
    Public Sub GroupWithoutNameIsRefused()
        StartMode1()
        AddGroup("")
        Assert.Contains("Group Name cannot be blank", answerer.Messages)
        Assert.Empty(Mode1Rows("select groupid from group_details"))
    End Sub

    <Fact>
    Public Sub Mode2ClassIsAddedRenamedAndDeletedOnTheServer()
        StartMode2()
        ' Each run gets a new name, using the first 8 hex digits of a Guid formatted without
        ' hyphens. This keeps the class apart from the classes of other tests and earlier runs on
        ' the same server.
        Dim strclass As String = "Test " & Guid.NewGuid().ToString("N").Substring(0, 8)
        AddGroup(strclass)
        Assert.Contains(strclass, Modcon.functoret_groupnames())

        Dim frmlist As New frmeditdeletegroupdetails
        frmlist.Show()
        SelectRow(frmlist.dgeditreuseract, 1, strclass)
        frmlist.butedit.PerformClick()
        Dim frmedit = OpenForm(Of frmgroupdetails)()
        Assert.Equal(strclass, frmedit.txtgroupname.Text)
        frmedit.txtgroupname.Text = strclass & "B"
        frmedit.butok.PerformClick()
        Assert.Contains("Class name updated successfully", answerer.Messages)
        Assert.Contains(strclass & "B", Modcon.functoret_groupnames())
        ' The old name must be gone, which shows the edit renamed the class rather than adding a
        ' second one.
        Assert.DoesNotContain(strclass, Modcon.functoret_groupnames())

        frmlist = New frmeditdeletegroupdetails
        frmlist.Show()
        SelectRow(frmlist.dgeditreuseract, 1, strclass & "B")
        frmlist.butdelete.PerformClick()
        ' Assert.Contains compares whole messages, so the expected texts must match the screen's
        ' wording letter for letter.
        Assert.Contains("Group Name deleted sucessfully", answerer.Messages)
        Assert.DoesNotContain(strclass & "B", Modcon.functoret_groupnames())
    End Sub

    <Fact>
    Public Sub Mode2CandidateIsAddedToAClassEditedAndDeletedOnTheServer()
        StartMode2()
        ' One Guid part names both the class and the email, so the candidate and his class are new
        ' to the server on every run.
        Dim strid As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim strclass As String = "Test " & strid
        Dim stremail As String = "test" & strid & "@example.com"
        AddGroup(strclass)
        AddCandidate("Test Candidate", stremail, strclass)
        ' The candidate's id on the server ("0" none) and his class link ("1" linked).
        Dim candidateof = Function() Modcon.functoret_serverreply("AuthorCandOperations.php", "&op=3&candidatemailid=" & stremail &
                                     "&candidateid=" & Modcon.gstrcandid & "&as=2&adminid=" & Modcon.gstradminid)
        ' The lookups are kept as lambdas so the same queries can be repeated after the delete,
        ' when both must give "0".
        Dim strcandid As String = candidateof()
        ' Op 13 asks for the cg link between this candidate id and the class, the same typeid that
        ' mode 1 stores in Tbl_Examgrouplink. The section fields are left empty.
        Dim linkof = Function() Modcon.functoret_serverreply("AuthorCandOperations.php", "&op=13&typeid=cg&candid=" & strcandid & "&groupname=" & strclass &
                                "&sectionname=&subsectionname=&candidateid=" & Modcon.gstrcandid & "&as=2&adminid=" & Modcon.gstradminid)
        Assert.NotEqual("0", strcandid)
        Assert.Equal("1", linkof())

        Dim frmlist As New frmeditdeletecandetails
        frmlist.Show()
        SelectRow(frmlist.dgeditreuseract, 2, stremail)
        frmlist.butedit.PerformClick()
        Dim frmedit = OpenForm(Of frmcandidatedetails)()
        ' The password comes back decrypted from the server.
        Assert.Equal("candsecret", frmedit.txtpassword.Text)
        frmedit.txtcandname.Text = "Test Renamed"
        ' The "&" checks that the password survives the posted request, whose fields are
        ' themselves joined with "&" as in the query strings above. Reopening the candidate must
        ' show the password unchanged.
        frmedit.txtpassword.Text = "new&secret"
        frmedit.butok.PerformClick()
        frmlist = OpenForm(Of frmeditdeletecandetails)()
        ' The author's list on the server can hold other candidates, so the row is found by this
        ' run's email.
        Assert.Equal("Test Renamed", frmlist.dgeditreuseract.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(2).Value) = stremail).Cells(1).Value)
        ' Opened again, it shows the new password as the server keeps it.
        SelectRow(frmlist.dgeditreuseract, 2, stremail)
        frmlist.butedit.PerformClick()
        frmedit = OpenForm(Of frmcandidatedetails)()
        Assert.Equal("new&secret", frmedit.txtpassword.Text)
        ' Cancel returns to a reopened list, which the following steps use.
        frmedit.butcancel.PerformClick()
        frmlist = OpenForm(Of frmeditdeletecandetails)()

        ' A class that has candidates is not deleted.
        Dim frmgroups As New frmeditdeletegroupdetails
        frmgroups.Show()
        SelectRow(frmgroups.dgeditreuseract, 1, strclass)
        frmgroups.butdelete.PerformClick()
        Assert.Contains("Candidates are there in this class, it cannot be deleted", answerer.Messages)
        Assert.Contains(strclass, Modcon.functoret_groupnames())

        ' Deleted with his class link.
        SelectRow(frmlist.dgeditreuseract, 2, stremail)
        frmlist.butdelete.PerformClick()
        Assert.Contains("Candidate deleted successfully", answerer.Messages)
        ' After the delete, both lookups give "0": there is no candidate and no class link.
        Assert.Equal("0", candidateof())
        Assert.Equal("0", linkof())
    End Sub

    ' An author of two admins, each with an exam and a class holding a section, picks the second admin for a section or
    ' group screen (menu and button): that screen opens on that admin's class, not the class screen.
    <Theory>
    <InlineData("mnueditsec_Click", GetType(frmeditdeletesections), "cboclassname")>
    <InlineData("buteditsec_Click", GetType(frmeditdeletesections), "cboclassname")>
    <InlineData("mnuaddsec_Click", GetType(frmaddsection), "cbogroupname")>
    <InlineData("butaddsection_Click", GetType(frmaddsection), "cbogroupname")>
    <InlineData("mnuaddsubgroup_Click", GetType(frmaddsubgroup), "cboclassname")>
    <InlineData("butaddsubgroup_Click", GetType(frmaddsubgroup), "cboclassname")>
    <InlineData("mnueditsubgroup_Click", GetType(frmeditdeletesubgroup), "cboclassname")>
    <InlineData("buteditsubgroup_Click", GetType(frmeditdeletesubgroup), "cboclassname")>
    Public Sub Mode2AuthorOfTwoAdminsOpensTheSectionOrGroupScreenOfThePickedAdmin(ByVal strhandler As String, ByVal typscreen As Type, ByVal strcbo As String)
        ' Builds one author under two admins on the server. For each admin email, the admin is
        ' registered, its id is read from op 5 and the shared author is added under it. An exam is
        ' then posted with the author's id, and a class holding section "Sec" is created under
        ' that admin. Each class name carries its admin's email, so the screen's combo shows which
        ' admin was loaded.
        StartMode2()
        Dim strid As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        ' A new author email per run ensures the author belongs to these two admins alone.
        Modcon.gstremailid = "twoadmins" & strid & "@examserver.test"
        Modcon.gblnpreview = False
        For Each stradminmail In {"adminone" & strid & "@examserver.test", "admintwo" & strid & "@examserver.test"}
            Post("desktop_login.php", "op=1", "fname=Two", "lname=Admin", "uemail=" & stradminmail, "pwd=pw", "dlink=" & Modcon.gserverurl)
            Dim stradmin As String = Post("AuthorCreatedb.php", "op=5", "uemail=" & stradminmail)
            Post("AuthorOperations.php", "op=1", "candidateid=" & stradmin, "authfirstname=Two", "authlastname=Admins", "authemailid=" & Modcon.gstremailid,
                 "authpasswd=pw", "dlink=" & Modcon.gserverurl, "type=auth", "examiner=Yes")
            ' gstrcandid is read again once the author exists under the admin; later posts send it
            ' as authid and candidateid.
            Modcon.gstrcandid = Post("AuthorCreatedb.php", "op=6", "uemail=" & Modcon.gstremailid)
            Post("AuthorCreatedb.php", "op=1", "candidateid=" & stradmin, "examname=Two Exam", "examnumber=1", "authname=Two Admin")
            Post("AuthorOperations.php", "op=3", "candidateid=" & stradmin, "authid=" & Modcon.gstrcandid, "examname=Two Exam", "examtype=Online")
            ' Both posts share these fields and differ only in op. Concat builds a new array each
            ' time, so strclass itself is unchanged.
            Dim strclass() As String = {"candidateid=" & Modcon.gstrcandid, "as=2", "adminid=" & stradmin, "groupname=Class of " & stradminmail, "sectionname=Sec"}
            Post("AuthorCandOperations.php", strclass.Concat({"op=9"}).ToArray())
            Post("AuthorOpScript.php", strclass.Concat({"op=1"}).ToArray())
        Next
        Dim frmhub As New frmauthoraddeditques
        ' The handler is private, so it is found by reflection and called with no sender and empty
        ' EventArgs in place of a click.
        frmhub.GetType().GetMethod(strhandler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmhub, {Nothing, EventArgs.Empty})
        ' With two admins the handler first opens the admin picker; the test picks the second
        ' admin by email and confirms.
        Dim frmpick = OpenForm(Of frmadminemailids)()
        frmpick.cboadminid.SelectedItem = "admintwo" & strid & "@examserver.test"
        frmpick.butok.PerformClick()
        ' The form opened last is the screen that the picker's OK led to, and its type must be the
        ' one the case names.
        Dim frmscreen As Form = Application.OpenForms.Cast(Of Form)().Last()
        Assert.IsType(typscreen, frmscreen)
        ' The combo is found by name anywhere in the screen's control tree and must be the only
        ' control with that name. Holding only the second admin's class shows that the screen
        ' loaded the picked admin.
        Assert.Equal({"Class of admintwo" & strid & "@examserver.test"}, DirectCast(frmscreen.Controls.Find(strcbo, True).Single(), ComboBox).Items.Cast(Of String)())
    End Sub

    ' An author of two admins, of which only the second has content, picks the second admin for Export content: the
    ' export screen opens on that admin's subject, not the "No notes" message of the first admin.
    <Fact>
    Public Sub Mode2AuthorOfTwoAdminsExportsTheContentOfThePickedAdmin()
        StartMode2()
        Dim strid As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Modcon.gstremailid = "twoadmins" & strid & "@examserver.test"
        Modcon.gblnpreview = False
        Dim stradmin As String = ""
        For Each stradminmail In {"adminone" & strid & "@examserver.test", "admintwo" & strid & "@examserver.test"}
            Post("desktop_login.php", "op=1", "fname=Two", "lname=Admin", "uemail=" & stradminmail, "pwd=pw", "dlink=" & Modcon.gserverurl)
            ' stradmin is overwritten on each pass, so after the loop it holds the second admin's
            ' id.
            stradmin = Post("AuthorCreatedb.php", "op=5", "uemail=" & stradminmail)
            Post("AuthorOperations.php", "op=1", "candidateid=" & stradmin, "authfirstname=Two", "authlastname=Admins", "authemailid=" & Modcon.gstremailid,
                 "authpasswd=pw", "dlink=" & Modcon.gserverurl, "type=auth", "examiner=Yes")
        Next
        Modcon.gstrcandid = Post("AuthorCreatedb.php", "op=6", "uemail=" & Modcon.gstremailid)
        ' The subject is posted for the second admin alone, which leaves the first admin with no
        ' content.
        Post("AuthorCreatedbNotes.php", "op=2", "adminid=" & stradmin, "Name=Subject " & strid, "Type=L1")
        Dim frmhub As New frmauthoraddeditques
        frmhub.GetType().GetMethod("mnuexportcontent_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmhub, {Nothing, EventArgs.Empty})
        Dim frmpick = OpenForm(Of frmadminemailids)()
        frmpick.cboadminid.SelectedItem = "admintwo" & strid & "@examserver.test"
        frmpick.butok.PerformClick()
        ' Picking the second admin must not raise the message that the first admin's empty account
        ' would give, and the export screen's subject combo must hold just this subject.
        Assert.DoesNotContain("No notes associated with this account", answerer.Messages)
        Assert.Equal({"Subject " & strid}, OpenForm(Of frmexportnotes)().cbosubject.Items.Cast(Of String)())
    End Sub
End Class

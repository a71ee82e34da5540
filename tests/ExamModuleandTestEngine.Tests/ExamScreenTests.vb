Imports System.Data.SQLite
Imports System.IO.Compression
Imports System.Reflection
Imports System.Windows.Forms

' The program keeps its state in module globals (gstrmode, gfoldername, con ...): tests must not run side by side.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The mode 1 exam jobs of frmaddexam (Add New Exam, Export Exam, Import Exam) and the mode 2 export, through the
' module functions the screens call, in the order they call them.
Public Class ExamScreenTests
    Implements IDisposable

    Private ReadOnly strdest As String = Path.Combine(Path.GetTempPath(), "screentest_exports")

    Public Sub New()
        Directory.CreateDirectory(strdest)
        gstrmode = "1"
        gstrcandid = "1"
        gstremailid = "author@example.com"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not con Is Nothing Then con.Close()
        con = Nothing
        For Each strdir As String In Directory.GetDirectories(App_path(), "screentest*")
            Directory.Delete(strdir, True)
        Next
        Directory.Delete(strdest, True)
        exportpass = ""
    End Sub

    ' Help > View Help hands the help file that ships with the program to the help viewer (MONO_HELP_VIEWER, here a
    ' script that writes down what it is given).
    <Fact>
    Public Sub ViewHelpHandsTheShippedHelpFileToTheViewer()
        Dim strseen As String = Path.Combine(strdest, "viewer.txt")
        Dim strscript As String = Path.Combine(strdest, "viewer.sh")
        File.WriteAllText(strscript, "#!/bin/sh" & vbLf & "echo ""$1"" > '" & strseen & ".tmp' && mv '" & strseen & ".tmp' '" & strseen & "'" & vbLf)
        Process.Start("chmod", "+x " & strscript).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", strscript)
        Try
            Using frm As New frmaddexam
                frm.mnucontents.PerformClick()
            End Using
            For i = 1 To 100
                If File.Exists(strseen) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Dim strfile As String = File.ReadAllText(strseen).Trim()
            Assert.Equal("author.chm", Path.GetFileName(strfile))
            Assert.True(File.Exists(strfile))
        Finally
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Nothing)
        End Try
    End Sub

    ' frmexaminfo("a"), then the exam list that frmeditdeleteexamdet, frmeditexam and frmexportfiles show.
    <Fact>
    Public Sub NewExamHasItsDatabaseAndIsListed()
        procto_create_localexam("screentest Algebra", "ALG-1", "screentest Company", "screentest Author")

        Dim strnames() As String = functoret_examnames("")
        Assert.Contains("screentest Algebra", strnames)
        Assert.Equal("screentest Algebra", gstrfoldernames(Array.IndexOf(strnames, "screentest Algebra")))
        Assert.Equal("ALG-1|screentest Company|screentest Author", Query("screentest Algebra", "select examnumber||'|'||companyname||'|'||authorname from examinfo"))
        ' The template's settings came with it.
        Assert.Equal(25L, Query("screentest Algebra", "select NofQues from AdminConfig"))
    End Sub

    ' frmexportfiles (mode 1): the .auth holds the mobile copy of the database that dllConvertDB writes. Then frmaddexam's
    ' Import Exam: check_passfileexists decides whether frmpassword asks the export password, and the exam comes back.
    <Theory>
    <InlineData("examsecret", True)>
    <InlineData("", False)>
    Public Sub ExportedExamImportsBackWithItsQuestions(ByVal strpassword As String, ByVal blnasks As Boolean)
        procto_create_localexam("screentest Geometry", "GEO-1", "screentest Company", "screentest Author")
        Query("screentest Geometry", "insert into Questions(QId,QName,QType,CatInd) values(1,'screentest Sum of angles?','S',1)")

        exportpass = strpassword
        procto_export_exam("Online", strdest)
        Dim strauth As String = Path.Combine(strdest, "screentest Geometry.auth")
        Using zip As ZipArchive = ZipFile.OpenRead(strauth)
            zip.GetEntry("author_db.sqlite").ExtractToFile(Path.Combine(strdest, "author_db.sqlite"))
        End Using
        Assert.Equal("screentest Sum of angles?", Query(Path.Combine(strdest, "author_db.sqlite"), "select QName from Questions"))
        Assert.False(Directory.Exists(App_path() & "/User1_screentest Geometry"))
        Directory.Delete(App_path() & "/screentest Geometry", True)

        Dim frmhub As New frmaddexam
        Dim blnpass As Boolean = GetType(frmaddexam).GetMethod("check_passfileexists", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmhub, {strauth})
        Assert.Equal(blnasks, blnpass)
        Assert.Equal(strpassword, exportpass)
        Assert.True(New frmpassword("imp", strauth).procto_importexam())
        Assert.True(File.Exists(strauth))
        Assert.Contains("screentest Geometry", functoret_examnames(""))
        Assert.Equal("screentest Sum of angles?", Query("screentest Geometry", "select QName from Questions where QId=1"))
    End Sub

    ' frmexportfiles in mode 2 (the server stand-in must run): the exam of the server's bank, fetched as CSV files and
    ' imported into a copy of the template; the converter copies its login (Singuser_login, the admin's id).
    <Fact>
    Public Sub ServerExamExportsWithItsQuestions()
        gstrmode = "2"
        gstrcandid = "2"
        gstremailid = "author@examserver.test"
        Assert.True(frmadmin.check_configfileexists())
        gstradminid = Split(fetch_adminid_forauthor(), "#")(0)
        Dim strexamnumbers() As String = Nothing
        Dim strnames() As String = functoret_examnames("Online", strexamnumbers)
        Assert.Contains("Sample Exam", strnames)
        gfoldername = "Sample Exam"
        gstrexamnumber = strexamnumbers(Array.IndexOf(strnames, "Sample Exam"))
        gstrexportmode = "mt"
        expversnum = "1.0"

        procto_export_exam("Online", strdest)
        Dim strunzip As String = Path.Combine(strdest, "unzipped")
        ZipFile.ExtractToDirectory(Path.Combine(strdest, "Sample Exam.auth"), strunzip)
        Dim lngques As Long = Query(Path.Combine(strunzip, "author_db.sqlite"), "select count(*) from Questions")
        Assert.True(lngques > 0)
        Assert.Equal(CLng(gstradminid), Query(Path.Combine(strunzip, "author_db.sqlite"), "select User_id from Singuser_login"))
        Assert.StartsWith("Sample Exam_", File.ReadAllText(Path.Combine(strunzip, "exam.enc")))
        Assert.False(Directory.Exists(App_path() & "/User" & gstradminid & "_Sample Exam"))
    End Sub

    ' A wrong or an empty password says so and imports nothing.
    <Theory>
    <InlineData("wrongpass")>
    <InlineData("")>
    Public Sub WrongPasswordImportsNothing(ByVal strtyped As String)
        procto_create_localexam("screentest Chemistry", "CHE-1", "screentest Company", "screentest Author")
        exportpass = "examsecret"
        procto_export_exam("Online", strdest)
        Directory.Delete(App_path() & "/screentest Chemistry", True)

        Dim frmpass As New frmpassword("imp", Path.Combine(strdest, "screentest Chemistry.auth"))
        frmpass.Show()
        frmpass.txtpassword.Text = strtyped
        Dim strshown As String = CloseDialogs(Sub() frmpass.butok.PerformClick()).LastOrDefault()
        Assert.Contains("password", strshown)
        Assert.False(Directory.Exists(App_path() & "/screentest Chemistry"))
        frmpass.Dispose()
    End Sub

    ' Runs strsql on a database: an exam folder's author_db.mdb (an SQLite file under the OleDb stand-in), or a file.
    Private Shared Function Query(ByVal strdb As String, ByVal strsql As String) As Object
        If Not strdb.EndsWith(".sqlite") Then strdb = Path.Combine(App_path(), strdb, "author_db.mdb")
        Using sqlite As New SQLiteConnection("data source=" & strdb)
            sqlite.Open()
            Return New SQLiteCommand(strsql, sqlite).ExecuteScalar()
        End Using
    End Function
End Class

Imports System.Reflection
Imports System.Windows.Forms

' Help > Check for Updates: a hub reads Author.xml at the updatesurl setting (the server stand-in serves it from
' /tmp/examserver/public_html/laas), compares its version with the program's, and frmDownload fetches its link.
Public Class UpdateTests
    Implements IDisposable

    Private Const strlaas As String = "/tmp/examserver/public_html/laas"
    Private ReadOnly strservedxml As String = Path.Combine(strlaas, "Author.xml")
    Private ReadOnly bytservedxml As Byte()   ' the start script's Author.xml, served again after each test

    Public Sub New()
        Net.ServicePointManager.DefaultConnectionLimit = 9999   ' as frmmain sets it at the start
        If File.Exists(strservedxml) Then bytservedxml = File.ReadAllBytes(strservedxml)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If bytservedxml IsNot Nothing Then File.WriteAllBytes(strservedxml, bytservedxml)
    End Sub

    Private Sub ServeAuthorXml(ByVal strversion As String, ByVal strlink As String)
        File.WriteAllText(strservedxml, "<Author><version>" & strversion & "</version><message>Version " & strversion &
                          "</message><link>" & strlink & "</link></Author>")
    End Sub

    ' The served version is the program's own (its vbproj's Version, which the hubs read from My.Application.Info), or the next one up
    ' in its last part, or ten up in its first (a two-digit major part, compared as a number).
    <Theory>
    <InlineData(GetType(frmaddexam), 1, True)>
    <InlineData(GetType(frmaddexam), 0, False)>
    <InlineData(GetType(frmaddexam), 0, True, 10)>
    <InlineData(GetType(frmauthoraddeditques), 1, True)>
    <InlineData(GetType(frmauthoraddeditques), 0, False)>
    <InlineData(GetType(frmauthoraddeditques), 0, True, 10)>
    Public Sub CheckForUpdatesOffersOnlyANewerVersion(ByVal typhub As Type, ByVal intrevisionstep As Integer, ByVal blnoffered As Boolean, Optional ByVal intmajorstep As Integer = 0)
        Dim v As Version = typhub.Assembly.GetName().Version
        ServeAuthorXml((v.Major + intmajorstep) & "." & v.Minor & "." & v.Build & "." & (v.Revision + intrevisionstep), "http://www.examserver.test/laas/update_setup.exe")
        Modcon.DwLink = ""
        Using frmhub As Form = CType(Activator.CreateInstance(typhub), Form)
            Dim blnupdate = typhub.GetMethod("CheckExamEngineUpdates", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmhub, Nothing)
            Assert.Equal(blnoffered, blnupdate)
        End Using
        Assert.Equal("http://www.examserver.test/laas/update_setup.exe", Modcon.DwLink)
    End Sub

    ' As the hubs do: url from DwLink, ShowDialog on the default instance, then DwCancel and the hub's DownloadedFileLink.
    <Fact>
    Public Sub DownloadFillsTheHubsDownloadedFileLinkAndCancelSetsDwCancel()
        Dim bytsetup(300000) As Byte
        Dim rnd As New Random(9)
        rnd.NextBytes(bytsetup)
        File.WriteAllBytes(Path.Combine(strlaas, "update_setup.exe"), bytsetup)
        Dim frmhub As New frmaddexam
        Try
            frmhub.Show()
            Dim frmdw = Global.ExamModuleandTestEngine.My.MyProject.Forms.frmDownload
            frmdw.url = "http://www.examserver.test/laas/update_setup.exe"
            frmdw.ShowDialog()
            Assert.False(frmdw.DwCancel)
            Assert.Equal(bytsetup, File.ReadAllBytes(frmhub.DownloadedFileLink))

            frmhub.DownloadedFileLink = ""
            AddHandler frmdw.VisibleChanged, Sub() If frmdw.Visible Then frmdw.butcancel.PerformClick()
            frmdw.ShowDialog()
            Assert.True(frmdw.DwCancel)
            Assert.Equal("", frmhub.DownloadedFileLink)
        Finally
            frmhub.Dispose()
            File.Delete(Path.Combine(strlaas, "update_setup.exe"))
        End Try
    End Sub
End Class

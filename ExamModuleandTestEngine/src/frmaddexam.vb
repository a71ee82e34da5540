Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Compression
Imports Microsoft.VisualBasic
Imports System.Net
Imports System.Xml
Imports System.Diagnostics

''' <summary>
''' Main menu form that opens the authoring forms after checking what they need, packs exam folders
''' into .auth archives, imports .auth archives back into the application folder, and checks for a
''' newer build. An exam counts as present when a subfolder of the application directory holds an
''' exam.enc file. Candidate and group data are checked in the author_db.mdb database under
''' imagefiles.
''' </summary>
Public Class frmaddexam
    ''' <summary>
    ''' Nothing in this class assigns this field. mnucheckforupdate_Click reads it after the
    ''' download dialog closes and runs it as a process.
    ''' </summary>
    Public DownloadedFileLink As String = ""

    ''' <summary>
    ''' Opens the exam info form in mode "a" and disposes this menu. mnuaddnewexam_Click does the
    ''' same.
    ''' </summary>
    Private Sub butaddexam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddexam.Click
        Dim fmexaminfo As frmexaminfo
        fmexaminfo = New frmexaminfo("a")
        fmexaminfo.Show()
        Me.Dispose(False)
    End Sub

    Private Sub buteditexam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buteditexam.Click
        Dim count As Integer = 0
        ' Editing questions needs at least one exam folder, so the edit form only opens when
        ' check_exams_exists finds one.
        count = check_exams_exists()
        If count > 0 Then
            Dim frmedit As frmeditexam
            frmedit = New frmeditexam
            frmedit.Show()
            Me.Dispose(False)
        Else
            MsgBox("Exams are not found")
        End If
    End Sub
    ''' <summary>
    ''' Counts the direct subfolders of the application directory, other than imagefiles, that
    ''' contain exam.enc. For example, Physics with exam.enc, Maths without it, and imagefiles give
    ''' 1. A result of 0 means no exam exists, and every caller tests for a count above 0 before
    ''' going on.
    ''' </summary>
    Private Function check_exams_exists() As Integer
        Dim infoReader As DirectoryInfo
        infoReader = New DirectoryInfo(My.Application.Info.DirectoryPath)
        Dim subdirs() As DirectoryInfo
        Dim subdir As DirectoryInfo
        subdirs = infoReader.GetDirectories("*.*")
        Dim count As Integer
        count = 0
        For Each subdir In subdirs
            Dim d As New System.IO.DirectoryInfo(subdir.Name)
            Dim strfldname As String
            Dim destpath As String
            strfldname = subdir.Name
            destpath = subdir.FullName
            ' The imagefiles folder holds the shared database and images rather than an exam, so
            ' it is never counted.
            If (strfldname <> "imagefiles") Then
                Dim retbol As Boolean
                retbol = check_file_exists(destpath)
                If (retbol = True) Then
                    count = count + 1
                End If
            End If

        Next subdir
        Return count
    End Function
    ''' <summary>
    ''' Returns True only when destpath\exam.enc exists. The folder must be given without a trailing
    ''' backslash, because one is added here.
    ''' </summary>
    Private Function check_file_exists(ByVal destpath As String) As Boolean
        Dim blnvalue As Boolean
        blnvalue = True
        Dim filepath As String
        filepath = destpath & "\exam.enc"

        If (Not File.Exists(filepath)) Then
            blnvalue = False
        Else
        End If
        Return blnvalue
    End Function
    ''' <summary>
    ''' The export form opens alongside this menu without disposing it, and only when at least one
    ''' exam folder exists.
    ''' </summary>
    Private Sub butexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexport.Click
        Dim count As Integer
        count = check_exams_exists()
        If (count > 0) Then
            Dim frmexport As frmexportfiles
            frmexport = New frmexportfiles
            frmexport.Show()
        Else
            MsgBox("Exams are not found")
        End If

    End Sub
    ''' <summary>
    ''' Runs on the shared con connection, which must already be open, because ExecuteReader on a
    ''' closed connection throws. The single row's first column holds the count.
    ''' </summary>
    Private Function fetch_questions() As Integer
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("select count(*) from Questions", con)
        Dim reader As OleDbDataReader
        reader = cmd.ExecuteReader
        reader.Read()
        Dim no_of_recs As Integer = reader(0)
        reader.Close()
        Return no_of_recs
    End Function
    ''' <summary>
    ''' Packs an exam folder into a .auth file. The user picks an output directory, which is saved
    ''' to examinfo. exam.enc is refreshed, the exam folder is copied to C:\ and zipped from there
    ''' into the output directory, the copy is removed, and the .zip is renamed to .auth.
    ''' </summary>
    Private Sub proctozipfilesandfolders(ByVal strfoldername As String)
        Dim str_source_dir As String = ""

        Dim frmbrowse_source As New FolderBrowserDialog()

        Dim strsavelocation As String = App_path()
        With frmbrowse_source
            .SelectedPath = App_path()
            .Description = "Select the source directory"
            ' Cancelling the folder dialog leaves everything untouched.
            If (.ShowDialog() = DialogResult.OK) Then
                str_source_dir = .SelectedPath
            Else
                Exit Sub
            End If
        End With
        ' Choosing the application folder itself stops the export before any file is written or
        ' database update is made.
        If (str_source_dir = strsavelocation) Then
            Exit Sub
        End If

        ' For example, output directory D:\Out and folder Physics give D:\Out\Physics.zip, which
        ' later becomes D:\Out\Physics.auth.
        Dim str_zip_path As String = str_source_dir + "\" + strfoldername + ".zip"
        ' ZipFile.CreateFromDirectory throws if the archive already exists, so an earlier zip is
        ' removed first.
        If (File.Exists(str_zip_path)) Then
            File.Delete(str_zip_path)
        End If
        If (str_source_dir <> "") Then
            ' Stores the chosen output directory in examinfo.examfilepath for this folder. This
            ' also closes and clears the shared connection.
            proctosavethefilepath(strfoldername, str_source_dir)
        End If

        ' Rewrites exam.enc in the folder named by gfoldername, not in strfoldername.
        create_textfile()
        ' The copy at C:\<folder> overwrites existing files and is the directory that actually
        ' gets zipped.
        My.Computer.FileSystem.CopyDirectory(App_path() & "\" & strfoldername, "C:\" & strfoldername, True)
        Dim path As String = "C:\" + strfoldername

        Dim startPath As String = path
        Dim zipPath As String = str_zip_path

        ' The zip is only built when the copy exists. Otherwise the user is told and the method
        ' stops, leaving no .zip or .auth.
        If (Directory.Exists(startPath)) Then
            ZipFile.CreateFromDirectory(startPath, zipPath)
        Else
            MsgBox("Exam folder doesn't exist")
            Exit Sub
        End If

        ' Removes the temporary copy at C:\ once the archive is written.
        Dim d As DirectoryInfo = New DirectoryInfo("C:\" & strfoldername)
        If d.Exists Then
            d.Delete(True)
        End If
        Dim newFilePath As String = zipPath
        Dim oldfilepath As String = zipPath
        ' Replace changes ".zip" to ".auth" wherever it appears in the path. An existing .auth is
        ' deleted first because File.Move throws when the target exists.
        newFilePath = newFilePath.Replace(".zip", ".auth")
        If File.Exists(newFilePath) Then
            File.Delete(newFilePath)
        End If
        File.Move(oldfilepath, newFilePath)
    End Sub
    ''' <summary>
    ''' Empties or creates exam.enc in the gfoldername exam folder, then writes two lines: the
    ''' folder name and the current time.
    ''' </summary>
    Private Sub create_textfile()
        Dim strpath As String
        Dim strfilepath As String
        strfilepath = ""
        ' The pattern "h:mm:ss tt" gives text such as "3:05:09 PM".
        strfilepath = TimeOfDay.ToString("h:mm:ss tt")
        strpath = App_path() & "\" & gfoldername
        Dim strfiledet As String

        strfiledet = strpath & "\" & "exam.enc"
        ' File.Create returns an open stream, which is disposed at once so the StreamWriter below
        ' can open the file. An existing file is truncated instead, so the append below always
        ' starts from an empty file.
        If (Not File.Exists(strfiledet)) Then
            File.Create(strfiledet).Dispose()
        Else
            System.IO.File.WriteAllText(strfiledet, "")

        End If
        ' Opened in append mode, but the file is empty at this point, so exam.enc ends up with
        ' exactly these two lines.
        Dim wr As New StreamWriter(strfiledet, True)
        wr.WriteLine(gfoldername)
        wr.WriteLine(strfilepath)
        wr.Close()
    End Sub
    ''' <summary>
    ''' OLE DB binds "?" placeholders by position, not by name, so the file path must be added
    ''' before the folder name to match the SQL order.
    ''' </summary>
    Private Sub proctosavethefilepath(ByVal strfoldername As String, ByVal strfilepath As String)
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("update examinfo set examfilepath=? where examfoldername=?", con)
        cmd.Parameters.AddWithValue("@examfilepath", strfilepath)
        cmd.Parameters.AddWithValue("@examfoldername", strfoldername)
        cmd.ExecuteNonQuery()
        ' Closes and clears the shared connection, so any later use of con must create and open it
        ' again.
        con.Close()
        con = Nothing
    End Sub

    ''' <summary>
    ''' Zips a copy of imagefiles, made at C:\imagefiles, into App_path\imagefiles.zip and removes
    ''' the copy. It then zips c:\example\start and extracts that archive to c:\example\extract. Any
    ''' earlier imagefiles.zip is deleted first because CreateFromDirectory refuses to overwrite.
    ''' </summary>
    Private Sub tempcode()
        Dim sourcePathofimage As String = App_path() & "\imagefiles.zip"
        If File.Exists(sourcePathofimage) Then
            Dim newfilepath As String
            newfilepath = App_path() & "\imagefiles.zip"
            File.Delete(newfilepath)
        End If

        My.Computer.FileSystem.CopyDirectory(App_path() & "\imagefiles", "C:\imagefiles", True)
        Dim path As String = "C:\imagefiles"
        Dim startPath As String = path
        Dim zipPath As String = App_path() & "\imagefiles.zip"
        ZipFile.CreateFromDirectory(startPath, zipPath)
        Dim d As DirectoryInfo = New DirectoryInfo("C:\imagefiles")
        If d.Exists Then
            d.Delete(True)
        End If

        Dim startPath1 As String = "c:\example\start"
        Dim zipPath1 As String = "c:\example\result.zip"
        Dim extractPath1 As String = "c:\example\extract"
        ZipFile.CreateFromDirectory(startPath1, zipPath1)

        ZipFile.ExtractToDirectory(zipPath1, extractPath1)
    End Sub
    ''' <summary>
    ''' Ends the whole application, not just this form.
    ''' </summary>
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Opens author.chm from the executable's directory at its table of contents.
    ''' </summary>
    Private Sub lblhelp_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Const HelpFilename As String = "\author.chm"
        Dim HelpFilepath As String
        HelpFilepath = My.Application.Info.DirectoryPath & HelpFilename
        Help.ShowHelp(Me.ParentForm, HelpFilepath, HelpNavigator.TableOfContents)
    End Sub

    ''' <summary>
    ''' Same exam-folder check as editing, but opens the edit/delete exam details form.
    ''' </summary>
    Private Sub buteditdeleteexam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buteditdeleteexam.Click
        Dim count As Integer = 0
        count = check_exams_exists()
        If count > 0 Then
            Dim frmedit As frmeditdeleteexamdet
            frmedit = New frmeditdeleteexamdet
            frmedit.Show()
            Me.Dispose(False)
        Else
            MsgBox("Exams are not found")
        End If
    End Sub

    Private Sub butcanddetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcanddetails.Click
        Dim fmcandetails As frmcandidatedetails
        ' Opens the candidate form with both mode arguments set to "cr" and disposes this menu.
        fmcandetails = New frmcandidatedetails("cr", "cr")
        fmcandetails.Show()
        Me.Dispose(False)
    End Sub

    ''' <summary>
    ''' Uses a local connection that hides the shared con, so this handler leaves the shared
    ''' connection unchanged. The edit form opens only when Cand_Details has at least one row.
    ''' </summary>
    Private Sub buteditcanddetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buteditcanddetails.Click
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim con As OleDbConnection = Nothing
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            Exit Sub
        End Try
        cmd = New OleDbCommand("select * from Cand_Details", con)
        reader = cmd.ExecuteReader()
        ' HasRows shows whether any row exists without reading one. The reader and connection are
        ' closed before the next form opens and this menu is disposed.
        If (reader.HasRows) Then
            reader.Close()
            If (con.State = ConnectionState.Open) Then
                con.Close()
            End If

            Dim fmeditdeletecandetails As frmeditdeletecandetails
            fmeditdeletecandetails = New frmeditdeletecandetails
            fmeditdeletecandetails.Show()
            Me.Dispose(False)

        Else
            MsgBox("There is no candidate details")
            reader.Close()
            con.Close()
            con = Nothing
        End If
    End Sub
    Private Sub butaddgroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddgroup.Click
        Dim fmgroupdetails As frmgroupdetails
        fmgroupdetails = New frmgroupdetails("cr", "cr")
        fmgroupdetails.Show()
        Me.Dispose(False)
    End Sub

    ''' <summary>
    ''' Opens the group edit/delete form only when group_details has at least one row, using its own
    ''' local connection.
    ''' </summary>
    Private Sub buteditgroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buteditgroup.Click
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim con As OleDbConnection = Nothing
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            Exit Sub
        End Try
        cmd = New OleDbCommand("select * from group_details", con)
        reader = cmd.ExecuteReader()
        If (reader.HasRows) Then
            reader.Close()
            If (con.State = ConnectionState.Open) Then
                con.Close()
            End If

            Dim fmeditdeletegroupdet As frmeditdeletegroupdetails
            fmeditdeletegroupdet = New frmeditdeletegroupdetails
            fmeditdeletegroupdet.Show()
            Me.Dispose(False)
        Else
            MsgBox("There is no group details")
            reader.Close()
            con.Close()
            con = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Needs at least one exam folder and at least one candidate row, then shows the exam-group
    ''' link form modally, so this menu stays open.
    ''' </summary>
    Private Sub linkcandgroup_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim con As OleDbConnection = Nothing
        Dim count As Integer
        count = check_exams_exists()
        If count > 0 Then
            Try
                con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
                con.Open()
            Catch ex As Exception
                MsgBox("Connection failed")
            End Try
            cmd = New OleDbCommand("select * from Cand_Details", con)
            reader = cmd.ExecuteReader()
            If (reader.HasRows) Then
                reader.Close()
                If (con.State = ConnectionState.Open) Then
                    con.Close()
                End If

                Dim fmasssgroup As frmexamgrouplink
                fmasssgroup = New frmexamgrouplink
                fmasssgroup.ShowDialog()

            Else
                MsgBox("There is no candidate details")
                reader.Close()
                con.Close()
                con = Nothing
            End If

        Else
            MsgBox("Exams are not found")
        End If


    End Sub

    ''' <summary>
    ''' Shows the about box modally.
    ''' </summary>
    Private Sub mnuabout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuabout.Click
        Dim fmab As frmabout
        fmab = New frmabout
        fmab.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens author.chm without choosing a starting page, unlike lblhelp_LinkClicked.
    ''' </summary>
    Private Sub mnucontents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucontents.Click
        Const HelpFilename As String = "\author.chm"
        Dim HelpFilepath As String
        HelpFilepath = My.Application.Info.DirectoryPath & HelpFilename
        Help.ShowHelp(Me.ParentForm, HelpFilepath)

    End Sub

    ''' <summary>
    ''' Same check and export form as butexport_Click.
    ''' </summary>
    Private Sub mnuexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexport.Click
        Dim count As Integer
        count = check_exams_exists()
        If (count > 0) Then
            Dim frmexport As frmexportfiles
            frmexport = New frmexportfiles
            frmexport.Show()
        Else
            MsgBox("Exams are not found")
        End If

    End Sub

    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexit.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Only a user-initiated close ends the application, because the other forms are shown after
    ''' this one is disposed. Other close reasons are left to proceed normally.
    ''' </summary>
    Private Sub frmaddexam_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason

            Case CloseReason.UserClosing

                Application.Exit()


        End Select
    End Sub

    ''' <summary>
    ''' Checks four things in order before linking exams to groups: an exam folder exists,
    ''' Cand_Details has rows, group_details has rows, and at least one candidate is assigned to a
    ''' group. The first failed check shows its message and stops.
    ''' </summary>
    Private Sub butlinkcandtogroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butlinkcandtogroup.Click
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim con As OleDbConnection = Nothing
        Dim count As Integer
        count = check_exams_exists()
        If count > 0 Then
            Try
                con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
                con.Open()
            Catch ex As Exception
                MsgBox("Connection failed")
                Exit Sub
            End Try
            cmd = New OleDbCommand("select * from Cand_Details", con)
            reader = cmd.ExecuteReader()
            If (reader.HasRows) Then
                reader.Close()
                ' The candidate reader was closed above, so the same open connection can run the
                ' group query.
                cmd = New OleDbCommand("select * from group_details", con)
                reader = cmd.ExecuteReader()
                If (reader.HasRows) Then
                    reader.Close()

                Else
                    MsgBox("There is no group details")
                    reader.Close()
                    con.Close()
                    Exit Sub

                End If

                ' Closes this connection before check_candassignto_group opens its own.
                If (con.State = ConnectionState.Open) Then
                    con.Close()
                End If
                Dim retbol As Boolean
                retbol = check_candassignto_group()
                If retbol = False Then
                    MsgBox("Candidates are not assigned to any group ,please add it before selecting the groups")
                    Exit Sub
                End If
                Dim fmasssgroup As frmexamgrouplink
                fmasssgroup = New frmexamgrouplink
                fmasssgroup.ShowDialog()

            Else
                MsgBox("There is no candidate details")
                reader.Close()
                con.Close()

            End If
        Else
            MsgBox("Exams are not found")
        End If

    End Sub
    ''' <summary>
    ''' Returns True when Tbl_Examgrouplink has any row with typeid 'cg'. It returns False when
    ''' there are none or the database cannot be opened.
    ''' </summary>
    Private Function check_candassignto_group() As Boolean
        Dim con As OleDbConnection = Nothing
        Dim cmd As OleDbCommand

        Dim reader As OleDbDataReader
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            Return False
        End Try
        cmd = New OleDbCommand("select * from Tbl_Examgrouplink where typeid='cg'", con)
        reader = cmd.ExecuteReader()
        If (reader.HasRows) Then
            reader.Close()
            con.Close()
            Return True

        Else
            ' Assigning to the function name sets the value returned when control reaches End
            ' Function.
            check_candassignto_group = False
            reader.Close()
            con.Close()
        End If
    End Function

    ''' <summary>
    ''' Clears any leftover exampreview.txt, then starts Timer1 ticking once a second (1000 ms).
    ''' </summary>
    Private Sub frmaddexam_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        checkfor_netdesandguifileexists()
        Timer1.Enabled = True
        Timer1.Interval = 1000
    End Sub
  
  
    ''' <summary>
    ''' Deletes exampreview.txt from the application folder if it exists. A missing file is not an
    ''' error.
    ''' </summary>
    Private Sub checkfor_netdesandguifileexists()
        Dim FileName As String
        FileName = App_path() & "\exampreview.txt"
        If (File.Exists(FileName)) Then
            File.Delete(FileName)

        End If

    End Sub
    ''' <summary>
    ''' Checks the shared imagefiles database for the FillNBlankType1 table and creates it if
    ''' missing. A message box reports whether the table was found.
    ''' </summary>
    Private Sub check_table_exists_indatabse()
        Dim cmd As OleDbCommand
        Dim con As OleDbConnection = Nothing
        Dim schemaTable2 As DataTable
        Dim Restrictions() As String
        Dim strtable As String
        strtable = "FillNBlankType1"
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
        End Try
        ' For the OLE DB "Tables" schema the restrictions are catalog, schema, table name and
        ' table type. Only index 2 is set, so the query returns just the rows for that table name,
        ' or none.
        Restrictions = New String(3) {}
        Restrictions(2) = "FillNBlankType1"
        schemaTable2 = con.GetSchema("Tables", Restrictions)
        If (schemaTable2.Rows.Count = 0) Then
            MsgBox("not exists")
            ' Creates the table with columns AnsSrNo, Answer, AnsSel, QID and AnsCtlVisible, using
            ' Jet type names such as Memo and YesNo.
            cmd = New OleDbCommand("CREATE TABLE " & strtable & "(AnsSrNo INTEGER , Answer Memo ,AnsSel Memo,QID number,AnsCtlVisible YesNo)", con)
            cmd.ExecuteNonQuery()
        Else
            MsgBox("exists")
        End If
        schemaTable2.Dispose()
        con.Close()
        con.Dispose()
        con.Close()

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub
    ''' <summary>
    ''' Downloads the update descriptor from My.Settings.updatesurl into Author.xml, reads the
    ''' version and download link, and deletes the file. It returns True only when the server
    ''' version is greater than this assembly's version. Having no network, a failed download or any
    ''' exception all give False.
    ''' </summary>
    Private Function CheckExamEngineUpdates() As Boolean
        Dim updateavailable As Boolean

        Dim exampath As String
        ' Any earlier Author.xml is removed so that an old copy is never parsed.
        exampath = App_path() & "\Author.xml"
        If File.Exists(exampath) Then
            File.Delete(exampath)
        End If

        Dim retbol As Boolean
        Dim strupdatesurl As String = My.Settings.updatesurl
        Dim xmlversion As String
        Dim xmlmessage As String
        Dim appversion As String
        xmlversion = ""
        xmlmessage = ""
        appversion = My.Application.Info.Version.ToString
        Try
            ' With no network interface available, the method returns False without trying the
            ' download.
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                retbol = GetFile(strupdatesurl, exampath)
                If retbol = True Then
                    Dim doc As XmlDocument
                    doc = New XmlDocument
                    ' With no resolver, Load does not fetch external DTDs or entities referenced
                    ' by the downloaded XML.
                    doc.XmlResolver = Nothing
                    Dim xmlnode As XmlNode
                    Dim nodelist As XmlNodeList
                    doc.Load(exampath)
                    ' Selects the root element named Author. Its children are read by position:
                    ' the first is the version, the second the message, and the third the download
                    ' link, which goes into DwLink. If several nodes matched, the last one's
                    ' values would remain.
                    nodelist = doc.SelectNodes("Author")
                    For Each xmlnode In nodelist
                        xmlversion = xmlnode.ChildNodes.Item(0).InnerText
                        xmlmessage = xmlnode.ChildNodes.Item(1).InnerText
                        DwLink = xmlnode.ChildNodes.Item(2).InnerText
                    Next
                    If (File.Exists(exampath)) Then
                        File.Delete(exampath)
                    End If
                Else
                    MsgBox("Unable to retrieve update information")
                    Return False
                End If

                Dim strserverversion As String
                Dim strlocalversion As String
                Dim sversion() As String
                strserverversion = ""
                strlocalversion = ""

                ' Both versions are split on "." and rebuilt from exactly four trimmed parts. A
                ' version with fewer than four parts throws here, and the Catch turns that into a
                ' message and False.
                sversion = Split(Trim(xmlversion), ".")
                Dim Xversion() As String
                Xversion = Split(Trim(appversion), ".")
                strserverversion = Trim(sversion(0)) + "." + Trim(sversion(1)) + "." + Trim(sversion(2)) + "." + Trim(sversion(3))
                strlocalversion = Trim(Xversion(0)) + "." + Trim(Xversion(1)) + "." + Trim(Xversion(2)) + "." + Trim(Xversion(3))

                If New Version(strserverversion) > New Version(strlocalversion) Then
                    updateavailable = True
                    Return updateavailable

                Else

                    updateavailable = False
                    Return updateavailable

                End If

            Else

                updateavailable = False
                Return updateavailable
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            updateavailable = False
            Return updateavailable
        End Try
        Return updateavailable
    End Function
    ''' <summary>
    ''' Downloads the resource at the URL filename into the file newFile. It returns True once the
    ''' bytes are written and False on any exception.
    ''' </summary>
    Function GetFile(filename As String, newFile As String) As Boolean
        Dim lRequest As HttpWebRequest
        Dim lResponse As HttpWebResponse = Nothing
        Dim lResponseStream As Stream = Nothing
        Dim lFileStream As FileStream = Nothing
        Dim lBuffer() As Byte
        ' ReDim with upper bound 1000000 gives a buffer of 1,000,001 bytes, and that is the most
        ' the download can hold.
        ReDim lBuffer(1000000)

        Dim lBytes As Integer
        Dim lTotalBytes As Integer
        Dim lBytesRemaining As Integer

        lRequest = HttpWebRequest.Create(filename)
        Try
            lResponse = lRequest.GetResponse
            lResponseStream = lResponse.GetResponseStream

            lBytesRemaining = lBuffer.Length
            lTotalBytes = 0
            ' Each Read fills the buffer from offset lTotalBytes. The loop stops when the stream
            ' ends (Read returns 0) or the buffer is full, and bytes beyond the buffer are not
            ' read.
            Do While lBytesRemaining > 0

                lBytes = lResponseStream.Read(lBuffer, lTotalBytes, lBytesRemaining)
                If lBytes = 0 Then Exit Do
                lTotalBytes += lBytes
                lBytesRemaining -= lBytes
            Loop

            ' OpenOrCreate writes from the start of the file. CheckExamEngineUpdates deletes any
            ' earlier Author.xml before calling, so the file holds only this download.
            lFileStream = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)

            lFileStream.Write(lBuffer, 0, lTotalBytes)

            lResponseStream.Close()
            lFileStream.Close()

            Return True
            Exit Function

        Catch ex As Exception
            Return False
            Exit Function

        Finally
            If lFileStream IsNot Nothing Then lFileStream.Close()
            If lResponseStream IsNot Nothing Then lResponseStream.Close()
            If lResponse IsNot Nothing Then lResponse.Close()
        End Try

    End Function
    ''' <summary>
    ''' Starts the given file as a process and blocks the calling UI thread until it exits. If the
    ''' process cannot start, only an error box is shown.
    ''' </summary>
    Sub ShellandWait(ByVal ProcessPath As String)

        'Shell and wait for the program to finish

        Try

            Dim Proc As New Process

            Proc.StartInfo.FileName = ProcessPath

            Proc.Start()

            Proc.WaitForExit()

            Proc.Close()
        Catch

            'Could not start the process

            MessageBox.Show("Could not start process ", "Error")

        End Try


    End Sub
    Private Sub mnucheckforupdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucheckforupdate.Click
        Dim updateavailable As Boolean
        updateavailable = False
        ' Uses CheckExamEngineUpdates, which also fills DwLink with the download link.
        updateavailable = CheckExamEngineUpdates()
        Dim isdown As Integer
        If updateavailable = True Then
            isdown = MsgBox("New version of CBT - Author Module is available.Do you want to update now?", MsgBoxStyle.YesNo, "Updates Available")
            If isdown = MsgBoxResult.Yes Then
                ' The download form receives the trimmed link and runs modally. Its DwCancel flag
                ' then decides whether the update continues.
                frmDownload.url = Trim(DwLink)

                frmDownload.ShowDialog()
                Me.Hide()
                ' On cancel this menu is shown again and the application keeps running.
                If frmDownload.DwCancel = True Then
                    MsgBox("Download cancelled by user", MsgBoxStyle.Information, title:="Download Updates Cancelled")
                    Me.Show()
                    Exit Sub
                End If
                MsgBox("Closing the CBT - Author Module for updation" + Me.DownloadedFileLink, MsgBoxStyle.Information, title:="Closing Application")

                ' Runs DownloadedFileLink and waits for it to exit. The End statement then
                ' terminates the application at once.
                ShellandWait(Trim(Me.DownloadedFileLink))
                End

            End If

        Else
            MsgBox("You have latest version of CBT - Author Module", MsgBoxStyle.Information, title:="Check For Updates")
        End If
    End Sub

   
    
    ''' <summary>
    ''' Opens the shared flowchart/disclaimer form modally with mode "d". The flowchart and history
    ''' items pass "f" and "h".
    ''' </summary>
    Private Sub mnudisclaimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnudisclaimer.Click
        Dim fmflow As Frmflowchartanddisclaimer
        fmflow = New Frmflowchartanddisclaimer("d")
        fmflow.ShowDialog()

    End Sub
    Private Sub mnuflowchart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuflowchart.Click
        Dim fmflow As Frmflowchartanddisclaimer
        fmflow = New Frmflowchartanddisclaimer("f")
        fmflow.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens a fixed web address with the system's default handler.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://www.vendor.example")
    End Sub

    ''' <summary>
    ''' Same as butaddexam_Click.
    ''' </summary>
    Private Sub mnuaddnewexam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuaddnewexam.Click
        Dim fmexaminfo As frmexaminfo
        fmexaminfo = New frmexaminfo("a")
        fmexaminfo.Show()
        Me.Dispose(False)
    End Sub

    Private Sub mnuaddcandidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuaddcandidate.Click
        Dim frmedit As frmcandidatedetails
        frmedit = New frmcandidatedetails("cr", "cr")
        frmedit.Show()
        Me.Dispose(False)
    End Sub

    Private Sub mnuaddgroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuaddgroup.Click
        Dim frmedit As frmgroupdetails
        frmedit = New frmgroupdetails("cr", "cr")
        frmedit.Show()
        Me.Dispose(False)
    End Sub

    Private Sub mnueditdeleteexam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnueditdeleteexam.Click
        Dim count As Integer = 0
        count = check_exams_exists()
        If count > 0 Then
            Dim frmedit As frmeditdeleteexamdet
            frmedit = New frmeditdeleteexamdet
            frmedit.Show()
            Me.Dispose(False)
        Else
            MsgBox("Exams are not found")
        End If
    End Sub

    ''' <summary>
    ''' Same check as buteditcanddetails_Click. This handler also sets its local connection to
    ''' Nothing after closing it.
    ''' </summary>
    Private Sub mnueditdeletecandidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnueditdeletecandidate.Click
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim con As OleDbConnection = Nothing
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            Exit Sub
        End Try
        cmd = New OleDbCommand("select * from Cand_Details", con)
        reader = cmd.ExecuteReader()
        If (reader.HasRows) Then
            reader.Close()
            If (con.State = ConnectionState.Open) Then
                con.Close()
                con = Nothing
            End If

            Dim fmeditdeletecandetails As frmeditdeletecandetails
            fmeditdeletecandetails = New frmeditdeletecandetails
            fmeditdeletecandetails.Show()
            Me.Dispose(False)

        Else
            MsgBox("There is no candidate details")
            reader.Close()
            con.Close()
            con = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same check as buteditgroup_Click, opening the group edit/delete form when group_details has
    ''' rows.
    ''' </summary>
    Private Sub mnueditdelgroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnueditdelgroup.Click
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim con As OleDbConnection = Nothing
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            Exit Sub
        End Try
        cmd = New OleDbCommand("select * from group_details", con)
        reader = cmd.ExecuteReader()
        If (reader.HasRows) Then
            reader.Close()
            If (con.State = ConnectionState.Open) Then
                con.Close()
                con = Nothing
            End If

            Dim fmeditdeletegroupdet As frmeditdeletegroupdetails
            fmeditdeletegroupdet = New frmeditdeletegroupdetails
            fmeditdeletegroupdet.Show()
            Me.Dispose(False)
        Else
            MsgBox("There is no group details")
            reader.Close()
            con.Close()
            con = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same checks as linkcandgroup_LinkClicked, but a failed connection stops the handler.
    ''' </summary>
    Private Sub mnuexamtogroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexamtogroup.Click
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim con As OleDbConnection = Nothing
        Dim count As Integer
        count = check_exams_exists()
        If count > 0 Then
            Try
                con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
                con.Open()
            Catch ex As Exception
                MsgBox("Connection failed")
                Exit Sub
            End Try
            cmd = New OleDbCommand("select * from Cand_Details", con)
            reader = cmd.ExecuteReader()
            If (reader.HasRows) Then
                reader.Close()
                If (con.State = ConnectionState.Open) Then
                    con.Close()
                    con = Nothing
                End If

                Dim fmasssgroup As frmexamgrouplink
                fmasssgroup = New frmexamgrouplink
                fmasssgroup.ShowDialog()

            Else
                MsgBox("There is no candidate details")
                reader.Close()
                con.Close()
                con = Nothing
            End If

        Else
            MsgBox("Exams are not found")
        End If

    End Sub

    ''' <summary>
    ''' Same as buteditexam_Click.
    ''' </summary>
    Private Sub mnuaddeditques_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuaddeditques.Click
        Dim count As Integer
        count = check_exams_exists()
        If count > 0 Then
            Dim frmedit As frmeditexam
            frmedit = New frmeditexam
            frmedit.Show()
            Me.Dispose(False)
        Else
            MsgBox("Exams are not found")
        End If
    End Sub
    Private Sub mnucheckhistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucheckhistory.Click
        Dim fmflow As Frmflowchartanddisclaimer
        fmflow = New Frmflowchartanddisclaimer("h")
        fmflow.ShowDialog()


    End Sub

    Private Sub mnuimportexam_Click(sender As System.Object, e As System.EventArgs) Handles mnuimportexam.Click
         procto_importexam()
    End Sub
    ''' <summary>
    ''' Imports a chosen .auth archive. check_passfileexists first decides whether the archive
    ''' carries User_login credentials. If it does not, the file is renamed to .zip, extracted into
    ''' App_path\&lt;name&gt;, its database tables are ensured, and the file is renamed back to
    ''' .auth. If it does, frmpassword in mode "imp" handles the file.
    ''' </summary>
    Private Sub procto_importexam()
        
        Dim openFileDialog1 As New OpenFileDialog
        Dim strfile As String
        Dim stremailid As String
        Dim stpass As String

        strfile = ""
        stremailid = ""
        stpass = ""
        ' The globals are blanked first, so a value left from an earlier import cannot make
        ' check_passfileexists return True.
        exportpass = ""
        gstremailid = ""
        openFileDialog1.Title = "Load Author Files"
        openFileDialog1.Filter = "Auth files (*.auth)|*.auth"
        openFileDialog1.DefaultExt = ".auth"
        openFileDialog1.InitialDirectory = App_path()

        Dim retbol As Boolean

        If openFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            strfile = openFileDialog1.FileName
            Dim oldfilename As String
            Dim newfilename As String
            oldfilename = strfile
            newfilename = strfile


            ' check_passfileexists renames the file back to .auth before returning, so the path
            ' chosen here is still valid for the rename below.
            retbol = check_passfileexists(strfile)
            If retbol = False Then
                Dim zstrfilename As String
                ' ZipFile only needs a readable archive, but the file is renamed to .zip while it
                ' is handled. Every branch below renames it back to .auth.
                zstrfilename = System.IO.Path.ChangeExtension(newfilename, ".zip")
                File.Move(newfilename, zstrfilename)
                Dim path As String = newfilename
                Dim indexOfChar As Integer
                Dim lstchar As String
                Dim strafterbackslash As String
                strafterbackslash = ""
                Dim extractPath As String

                lstchar = path
                'get index of last backslash "\"
                indexOfChar = InStrRev(path, IO.Path.DirectorySeparatorChar)

                'get string after last backslash
                strafterbackslash = (Mid(lstchar, indexOfChar + 1))
                ' For example, D:\Out\Physics.auth gives "Physics.auth", then "Physics", and the
                ' extract target becomes App_path\Physics.
                extractPath = functo_retfoldername(strafterbackslash)
                Dim folname As String
                folname = extractPath
                extractPath = App_path() & "\" & extractPath
                retbol = check_folderexists(extractPath)
                If retbol = False Then
                    ZipFile.ExtractToDirectory(zstrfilename, extractPath)
                    ' Adds the FillNBlankType1 and User_login tables to the imported exam's
                    ' database if either is missing.
                    check_table_exists_indatabse(folname)
                    rename_zippedfile(zstrfilename)
                    MsgBox("Imported successfully")
                Else
                    ' The existing exam folder is deleted before extracting, because
                    ' ExtractToDirectory throws when a file it would write already exists.
                    retbol = MsgBox("Exam is already exist , Do you want to replace? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes
                    If retbol = True Then
                        procto_delete_folder(extractPath)
                        ZipFile.ExtractToDirectory(zstrfilename, extractPath)
                        check_table_exists_indatabse(folname)
                        rename_zippedfile(zstrfilename)
                        MsgBox("Imported successfully")
                    Else
                        ' Declining leaves the existing exam untouched and restores the .auth
                        ' name.
                        rename_zippedfile(zstrfilename)
                        Exit Sub
                    End If
                End If
            Else
                Dim frmpass = New frmpassword("imp", strfile)
                frmpass.ShowDialog()


            End If
        Else
            Exit Sub

        End If

    End Sub
    

    ''' <summary>
    ''' Extracts the archive into %TEMP%\imagefiles\results\&lt;name&gt; and reads User_login from
    ''' its database. It returns True only when both the email id and the stored password come back
    ''' non-empty. The whole %TEMP%\imagefiles tree is then deleted and the file renamed back to
    ''' .auth.
    ''' </summary>
    Private Function check_passfileexists(ByVal strfilename As String) As Boolean
        Dim oldfilename As String
        Dim newfilename As String
        oldfilename = strfilename
        newfilename = strfilename

        Dim zstrfilename As String
        zstrfilename = System.IO.Path.ChangeExtension(newfilename, ".zip")
        File.Move(newfilename, zstrfilename)
        Dim path As String = newfilename
        Dim indexOfChar As Integer
        Dim lstchar As String
        Dim strafterbackslash As String
        strafterbackslash = ""
        Dim extractPath As String

        lstchar = path
        'get index of last backslash "\"
        indexOfChar = InStrRev(path, "\")

        'get string after last backslash
        strafterbackslash = (Mid(lstchar, indexOfChar + 1))
        extractPath = functo_retfoldername(strafterbackslash)
        extractPath = IO.Path.GetTempPath() & "imagefiles\results\" & extractPath

        ' An earlier extraction of the same name is removed first, because ExtractToDirectory does
        ' not overwrite existing files.
        If check_folderexists(extractPath) = False Then
            ZipFile.ExtractToDirectory(zstrfilename, extractPath)
        Else
            procto_delete_folder(extractPath)
            ZipFile.ExtractToDirectory(zstrfilename, extractPath)
        End If

        ' Fills gstremailid and exportpass from the extracted database, or leaves them blank.
        procto_fetch_emailid(extractPath)
       
        If gstremailid <> "" And exportpass <> "" Then
            check_passfileexists = True
            procto_delete_folder(IO.Path.GetTempPath() & "imagefiles")

        Else
            check_passfileexists = False
            procto_delete_folder(IO.Path.GetTempPath() & "imagefiles")

        End If

        rename_zippedfile(zstrfilename)
    End Function
    ''' <summary>
    ''' Opens author_db.mdb inside the given folder. If a User_login table with rows exists, the
    ''' first row's first two columns are copied into gstremailid and exportpass. A missing table,
    ''' an empty table or a failed connection leaves both values as they were.
    ''' </summary>
    Private Sub procto_fetch_emailid(ByVal strfldname As String)
        Dim con As OleDbConnection
        Dim schemaTable2 As DataTable
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim Restrictions(3) As String

        con = Nothing

        Dim strtable As String
        strtable = "User_login"
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & strfldname & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            Exit Sub
        End Try

        Restrictions(2) = "User_login"
        schemaTable2 = con.GetSchema("Tables", Restrictions)
        If (schemaTable2.Rows.Count = 0) Then
        Else
            cmd = New OleDbCommand("select * from User_login", con)
            reader = cmd.ExecuteReader

            If (reader.HasRows()) Then
                reader.Read()
                gstremailid = reader(0)
                exportpass = reader(1)
            End If
            reader.Close()
        End If
        schemaTable2.Dispose()
        con.Close()
        con.Dispose()
        con.Close()
    End Sub
    ''' <summary>
    ''' Collapses runs of spaces between words into one space. For example, "a  b   c" splits into
    ''' a, "", b, "", "", c and rebuilds as "a b c". A leading space survives, because the first
    ''' element is kept even when empty. An empty query reaches End Function and returns Nothing.
    ''' </summary>
    Private Function Trim_spaces(ByVal query As String) As String
        Dim i As Integer
        Dim wkstring As String
        wkstring = ""
        If query <> "" Then
            Dim strarray() As String
            strarray = Split(query, " ")
            wkstring = strarray(0)
            For i = 1 To UBound(strarray)
                If strarray(i) <> "" Then
                    wkstring = wkstring & " " & strarray(i)
                End If
            Next
            Return wkstring
        End If

    End Function
    ''' <summary>
    ''' Deletes a folder and everything in it. It first closes and releases the shared connection,
    ''' because an open Jet connection keeps its .mdb file open and a recursive delete fails on an
    ''' open file. A missing folder is skipped.
    ''' </summary>
    Private Sub procto_delete_folder(ByVal strfoldername As String)
        If Not con Is Nothing Then
            If con.State = ConnectionState.Open Then
                con.Close()
            End If
            con = Nothing

        End If


        Dim d As New DirectoryInfo(strfoldername)
        If d.Exists Then
            d.Delete(True)


        End If
    End Sub
    ''' <summary>
    ''' Renames a .zip path to .auth, replacing every ".zip" in the path. For example,
    ''' D:\Out\Physics.zip becomes D:\Out\Physics.auth. An existing target is deleted first because
    ''' File.Move will not overwrite.
    ''' </summary>
    Private Sub rename_zippedfile(ByVal newfilepath As String)
        Dim oldfilename As String
        oldfilename = newfilepath
        newfilepath = newfilepath.Replace(".zip", ".auth")
        If File.Exists(newfilepath) Then
            File.Delete(newfilepath)
        End If
        File.Move(oldfilename, newfilepath)
    End Sub
    ''' <summary>
    ''' True when the directory exists. A file at that path gives False.
    ''' </summary>
    Private Function check_folderexists(ByVal strpath As String) As Boolean
        Dim d As DirectoryInfo = New DirectoryInfo(strpath)
        If d.Exists Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Keeps the text before the first dot. For example, "Physics.auth" gives "Physics" and
    ''' "a.b.auth" gives "a". A name with no dot comes back unchanged.
    ''' </summary>
    Private Function functo_retfoldername(ByVal extractPath As String) As String

        Dim str() As String
        str = Split(extractPath, ".")
        If UBound(str) > 0 Then
            extractPath = str(0)
        End If
        Return extractPath

    End Function
    ''' <summary>
    ''' Makes sure the exam's own App_path\&lt;folder&gt;\author_db.mdb has the FillNBlankType1 and
    ''' User_login tables, creating each one only if the schema lookup returns no row.
    ''' </summary>
    Private Sub check_table_exists_indatabse(ByVal strfldname As String)
        Dim cmd As OleDbCommand
        Dim con As OleDbConnection
        Dim schemaTable2 As DataTable
        Dim schemaTable1 As DataTable
        Dim Restrictions(3) As String

        con = Nothing
        Dim strtable As String
        strtable = "FillNBlankType1"
        Dim strtable1 As String
        strtable1 = "User_login"
        Try
            con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\" & strfldname & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            con.Open()
        Catch ex As Exception
            MsgBox("Connection failed")
            Exit Sub
        End Try

        Restrictions(2) = "FillNBlankType1"
        schemaTable2 = con.GetSchema("Tables", Restrictions)
        If (schemaTable2.Rows.Count = 0) Then

            cmd = New OleDbCommand("CREATE TABLE " & strtable & "(AnsSrNo INTEGER , Answer Memo ,AnsSel Memo,QID number,AnsCtlVisible YesNo)", con)
            cmd.ExecuteNonQuery()

        Else

        End If
        Restrictions(2) = "User_login"
        schemaTable1 = con.GetSchema("Tables", Restrictions)
        If (schemaTable1.Rows.Count = 0) Then
            ' The column order of user_emailid then User_pass matches procto_fetch_emailid, which
            ' reads column 0 as the email id and column 1 as the password.
            cmd = New OleDbCommand("CREATE TABLE " & strtable1 & "(user_emailid Text , User_pass Text)", con)
            cmd.ExecuteNonQuery()
        Else

        End If
        schemaTable2.Dispose()
        schemaTable1.Dispose()
        con.Close()
        con.Dispose()
        con.Close()
    End Sub

    ''' <summary>
    ''' Same import flow as the menu item.
    ''' </summary>
    Private Sub butimportexam_Click(sender As System.Object, e As System.EventArgs) Handles butimportexam.Click
        procto_importexam()
    End Sub
End Class

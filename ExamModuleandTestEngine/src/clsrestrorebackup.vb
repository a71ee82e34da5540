' Restores a proctored exam backup from a zip archive. The archive is extracted into a per-admin
' folder under the application path, and the exam folders are read first, then candidate, author
' and notes data, and the results are sent to the server. proctorestore_examdata drives the run,
' procto_readfoldersandfiles walks the extracted folders, and procto_readcanddetails feeds the
' candidate CSV files, in a fixed order, to helpers that post form-encoded requests to
' AuthorCandOperations.php with different op codes. The shared state is the progress counter,
' reset for each restore and reported through changeprogressvalue, and strbackupadminid, from
' which every reader rebuilds its folder names. gstrmode ("1" or "2") decides which id is used and
' which exam check runs, and in mode "1" each of the four posting helpers overwrites gstradminid
' with "0".
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text

Imports System.IO.Compression

Partial Public Class clsrestrorebackup
    ''' <summary>
    ''' strexmessage gates candidate posting in save_candidatedetailsto_server, which posts only
    ''' while it equals "". As an uninitialised String it starts as Nothing, and VB's = treats
    ''' Nothing as equal to "".
    ''' </summary>
    Private strexmessage, strtmpexamname() As String, strtmpexamname1() As String
    Private strexams As String, strtmpimgfiles() As String
    ''' <summary>
    ''' Set to True when proctorestore_examdata starts. Being Public, it lets other code see that a
    ''' restore has run.
    ''' </summary>
    Public gblnrestore As Boolean
    ''' <summary>
    ''' stradminid takes gstrcandid in mode "1" or gstradminid in mode "2". strbackupadminid is
    ''' derived by functoretbackupadminid from the archive path, and every folder name used below is
    ''' built from it.
    ''' </summary>
    Dim stradminid, strbackupadminid As String
    ''' <summary>
    ''' inttempprgcnt is the running progress value. It is reset to 1 for each restore and changes
    ''' only through procto_increment_progress.
    ''' </summary>
    Dim intsubtestcnt, inttempprgcnt As Integer

    Dim strexamtype As String = ""
    Private dtlevel1conf As DataTable

#Region "PROGRESS VALUE EVENTHANDLER"
    ''' <summary>
    ''' Raised with the new counter value after each increment. The value only grows during one
    ''' restore and has no fixed upper bound, because rows are counted per file and per candidate.
    ''' </summary>
    Public Event changeprogressvalue As changeprogressvalueEventHandler
#End Region

#Region "PROCTORED BACKUP PART"
    ''' <summary>
    ''' Returns an error message when the archive is missing or extracts to nothing. On success the
    ''' function name is never assigned, so the result is Nothing, and callers can test for that to
    ''' tell success from failure.
    ''' </summary>
    Public Function proctorestore_examdata(ByVal strzipfname As String) As String
        Dim src, dst As String

        gblnrestore = True
        ' The counter is reset before the first increment, so each restore's events start at 2.
        inttempprgcnt = 1
        procto_increment_progress()
        ' The admin details arrive as "id#name" and are copied into gstradminid and gstradminname
        ' before gstrmode picks stradminid, so mode "2" uses the freshly fetched id.
        Dim stradmindetails As String = modexportexam.fetch_adminid_forauthor()

        procto_extractadmin_details(stradmindetails)

        If gstrmode = "1" Then
            stradminid = gstrcandid
        ElseIf gstrmode = "2" Then
            stradminid = gstradminid
        End If

        src = strzipfname

        ' This must be set before the extraction path is built, because every later reader
        ' rebuilds its folder names from this field.
        strbackupadminid = functoretbackupadminid(strzipfname)

        If File.Exists(src) Then
            If Not String.IsNullOrEmpty(src) Then
                dst = App_path() & "\" & "User" & strbackupadminid & "_Backup"
                ' The target folder is cleared first because ZipFile.ExtractToDirectory throws an
                ' IOException when a file it would write already exists, so a second restore for
                ' the same admin would otherwise fail.
                procto_delete_directory(dst)
                ZipFile.ExtractToDirectory(src, dst)
                ' Only the top level is checked, so an archive holding even one empty folder
                ' counts as non-empty and goes on to the readers.
                If (IsDirectoryEmpty(dst)) Then
                    proctorestore_examdata = "Backup Zip folder is empty,unable to restore"
                    Cursor.Current = Cursors.Default
                    Exit Function
                End If
                procto_readfoldersandfiles(dst)
            Else
                proctorestore_examdata = "Backup folder is empty,unable to restore"
                Cursor.Current = Cursors.Default
                Exit Function
            End If
        Else
            proctorestore_examdata = "Backup File doesn't exist"
            Cursor.Current = Cursors.Default
            procto_delete_csvfiles()
            Exit Function
        End If

        ' Runs after a full read. The missing-file branch also calls it, but the empty-archive
        ' return above skips it.
        procto_delete_csvfiles()

        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Returns True only when the folder has neither files nor subfolders at its top level. Nested
    ''' content is not inspected, and a missing path makes Directory.GetDirectories throw.
    ''' </summary>
    Private Function IsDirectoryEmpty(ByVal path As String) As Boolean
        Dim res As Boolean = False
        Dim subDirs() As String = Directory.GetDirectories(path)
        Dim files() As String = Directory.GetFiles(path)
        If subDirs.Length = 0 AndAlso files.Length = 0 Then
            res = True
        End If
        Return res
    End Function

    ''' <summary>
    ''' Each top-level folder except User&lt;id&gt; and User&lt;id&gt;_Notes is treated as one exam
    ''' and passed by name to procto_readexamqusdetails. After that, the candidate, author and notes
    ''' folders are read in that fixed order, with a progress step around each.
    ''' </summary>
    Private Sub procto_readfoldersandfiles(ByVal extractpath As String)
        Dim strfoldername, destdir As String
        Dim userfolder As String = "User" + strbackupadminid
        Dim userfoldernotes As String = "User" + strbackupadminid + "_Notes"

        ' When isValidConnection fails, the FTP login dialog is shown modally so the later picture
        ' uploads have credentials. The restore continues whatever the user does in the dialog.
        If Not isValidConnection() Then
            Dim frmftplgn = New frmftplogin()
            frmftplgn.ShowDialog()
        End If

        Dim allQuestionDirectories As String() = Directory.GetDirectories(extractpath)

        For Each Dir As String In allQuestionDirectories

            strfoldername = Path.GetFileName(Dir)

            ' Example: with strbackupadminid "7", the folders User7 and User7_Notes are skipped
            ' here, and every other folder, whatever its name, is processed as exam data.
            If Not strfoldername = userfolder And Not strfoldername = userfoldernotes Then
                procto_readexamqusdetails(strfoldername)
            End If

        Next

        strfoldername = "User" + strbackupadminid

        ' Candidate data is restored only if the exam check for the current mode passes. With a
        ' gstrmode other than "1" or "2" it is skipped entirely, while author details and notes
        ' are still read.
        If gstrmode = "1" Then
            If checkfor_exams() Then
                procto_readcanddetails(strfoldername)
                procto_increment_progress()
            End If
        ElseIf gstrmode = "2" Then
            If checkfor_exams_forauthor() Then
                procto_readcanddetails(strfoldername)
                procto_increment_progress()
            End If
        End If

        procto_increment_progress()
        procto_readauthdetails(strfoldername)

        strfoldername = "User" + strbackupadminid + "_Notes"
        procto_increment_progress()
        procto_read_usernotes(strfoldername)

    End Sub

    ''' <summary>
    ''' The counter changes only here, and the event carries the new value, so listeners see 2, 3, 4
    ''' and so on after the reset.
    ''' </summary>
    Private Sub procto_increment_progress()
        inttempprgcnt = inttempprgcnt + 1
        RaiseEvent changeprogressvalue(inttempprgcnt)
    End Sub

    Private Sub procto_extractadmin_details(ByVal stradmindetails As String)
        Dim stradmin() As String

        stradmin = Split(stradmindetails, "#")

        ' UBound > 0 means at least two pieces. For example, "12#Admin" sets the id to "12" and
        ' the name to "Admin", any pieces after the second are ignored, and a string without "#"
        ' leaves both globals unchanged.
        If UBound(stradmin) > 0 Then
            gstradminid = stradmin(0)
            gstradminname = stradmin(1)
        End If


    End Sub

    ''' <summary>
    ''' Each CSV in the candidate folder is optional and is skipped if absent. Groups are sent
    ''' before candidates because the candidate step at once links each new candidate to its groups;
    ''' the exam-group links and results follow.
    ''' </summary>
    Private Sub procto_readcanddetails(ByVal dest As String)
        Dim strsrcfile, destfilepath As String
        Dim strsrcdir As String = App_path() & "\" & "User" & strbackupadminid & "_Backup" & "\" & dest

        destfilepath = ""

        If Not String.IsNullOrEmpty(strsrcdir) Then

            destfilepath = strsrcdir + "\" + "group_details.csv"
            If File.Exists(destfilepath) Then
                procto_add_groupdetailstoserver(destfilepath)
            End If

            destfilepath = strsrcdir + "\" + "Cand_Details.csv"
            If File.Exists(destfilepath) Then
                procto_add_canddetailstoserver(destfilepath, strsrcdir)
            End If

            destfilepath = strsrcdir + "\" + "section_details.csv"
            If File.Exists(destfilepath) Then
                procto_add_sectiondetailstoserver(destfilepath)
            End If

            destfilepath = strsrcdir + "\" + "subsection_details.csv"
            If File.Exists(destfilepath) Then
                procto_add_subsectiondetailstoserver(destfilepath)
            End If

            destfilepath = strsrcdir + "\" + "Tbl_Examgrouplink.csv"
            If File.Exists(destfilepath) Then
                procto_assignexamtogroup(destfilepath)
            End If

            destfilepath = strsrcdir + "\" + "results.csv"
            If File.Exists(destfilepath) Then
                procto_saveresults(destfilepath)
            End If


        Else
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Links one candidate to its candidate groups. Only rows whose typeid is "cg" and whose candid
    ''' equals intcandid are sent, and the server identifies the candidate by email rather than by
    ''' the file's id. A null candid reads as 0, and a non-numeric one makes CInt throw out of the
    ''' loop.
    ''' </summary>
    Private Sub procto_assign_candtogroup(ByVal destfilepath As String, ByVal candemailid As String, ByVal intcandid As Integer)
        Dim datarows() As DataRow, datarows1() As DataRow, groupname, examname, subtest As String
        Dim sectionname, subsectionname As String
        Dim strcandcommand, stridcand, usinfo, typeid As String

        If File.Exists(destfilepath) Then

            Dim dtcand As DataTable = get_datafrom_csv(destfilepath)

            For Each datarow As DataRow In dtcand.Rows

                typeid = IIf(IsDBNull(datarow("typeid")), "", datarow("typeid"))

                stridcand = IIf(IsDBNull(datarow("candid")), "0", datarow("candid"))

                Dim introwcandid As Integer = CInt(stridcand)

                groupname = IIf(IsDBNull(datarow("groupname")), "", datarow("groupname"))
                examname = IIf(IsDBNull(datarow("examname")), "", datarow("examname"))
                subtest = IIf(IsDBNull(datarow("subtest")), "NA", datarow("subtest"))
                sectionname = IIf(IsDBNull(datarow("sectionname")), "NA", datarow("sectionname"))
                subsectionname = IIf(IsDBNull(datarow("subsectionname")), "NA", datarow("subsectionname"))

                If (typeid = "cg" And intcandid = introwcandid) Then
                    save_Tbl_Examgrouplink(typeid, candemailid, groupname, examname, sectionname, subsectionname)
                End If

                ' Progress advances for every row read, matching or not, so a file of 5 rows
                ' restored for 3 candidates adds 15 steps.
                procto_increment_progress()

            Next

        End If
    End Sub

    ''' <summary>
    ''' First resolves the server's candidate id from the email (op 3), then posts op 2. Reply "1"
    ''' ends quietly and "2" shows a message. Exceptions are shown rather than thrown, so one failed
    ''' link does not stop the restore.
    ''' </summary>
    Private Sub save_Tbl_Examgrouplink(ByVal strtypeid As String, ByVal strcandemaild As String, ByVal strgrpname As String, ByVal strexname As String, ByVal strsecname As String, ByVal strsubsec As String)
        Dim intcandid As Integer


        ' A failed lookup yields 0, which is still sent as candid.
        intcandid = fetch_candidateid_fromserver(strcandemaild)

        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        Dim stropcode As String = "2"

        Try

            If NetworkInterface.GetIsNetworkAvailable() Then
                ' ServicePointManager.SecurityProtocol is process-wide, so this setting also
                ' applies to every later HTTPS request the application makes.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim myHttpWebRequest3 As Net.HttpWebRequest
                Dim uri1 As Uri = New Uri(gserverurl + "/AuthorCandOperations.php")
                myHttpWebRequest3 = WebRequest.Create(uri1)

                Dim postdata As String = ""

                ' Each free-text value is URL-encoded. The leading "&" only adds an empty pair
                ' before op.
                postdata = "&op=" + stropcode + "&candidateid=" + WebUtility.UrlEncode(gstrcandid) + "&typeid=" + WebUtility.UrlEncode(strtypeid) + "&candid=" + CStr(intcandid) + "&groupname=" + WebUtility.UrlEncode(strgrpname) + "&as=" + WebUtility.UrlEncode(gstrmode) + "&adminid=" + WebUtility.UrlEncode(gstradminid) + "&sectionname=" + WebUtility.UrlEncode(strsecname) + "&subsectionname=" + WebUtility.UrlEncode(strsubsec)
                Dim postreqstream As Byte() = System.Text.Encoding.UTF8.GetBytes(postdata)
                myHttpWebRequest3.Method = "POST"
                myHttpWebRequest3.ContentType = "application/x-www-form-urlencoded"

                Dim reqstream As System.IO.Stream = myHttpWebRequest3.GetRequestStream()
                reqstream.Write(postreqstream, 0, postreqstream.Length)
                reqstream.Close()

                Dim myHttpWebResponse As Net.WebResponse = myHttpWebRequest3.GetResponse()
                reqstream = myHttpWebResponse.GetResponseStream()
                Dim sr As New System.IO.StreamReader(reqstream)
                Dim stresult As String = sr.ReadToEnd()

                If stresult = "1" Then
                    sr.Close()
                    reqstream.Close()
                    myHttpWebResponse.Close()
                    Exit Sub
                ElseIf stresult = "2" Then
                    MsgBox("Could Not insert")
                ElseIf stresult = "3" Then
                End If

                sr.Close()
                reqstream.Close()
                myHttpWebResponse.Close()
            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Posts op 3 with the email and returns the parsed reply. Every failure ends as 0: the reply
    ''' "0" shows a message and falls through to the default return, a non-numeric reply makes CInt
    ''' throw into the Catch, and with no network no request is sent.
    ''' </summary>
    Private Function fetch_candidateid_fromserver(ByVal stremailid As String) As Integer
        Dim idval As Integer

        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        Dim stropcode As String = "3"


        Try

            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim myHttpWebRequest3 As Net.HttpWebRequest
                Dim uri1 As Uri = New Uri(gserverurl + "/AuthorCandOperations.php")
                myHttpWebRequest3 = WebRequest.Create(uri1)

                Dim postdata As String = ""

                postdata = "&op=" + stropcode + "&candidateid=" + WebUtility.UrlEncode(gstrcandid) + "&candidatemailid=" + WebUtility.UrlEncode(stremailid) + "&as=" + WebUtility.UrlEncode(gstrmode) + "&adminid=" + WebUtility.UrlEncode(gstradminid)
                Dim postreqstream As Byte() = System.Text.Encoding.UTF8.GetBytes(postdata)
                myHttpWebRequest3.Method = "POST"
                myHttpWebRequest3.ContentType = "application/x-www-form-urlencoded"

                Dim reqstream As System.IO.Stream = myHttpWebRequest3.GetRequestStream()
                reqstream.Write(postreqstream, 0, postreqstream.Length)
                reqstream.Close()

                Dim myHttpWebResponse As Net.WebResponse = myHttpWebRequest3.GetResponse()
                reqstream = myHttpWebResponse.GetResponseStream()
                Dim sr As New System.IO.StreamReader(reqstream)
                Dim stresult As String = sr.ReadToEnd()

                sr.Close()
                reqstream.Close()
                myHttpWebResponse.Close()

                ' Example: the reply "42" returns 42. The reply "0" parses to 0, shows the
                ' message, and the function also ends with 0.
                idval = CInt(stresult)

                If stresult = "0" Then
                    MsgBox("No candidates found")

                Else
                    Return idval
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Handles the exam-level group rows of Tbl_Examgrouplink.csv. Rows with typeid "eg", "pg" or
    ''' "lg" go to the server with op 14, while "cg" rows are left to procto_assign_candtogroup,
    ''' which runs once per candidate.
    ''' </summary>
    Private Sub procto_assignexamtogroup(ByVal destfilepath As String)
        Dim strexamgroup, groupname, examname, subtest, typeid, candemailid As String
        Dim sectionname, subsectionname As String
        Dim stridcand As String
        Dim intcandid As Integer

        Dim dtexamgroup As DataTable = get_datafrom_csv(destfilepath)

        For Each datarow As DataRow In dtexamgroup.Rows

            typeid = IIf(IsDBNull(datarow("typeid")), "", datarow("typeid"))

            stridcand = IIf(IsDBNull(datarow("candid")), "0", datarow("candid"))

            intcandid = CInt(stridcand)

            groupname = IIf(IsDBNull(datarow("groupname")), "", datarow("groupname"))
            examname = IIf(IsDBNull(datarow("examname")), "", datarow("examname"))
            subtest = IIf(IsDBNull(datarow("subtest")), "NA", datarow("subtest"))
            sectionname = IIf(IsDBNull(datarow("sectionname")), "NA", datarow("sectionname"))
            subsectionname = IIf(IsDBNull(datarow("subsectionname")), "NA", datarow("subsectionname"))

            If (typeid = "eg" Or typeid = "pg" Or typeid = "lg") Then
                save_examgroupto_server(typeid, examname, groupname, subtest, sectionname, subsectionname)
            End If

            ' Progress advances once per row, including rows with other typeids.
            procto_increment_progress()

        Next

    End Sub

    ''' <summary>
    ''' This sends operation 14. Server replies are ignored, and an exception or a missing
    ''' network shows a message.
    ''' </summary>
    Private Sub save_examgroupto_server(ByVal strtypeid As String, ByVal strexname As String, ByVal strgrpname As String, ByVal strsubtest As String, ByVal strsecname As String, ByVal strsubsecname As String)

        Dim stropcode As String

        ' In mode "1" the global admin id is overwritten with "0" before posting, and it stays "0"
        ' for every later reader of gstradminid.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        stropcode = "14"

        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

                Dim myHttpWebRequest3 As Net.HttpWebRequest
                Dim uri1 As Uri = New Uri(gserverurl + "/AuthorCandOperations.php")
                myHttpWebRequest3 = WebRequest.Create(uri1)

                Dim postdata As String = ""

                postdata = "&op=" + stropcode + "&candidateid=" + WebUtility.UrlEncode(gstrcandid) + "&typeid=" + WebUtility.UrlEncode(strtypeid) + "&examname=" + WebUtility.UrlEncode(strexname) + "&groupname=" + WebUtility.UrlEncode(strgrpname) + "&as=" + WebUtility.UrlEncode(gstrmode) + "&adminid=" + WebUtility.UrlEncode(gstradminid) + "&subtest=" + WebUtility.UrlEncode(strsubtest) + "&sectionname=" + WebUtility.UrlEncode(strsecname) + "&subsectionname=" + WebUtility.UrlEncode(strsubsecname)
                Dim postreqstream As Byte() = System.Text.Encoding.UTF8.GetBytes(postdata)
                myHttpWebRequest3.Method = "POST"
                myHttpWebRequest3.ContentType = "application/x-www-form-urlencoded"

                Dim reqstream As System.IO.Stream = myHttpWebRequest3.GetRequestStream()
                reqstream.Write(postreqstream, 0, postreqstream.Length)
                reqstream.Close()

                Dim myHttpWebResponse As Net.WebResponse = myHttpWebRequest3.GetResponse()
                reqstream = myHttpWebResponse.GetResponseStream()
                Dim sr As New System.IO.StreamReader(reqstream)
                Dim stresult As String = sr.ReadToEnd()

                If stresult = "1" Then
                ElseIf stresult = "2" Then

                ElseIf stresult = "3" Then
                End If

                sr.Close()
                reqstream.Close()
                myHttpWebResponse.Close()
            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Posts each candidate and then links it to its groups from Tbl_Examgrouplink.csv in the same
    ''' folder. With gblndefserv set, candcnt starts from functoretcandidate_count and rows are
    ''' restored only while it is below 10.
    ''' </summary>
    Private Sub procto_add_canddetailstoserver(ByVal destfilepath As String, ByVal strfilepath As String)
        Dim groupname, candname, candemail, candpasswd, typeid, canduserid, cprofpic As String
        Dim intcandcnt, intmaxcand As Integer
        Dim destgroupfile As String

        destgroupfile = strfilepath + "\" + "Tbl_Examgrouplink.csv"

        Dim dtcand As DataTable = get_datafrom_csv(destfilepath)
        Dim intcandid As Integer
        Dim stridcand As String = ""
        Dim candcnt As Integer = functoretcandidate_count()

        For Each datarow As DataRow In dtcand.Rows

            candname = IIf(IsDBNull(datarow("candname")), "", datarow("candname"))

            stridcand = IIf(IsDBNull(datarow("candid")), "0", datarow("candid"))

            intcandid = CInt(stridcand)

            canduserid = IIf(IsDBNull(datarow("canduserid")), "NA", datarow("canduserid"))

            candemail = IIf(IsDBNull(datarow("candemailid")), "", datarow("candemailid"))

            candpasswd = IIf(IsDBNull(datarow("candpassword")), "", datarow("candpassword"))

            cprofpic = IIf(IsDBNull(datarow("candprofilepic")), "NA", datarow("candprofilepic"))

            If gblndefserv Then
                ' Example: with a starting count of 8 and five rows, the first two rows are saved
                ' (at counts 8 and 9). The counter still rises for skipped rows, so the other
                ' three are dropped.
                If candcnt < 10 Then
                    save_candidatedetailsto_server(candname, candemail, candpasswd, canduserid, cprofpic, strfilepath)
                    procto_assign_candtogroup(destgroupfile, candemail, intcandid)
                End If

                candcnt = candcnt + 1
            Else
                save_candidatedetailsto_server(candname, candemail, candpasswd, canduserid, cprofpic, strfilepath)
                procto_assign_candtogroup(destgroupfile, candemail, intcandid)
            End If

            procto_increment_progress()

        Next

    End Sub

    ''' <summary>
    ''' Uploads the profile picture first when one is named, then posts op 1 only if strexmessage is
    ''' still empty; otherwise the candidate is skipped with a message about FTP credentials.
    ''' Replies "2", "3" and "4" all show the same not-added message, and "1" is silent.
    ''' </summary>
    Private Sub save_candidatedetailsto_server(ByVal strcandname As String, ByVal strcandemailid As String, ByVal strcandpasswd As String, ByVal strcanduserid As String, ByVal strcandprofpic As String, ByVal strfilepath As String)
        Dim strmode, stradmid, sripaddr, canduserid, imgfilename As String
        Dim stropcode As String

        canduserid = strcanduserid

        imgfilename = strcandprofpic

        ' "NA" is the value procto_add_canddetailstoserver substitutes for a null candprofilepic,
        ' so such candidates skip the upload.
        If strcandprofpic <> "NA" Then
            proctoupload_candprofpic(imgfilename, strfilepath)
        End If

        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        stropcode = "1"


        If strexmessage = "" Then

            Try

                If NetworkInterface.GetIsNetworkAvailable() Then
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                    Dim myHttpWebRequest3 As Net.HttpWebRequest
                    Dim uri1 As Uri = New Uri(gserverurl + "/AuthorCandOperations.php")

                    myHttpWebRequest3 = WebRequest.Create(uri1)

                    Dim postdata As String = ""

                    postdata = "&op=" + stropcode + "&candidateid=" + WebUtility.UrlEncode(gstrcandid) + "&candname=" + WebUtility.UrlEncode(strcandname) + "&candemailid=" + WebUtility.UrlEncode(strcandemailid) + "&candpasswd=" + WebUtility.UrlEncode(strcandpasswd) + "&as=" + WebUtility.UrlEncode(gstrmode) + "&adminid=" + WebUtility.UrlEncode(gstradminid) + "&userid=" + WebUtility.UrlEncode(canduserid) + "&candprofpic=" + WebUtility.UrlEncode(imgfilename)
                    Dim postreqstream As Byte() = System.Text.Encoding.UTF8.GetBytes(postdata)
                    myHttpWebRequest3.Method = "POST"
                    myHttpWebRequest3.ContentType = "application/x-www-form-urlencoded"

                    Dim reqstream As System.IO.Stream = myHttpWebRequest3.GetRequestStream()
                    reqstream.Write(postreqstream, 0, postreqstream.Length)
                    reqstream.Close()

                    Dim myHttpWebResponse As Net.WebResponse = myHttpWebRequest3.GetResponse()
                    reqstream = myHttpWebResponse.GetResponseStream()
                    Dim sr As New System.IO.StreamReader(reqstream)
                    Dim stresult As String = sr.ReadToEnd()

                    If stresult = "1" Then
                    ElseIf stresult = "2" Then
                        MsgBox("Candidate " & strcandemailid & " is not added", MsgBoxStyle.Information, "Add candidate")
                    ElseIf stresult = "3" Then
                        MsgBox("Candidate " & strcandemailid & " is not added", MsgBoxStyle.Information, "Add candidate")
                    ElseIf stresult = "4" Then
                        MsgBox("Candidate " & strcandemailid & " is not added", MsgBoxStyle.Information, "Add candidate")
                    End If

                    sr.Close()
                    reqstream.Close()
                    myHttpWebResponse.Close()
                Else
                    MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox("Candidate Is Not added,check your ftp login credentials To upload picture")
        End If
    End Sub

#End Region

End Class

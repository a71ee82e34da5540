Imports System.Net
Imports System.IO
Imports System.Text

Public Class frmcreatesubtest
    ''' <summary>
    ''' Raw exam-list reply as three "*"-separated parts (names, folders, numbers), each part a
    ''' "#"-separated list; procto_populate_exams_incombo parses it.
    ''' </summary>
    Dim strexams As String
    ''' <summary>
    ''' Exam numbers in the same order as the exam names; like str_tmpfoldername, the array ends
    ''' with one spare empty slot.
    ''' </summary>
    Dim strtmpexamnumber() As String
    ''' <summary>
    ''' Folder names parsed from the second part of strexams, in the same order as cboexamname's
    ''' items.
    ''' </summary>
    Dim str_tmpfoldername() As String
    ''' <summary>
    ''' Edit data "exam#test#examtype", split by procto_populate_questions.
    ''' </summary>
    Dim strtmptext As String
    ''' <summary>
    ''' "cr" to create a test module and "e" to edit one; most methods choose between cboexamname
    ''' and the edit fields by this value.
    ''' </summary>
    Dim strtype As String
    ''' <summary>
    ''' Test name as loaded for editing; saving under a different name deletes the server file that
    ''' has this name.
    ''' </summary>
    Dim strtmpsubexamname As String
    ''' <summary>
    ''' Exam QB name in edit mode; server requests use it in place of cboexamname.Text.
    ''' </summary>
    Dim strtmpmainexamname As String
    ''' <summary>
    ''' Names read from SubTests.xml, followed by one spare empty slot; check_subtestexists compares
    ''' against it.
    ''' </summary>
    Dim strtmpsubtests() As String
    ''' <summary>
    ''' Count of existing test modules for the selected exam, refreshed on each save and checked
    ''' against the limit of 10.
    ''' </summary>
    Dim intsubtestcnt As Integer
    ''' <summary>
    ''' "Online" or "PPE" from the radio buttons in create mode, or the third field of strtmptext in
    ''' edit mode; it is sent as examtype and passed to frmviewques.
    ''' </summary>
    Dim strexamtype As String

    ''' <summary>
    ''' Both branches set Handled, so every typed key is swallowed and the selection mode can only
    ''' be changed by picking an item.
    ''' </summary>
    Private Sub cboquesselection_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboquesselection.KeyPress
        If e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboquesselection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboquesselection.SelectedIndexChanged
        Dim intloopcnt As Integer = 0
        ' Switching to Manual unticks every question and clears the random count; in edit mode it
        ' also blanks the per-category counts in datagrdcategory column 2.
        If cboquesselection.Text = "Manual" Then
            clear_datagrid()
            txtnumofques.Text = ""
            If strtype = "e" Then
                For intloopcnt = 0 To datagrdcategory.Rows.Count - 1
                    datagrdcategory.Rows(intloopcnt).Cells(2).Value = ""
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' strty is "cr" or "e"; strid is the edit data stored in strtmptext.
    ''' </summary>
    Sub New(ByVal strty As String, ByVal strid As String)
        InitializeComponent()
        strtype = strty
        strtmptext = strid
    End Sub


    ''' <summary>
    ''' gstrmode "1" uses the candidate request and "2" the author request; any other value fetches
    ''' nothing and leaves the combo as it was.
    ''' </summary>
    Private Sub populate_examnames()
        If gstrmode = "1" Then
            procto_fetch_examdetails_fromserver()
        ElseIf gstrmode = "2" Then
            procto_fetch_examdetails_fromserver_forauthor()
        End If
        ' Selecting the first exam raises cboexamname_SelectedIndexChanged, which loads that
        ' exam's questions and categories.
        If cboexamname.Items.Count <> 0 Then
            cboexamname.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Posts op 2 to AuthorCreatedb.php with the candidate id and strexamtype, stores the reply in
    ''' strexams and rebuilds the exam combo from it.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver()
        Dim strcompleteuri As String
        Dim strurl As System.Uri
        Dim strstring As String
        Dim encoding As New System.Text.UTF8Encoding
        Dim postData As String
        Dim Stream As Stream = Nothing
        Dim webReq As HttpWebRequest
        Dim sendData As Byte()
        Dim WebResponse_Renamed As WebResponse = Nothing
        Dim strop As String = "2"
        Dim streader As StreamReader
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ' ServicePointManager.SecurityProtocol applies to the whole process, so this also
                ' affects every later request in the program.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                strcompleteuri = gserverurl & "/AuthorCreatedb.php"
                strurl = New System.Uri(strcompleteuri)
                webReq = CType(WebRequest.Create(strurl), HttpWebRequest)
                strstring = ""
                strstring = "&op=" & strop & "&candidateid=" & gstrcandid & "&examtype=" & strexamtype
                sendData = encoding.GetBytes(strstring)
                webReq.Method = "POST"
                webReq.ContentType = "application/x-www-form-urlencoded"
                Stream = webReq.GetRequestStream
                Stream.Write(sendData, 0, sendData.Length)
                Stream.Close()
                WebResponse_Renamed = webReq.GetResponse
                Stream = WebResponse_Renamed.GetResponseStream
                streader = New StreamReader(Stream)
                postData = streader.ReadToEnd()
                ' strexams is set before the reply codes are checked, but "1" and "2" return
                ' before procto_populate_exams_incombo, so the combo is not rebuilt for them.
                strexams = postData
                streader.Close()
                Stream.Close()
                WebResponse_Renamed.Close()
                If postData = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "Create test module")
                    Exit Sub
                ElseIf postData = "2" Then
                    MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Create test module")
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' Clearing strexams makes procto_populate_exams_incombo empty the combo after any
            ' failure.
            strexams = ""
            MsgBox(ex.Message, MsgBoxStyle.Information, "Create test module")
        End Try
        procto_populate_exams_incombo()
    End Sub

    ''' <summary>
    ''' Same flow as procto_fetch_examdetails_fromserver, but as op 5 to AuthorOperations.php,
    ''' identified by author and admin ids.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver_forauthor()
        Dim strcompleteuri As String
        Dim strurl As System.Uri
        Dim strstring As String
        Dim encoding As New System.Text.UTF8Encoding
        Dim postData As String
        Dim Stream As Stream = Nothing
        Dim webReq As HttpWebRequest
        Dim sendData As Byte()
        Dim WebResponse_Renamed As WebResponse = Nothing
        Dim strop As String = "5"
        Dim streader As StreamReader
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                strcompleteuri = gserverurl & "/AuthorOperations.php"
                strurl = New System.Uri(strcompleteuri)
                webReq = CType(WebRequest.Create(strurl), HttpWebRequest)
                strstring = ""
                strstring = "&op=" & strop & "&authid=" & gstrcandid & "&adminid=" & gstradminid & "&examtype=" & strexamtype
                sendData = encoding.GetBytes(strstring)
                webReq.Method = "POST"
                webReq.ContentType = "application/x-www-form-urlencoded"
                Stream = webReq.GetRequestStream
                Stream.Write(sendData, 0, sendData.Length)
                Stream.Close()
                WebResponse_Renamed = webReq.GetResponse
                Stream = WebResponse_Renamed.GetResponseStream
                streader = New StreamReader(Stream)
                postData = streader.ReadToEnd()
                strexams = postData
                streader.Close()
                Stream.Close()
                WebResponse_Renamed.Close()
                ' A "2" reply is not caught here; it reaches procto_populate_exams_incombo, where
                ' having no "*" leaves the combo empty.
                If postData = "1" Then
                    MsgBox("No records found", MsgBoxStyle.Information, "Create test module")
                    Exit Sub
                ElseIf postData = "2" Then
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strexams = ""
            MsgBox(ex.Message, MsgBoxStyle.Information, "Create test module")
        End Try
        procto_populate_exams_incombo()
    End Sub

    Private Sub procto_populate_exams_incombo()
        Dim intcnt As Integer = 0
        Dim strarr() As String
        Dim strexamname As String
        Dim strtmpfolder As String = ""
        Dim strtmpnumber As String = ""
        ' Both arrays restart with one empty slot; each value fills the last slot and then grows
        ' the array by one, so they always end with a spare slot.
        ReDim str_tmpfoldername(0)
        ReDim strtmpexamnumber(0)
        cboexamname.Items.Clear()
        If strexams = "" Then
            Exit Sub
        End If
        ' For example "Maths#Physics#*f1#f2#*7#9#" gives three parts; at least one "*" is needed
        ' to parse anything, and the code reads strarr(2), so a valid reply must have two.
        strarr = Split(strexams, "*")
        If UBound(strarr) > 0 Then
            strexamname = strarr(0)
            strtmpfolder = strarr(1)
            strtmpnumber = strarr(2)
            Dim strtempexamsplit() As String = Split(strexamname, "#")
            ' With a trailing "#", "Maths#Physics#" splits into {"Maths","Physics",""}, and the
            ' loop stops before the empty last item; a part with no "#" is added as one whole
            ' name.
            If UBound(strtempexamsplit) > 0 Then
                For intcnt = 0 To UBound(strtempexamsplit) - 1
                    cboexamname.Items.Add(strtempexamsplit(intcnt))
                Next
            ElseIf UBound(strtempexamsplit) = 0 Then
                cboexamname.Items.Add(strtempexamsplit(0))
            End If
            Dim strfoldersplit() As String = Split(strtmpfolder, "#")
            If UBound(strfoldersplit) > 0 Then
                For intcnt = 0 To UBound(strfoldersplit) - 1
                    ' The value goes into the spare last slot, and ReDim Preserve then adds a new
                    ' spare slot after it.
                    str_tmpfoldername(UBound(str_tmpfoldername)) = strfoldersplit(intcnt)
                    ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
                Next
            ElseIf UBound(strfoldersplit) = 0 Then
                str_tmpfoldername(UBound(str_tmpfoldername)) = strfoldersplit(0)
                ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
            End If
            Dim strnumsplit() As String = Split(strtmpnumber, "#")
            If UBound(strnumsplit) > 0 Then
                For intcnt = 0 To UBound(strnumsplit) - 1
                    strtmpexamnumber(UBound(strtmpexamnumber)) = strnumsplit(intcnt)
                    ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
                Next
            ElseIf UBound(strnumsplit) = 0 Then
                strtmpexamnumber(UBound(strtmpexamnumber)) = strnumsplit(0)
                ReDim Preserve strtmpexamnumber(UBound(strtmpexamnumber) + 1)
            End If
        End If
        If cboexamname.Items.Count <> 0 Then
            cboexamname.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Validates the name, the limits and the question selection for the current mode, then updates
    ''' the counts and uploads the test file.
    ''' </summary>
    Private Sub butsave_Click(sender As Object, e As EventArgs) Handles butsave.Click
        Dim intnumofques As Integer = 0
        Dim intavailnumofques As Integer = 0
        Dim strtmpexamname As String = ""
        Dim strtmpsubexamname As String = ""
        ' The count is fetched before validation so the limit of 10 below uses the server's
        ' current number.
        intsubtestcnt = functoret_subtestcount(cboexamname.Text)
        If txtsubexamname.Text = "" Then
            MsgBox("Please enter the test name", MsgBoxStyle.Information, "Create test module")
            txtsubexamname.Focus()
            Exit Sub
        End If
        Dim strsubtestname As String = txtsubexamname.Text & ".txt"
        If strtype = "cr" Then
            ' The limit applies only when gblndefserv is set, and only when creating.
            If gblndefserv Then
                If intsubtestcnt >= 10 Then
                    MsgBox("Standard edition allows to create maximum 10 Test Modules", MsgBoxStyle.Information, "Create test module")
                    Exit Sub
                End If
            End If
            ' The exam folder is "User<id>_<exam>", using the candidate id in mode "1" and the
            ' admin id in mode "2"; for example id 42 and exam "Maths" give "User42_Maths".
            If gstrmode = "1" Then
                strtmpexamname = "User" & gstrcandid & "_" & cboexamname.Text
            ElseIf gstrmode = "2" Then
                strtmpexamname = "User" & gstradminid & "_" & cboexamname.Text
            End If
            ' check_subtestexists downloads SubTests.xml again and compares names ignoring case;
            ' in create mode a match stops the save.
            If check_subtestexists(txtsubexamname.Text, cboexamname.Text) Then
                MsgBox("Exam Name already exist give different name", MsgBoxStyle.Information, "Create test module")
                txtsubexamname.Focus()
                Exit Sub
            End If
        End If
        If strtype = "e" Then
            If gstrmode = "1" Then
                strtmpsubexamname = "User" & gstrcandid & "_" & lblmainexamname.Text
            ElseIf gstrmode = "2" Then
                strtmpsubexamname = "User" & gstradminid & "_" & lblmainexamname.Text
            End If
            ' In edit mode the test's own name also matches, so saving without renaming asks to
            ' replace it.
            If check_subtestexists(txtsubexamname.Text, lblmainexamname.Text) Then
                If MsgBox("Exam Name already exist, Do you want to replace?", MsgBoxStyle.YesNo, "Exam name exist") = MsgBoxResult.No Then
                    txtsubexamname.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' validate_examname accepts only ASCII letters, digits, hyphen and space, and it rejects
        ' an empty name.
        If validate_examname(txtsubexamname.Text) = False Then
            MsgBox("Enter valid exam name, alphanumeric character,hyphen and space allowed", MsgBoxStyle.Information, "invalid exam name")
            txtsubexamname.Focus()
            Exit Sub
        End If
        If Len(txtsubexamname.Text) <= 0 Then
            MsgBox("Exam name cannot be blank", MsgBoxStyle.Information, "Create test module")
            txtsubexamname.Focus()
            Exit Sub
        End If
        If Len(txtsubexamname.Text) > 20 Then
            MsgBox("Sub Test name cannot be more than 20 characters", MsgBoxStyle.Information, "Create test module")
            txtsubexamname.Focus()
            Exit Sub
        End If
        If strtype = "cr" Then
            If cbotesttype.Text = "Default" Then
                ' Random mode unticks everything first, then ticks the requested number of
                ' distinct rows; a count larger than the grid's row count is rejected before any
                ' row is ticked.
                If cboquesselection.Text = "Random" Then
                    clear_datagrid()
                    If txtnumofques.Text = "" Then
                        MsgBox("Enter number of questions to be selected randomly", MsgBoxStyle.Information, "Create test module")
                        txtnumofques.Focus()
                        Exit Sub
                    End If
                    intavailnumofques = datagrdcustomize.Rows.Count
                    If Val(txtnumofques.Text) > intavailnumofques Then
                        MsgBox("Sufficient Questions not avialable", MsgBoxStyle.Information, "Exam Questions")
                        Exit Sub
                    Else
                        fetch_ques_randomly()
                    End If
                ElseIf cboquesselection.Text = "Manual" Then
                    ' Manual mode keeps the user's ticks and only needs at least one of them.
                    If check_ques_selected() = False Then
                        MsgBox("Please select the question for the test by checking include checkbox", MsgBoxStyle.Information, "Create test module")
                        Exit Sub
                    End If
                End If
            ElseIf cbotesttype.Text = "Categorywise" Then
                ' In Categorywise mode the ticks come from the tree through
                ' proctoupdate_questiongrid, so none means the chosen categories have no
                ' questions.
                If check_ques_selected() = False Then
                    MsgBox("Questions are not available for this category, please check", MsgBoxStyle.Information, "Create test module")
                    Exit Sub
                End If
            End If
        ElseIf strtype = "e" Then
            If cbotesttype.Text = "Default" Then
                If cboquesselection.Text = "Random" Then
                    clear_datagrid()
                    If txtnumofques.Text = "" Then
                        MsgBox("Enter number of questions to be selected randomly", MsgBoxStyle.Information, "Create test module")
                        txtnumofques.Focus()
                        Exit Sub
                    End If
                    intavailnumofques = datagrdcustomize.Rows.Count
                    If Val(txtnumofques.Text) > intavailnumofques Then
                        MsgBox("Sufficient Questions not avialable", MsgBoxStyle.Information, "Exam Questions")
                        Exit Sub
                    Else
                        fetch_ques_randomly()
                    End If
                ElseIf cboquesselection.Text = "Manual" Then
                    ' In edit mode, Manual clears the random count and the per-category counts but
                    ' keeps the question ticks.
                    txtnumofques.Text = ""
                    For intloopcnt As Integer = 0 To datagrdcategory.Rows.Count - 1
                        datagrdcategory.Rows(intloopcnt).Cells(2).Value = ""
                    Next
                    If check_ques_selected() = False Then
                        MsgBox("Please select the question for the test by checking include checkbox")
                        Exit Sub
                    End If
                End If
            ElseIf cbotesttype.Text = "Categorywise" Then
                If check_ques_selected() = False Then
                    MsgBox("Questions are not available for this category, please check", MsgBoxStyle.Information, "Create test module")
                    Exit Sub
                End If
            End If
        End If
        ' Counted after any random selection, so the label and the file header show the final
        ' number of ticks.
        intnumofques = fetch_totalques()
        update_total_category_ques_selected()
        lbltotquesselected.Text = ""
        lbltotquesselected.Text = "Total Question selected: " & intnumofques
        procto_save_custexams_toserver()
    End Sub

    ''' <summary>
    ''' Stops at the first ticked row; Convert.ToBoolean reads an unset cell (Nothing) as False.
    ''' </summary>
    Private Function check_ques_selected() As Boolean
        Dim blnfound As Boolean = False
        Dim intloopcnt As Integer
        Dim blncheck As Boolean
        For intloopcnt = 0 To datagrdcustomize.Rows.Count - 1
            blncheck = Convert.ToBoolean(datagrdcustomize.Rows(intloopcnt).Cells(5).Value)
            If blncheck = True Then
                blnfound = True
                Exit For
            End If
        Next
        check_ques_selected = blnfound
    End Function

    ''' <summary>
    ''' Unticks every question and resets the total label to its empty form.
    ''' </summary>
    Private Sub clear_datagrid()
        Dim intloopcnt As Integer
        For intloopcnt = 0 To datagrdcustomize.Rows.Count - 1
            datagrdcustomize.Rows(intloopcnt).Cells(5).Value = False
        Next
        lbltotquesselected.Text = ""
        lbltotquesselected.Text = "Total Question selected: "
    End Sub

    ''' <summary>
    ''' Ticks txtnumofques distinct rows chosen at random; intqidarr holds the 1-based row numbers
    ''' already picked, plus one spare slot.
    ''' </summary>
    Private Sub fetch_ques_randomly()
        Dim intlooper As Integer = 1
        Dim intrecnum As Integer
        Dim intval As Integer
        Dim intrcnt As Integer = 0
        Dim introwcnt As Integer
        Dim intqidarr(0) As Integer
        Dim intnumofques As Integer
        intnumofques = CInt(Val(txtnumofques.Text))
        intrecnum = datagrdcustomize.Rows.Count
check_again:
        ' Randomize reseeds the generator from the system timer before each draw.
        Randomize()
        ' Int(N * Rnd() + 1) gives 1 to N because Rnd is in [0, 1); with 30 rows and Rnd = 0.5,
        ' Int(16) = 16, which ticks row index 15.
        intrcnt = CShort(Int((intrecnum - intlooper + 1) * Rnd() + intlooper))
        ' A repeated number is dropped and another is drawn, so the loop ends only after intval
        ' distinct rows are ticked; the caller has already checked that the count does not exceed
        ' the rows.
        If check_exists_random_num(intrcnt, intqidarr) = False Then
            intqidarr(UBound(intqidarr)) = intrcnt
            ReDim Preserve intqidarr(UBound(intqidarr) + 1)
            intval += 1
            introwcnt = intrcnt - 1
            datagrdcustomize.Rows(introwcnt).Cells(5).Value = True
        End If
        If intval < intnumofques Then
            GoTo check_again
        End If
    End Sub

    ''' <summary>
    ''' The loop stops at UBound - 1 because the last slot of intqidarr is the spare one, which is
    ''' still 0.
    ''' </summary>
    Private Function check_exists_random_num(ByVal inttmpnum As Integer, ByVal intqidarr() As Integer) As Boolean
        Dim intloopcnt As Integer
        Dim blnfound As Boolean = False
        Dim inttmpmatchval As Integer
        For intloopcnt = 0 To UBound(intqidarr) - 1
            inttmpmatchval = intqidarr(intloopcnt)
            If inttmpnum = inttmpmatchval Then
                blnfound = True
                Exit For
            End If
        Next
        check_exists_random_num = blnfound
    End Function

    ''' <summary>
    ''' Builds the exam folder name, removes the old file after a rename, writes the test file
    ''' locally and uploads it to the exam's subtests folder on the FTP server.
    ''' </summary>
    Private Sub procto_save_custexams_toserver()
        Dim strdomainname As String
        ' FTP paths start from functoretfinalftppath(), while the HTTP downloads elsewhere start
        ' from gserverurl.
        strdomainname = functoretfinalftppath()
        Me.Cursor = Cursors.WaitCursor
        Dim streamwriter As StreamWriter
        Dim strtmpexamname As String = ""
        Dim strtmpsubfilename As String = ""
        Dim strtmpquesstr As String = ""
        Dim strsubtestname As String = txtsubexamname.Text
        Dim strtmpfilename As String = ""
        If strtype = "cr" Then
            If gstrmode = "1" Then
                strtmpexamname = "User" & gstrcandid & "_" & cboexamname.Text
            ElseIf gstrmode = "2" Then
                strtmpexamname = "User" & gstradminid & "_" & cboexamname.Text
            End If
        ElseIf strtype = "e" Then
            If gstrmode = "1" Then
                strtmpexamname = "User" & gstrcandid & "_" & lblmainexamname.Text
            ElseIf gstrmode = "2" Then
                strtmpexamname = "User" & gstradminid & "_" & lblmainexamname.Text
            End If
        End If
        strtmpsubfilename = strsubtestname & ".txt"

        'delete the main file before saving new file if edit case and file name renamed
        If strtype = "e" Then
            ' Only a rename in edit mode deletes a file; a failed delete is shown, and the new
            ' file is still written and uploaded.
            If strsubtestname <> strtmpsubexamname Then
                Dim strtmpfname As String = strtmpsubexamname & ".txt"
                Try
                    If CheckIfFtpFileExists(strdomainname & "/" & strtmpexamname & "/subtests/" & strtmpfname) Then
                        ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                        Dim ftpDeleteRequest As FtpWebRequest = CType(WebRequest.Create(strdomainname & "/" & strtmpexamname & "/subtests/" & strtmpfname), FtpWebRequest)
                        ftpDeleteRequest.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                        ftpDeleteRequest.Method = System.Net.WebRequestMethods.Ftp.DeleteFile
                        Dim ftpDeleteResponse As FtpWebResponse = ftpDeleteRequest.GetResponse()
                        ftpDeleteResponse.Close()
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If

        ' Any stale local copy is deleted first, so StreamWriter starts an empty file.
        strtmpfilename = App_path() & "\" & strtmpsubfilename
        If checkfor_fileexists(strtmpfilename) Then
            procto_delete_file(strtmpfilename)
        End If
        streamwriter = New StreamWriter(strtmpfilename)
        ' The whole file is one string: a header and one line per ticked question, as built by
        ' functoret_questdet.
        strtmpquesstr = functoret_questdet()
        streamwriter.WriteLine(strtmpquesstr)
        streamwriter.Close()

        Dim strclseuploadfilename As String = strtmpsubfilename
        Try
            ' Both branches upload the same way; CheckIfFtpFileExists may open the FTP login
            ' dialog before the upload.
            If CheckIfFtpFileExists(strdomainname & "/" & strtmpexamname & "/subtests/" & strtmpsubfilename) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim ftpDeleteRequest As FtpWebRequest = CType(WebRequest.Create(strdomainname & "/" & strtmpexamname & "/subtests/" & strtmpsubfilename), FtpWebRequest)
                ftpDeleteRequest.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                ftpDeleteRequest.Method = System.Net.WebRequestMethods.Ftp.DeleteFile

                'after successfully upload file to ftp server, then delete
                'the file from local folder

                procto_upload_filetoserver(strclseuploadfilename, strtmpexamname, strtmpsubfilename)
            Else
                procto_upload_filetoserver(strclseuploadfilename, strtmpexamname, strtmpsubfilename)
            End If

            ' These steps run only if the upload did not throw; procto_upload_filetoserver
            ' rethrows its errors, so they land in the Catch below.
            MsgBox("Test Module saved successfully", MsgBoxStyle.Information, "Create test module")
            intsubtestcnt += 1
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub procto_upload_filetoserver(ByVal sourcefile As String, ByVal strexamname As String, ByVal strfilename As String)
        Dim strtmpfilename, strdomainname As String
        strdomainname = functoretfinalftppath()
        strtmpfilename = App_path() & "\" & strfilename
        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Dim ftpRequest As FtpWebRequest = CType(WebRequest.Create(strdomainname & "/" & strexamname & "/subtests/" & strfilename), FtpWebRequest)
            ftpRequest.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            ftpRequest.Method = System.Net.WebRequestMethods.Ftp.UploadFile
            ' The whole file is read into memory and written in one call.
            Dim file() As Byte = System.IO.File.ReadAllBytes(strtmpfilename)
            Dim strmreader As System.IO.Stream = ftpRequest.GetRequestStream()
            strmreader.Write(file, 0, file.Length)
            strmreader.Close()
            strmreader.Dispose()
            ' once after creating test, delte the file from local path
            procto_delete_filefromlocalpath(strtmpfilename)

        Catch ex As Exception
            ' Rethrowing leaves the local file in place and lets procto_save_custexams_toserver
            ' show the error and skip its success message.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends GetFileSize: a reply means the file exists, while FileUnavailable or no response means
    ''' it is absent; NotLoggedIn opens frmftplogin and tries again.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        Dim blnstatus As Boolean
        Dim intcnt = 0
        Dim blnlogin As Boolean = False
        checkfor_ftploginfile()
once_again:
        ' The request below is built again on each pass, so it reads gstrserusername and
        ' gstrserpasswd after the login dialog has closed.
        If blnlogin Then
            Dim objlogin As New frmftplogin
            objlogin.ShowDialog()
            blnlogin = False
            intcnt += 1
        End If

        ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Dim ftpRequest As FtpWebRequest = CType(WebRequest.Create(fileUri), FtpWebRequest)
        ftpRequest.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
        ftpRequest.Method = System.Net.WebRequestMethods.Ftp.GetFileSize
        Try
            Dim ftpResponse As FtpWebResponse = CType(ftpRequest.GetResponse(), FtpWebResponse)
            ftpResponse.Close()
            blnstatus = True
        Catch ex As WebException
            Dim ftpResp As FtpWebResponse = ex.Response
            If ftpResp IsNot Nothing Then ftpResp.Close()
            ' A WebException with no response, such as a connection failure, counts as file
            ' absent; status codes other than these two leave blnstatus False.
            If ftpResp Is Nothing OrElse FtpStatusCode.ActionNotTakenFileUnavailable = ftpResp.StatusCode Then
                blnstatus = False
            ElseIf FtpStatusCode.NotLoggedIn = ftpResp.StatusCode Then
                ' intcnt counts the dialogs shown, so at most 3 logins are offered; after that, or
                ' once gblnftplogincancel is set, the flag is reset for the next call and False is
                ' returned.
                If intcnt < 3 And gblnftplogincancel = False Then
                    blnlogin = True
                    GoTo once_again
                Else
                    MsgBox("Login failed or canceled", MsgBoxStyle.Information, "upload test module failure")
                    blnlogin = False
                    gblnftplogincancel = False
                    blnstatus = False
                End If
            End If
        End Try
        CheckIfFtpFileExists = blnstatus
    End Function

    Private Sub procto_delete_filefromlocalpath(ByVal strfilepath As String)
        If System.IO.File.Exists(strfilepath) Then
            System.IO.File.Delete(strfilepath)
        End If
    End Sub

    ''' <summary>
    ''' Header lines ExamName, SubExamName, Numofques and TestType are followed by one "Qid:
    ''' &lt;id&gt;:&lt;question&gt;:&lt;subcategory&gt;" line per ticked row;
    ''' procto_read_fromlocalfile reads the Qid and TestType lines back.
    ''' </summary>
    Private Function functoret_questdet() As String
        Dim strtmpstr As String = ""
        Dim strquesdet As String = ""
        Dim inttmpqid As Integer
        Dim strtmpques As String = ""
        Dim strtmpsubcatname As String = ""
        Dim intloopcnt As Integer
        Dim intnumofques As Integer = 0
        Dim blncheck As Boolean

        intnumofques = fetch_totalques()
        If strtype = "cr" Then
            strtmpstr = "ExamName: " & cboexamname.Text & _
                vbNewLine & "SubExamName: " & txtsubexamname.Text & vbNewLine & "Numofques: " & intnumofques & vbNewLine & _
                "TestType: " & cbotesttype.Text
        ElseIf strtype = "e" Then
            strtmpstr = "ExamName: " & lblmainexamname.Text & _
                vbNewLine & "SubExamName: " & txtsubexamname.Text & vbNewLine & "Numofques: " & intnumofques & vbNewLine & _
                "TestType: " & cbotesttype.Text
        End If
        For intloopcnt = 0 To datagrdcustomize.Rows.Count - 1
            blncheck = Convert.ToBoolean(datagrdcustomize.Rows(intloopcnt).Cells(5).Value)
            If blncheck = True Then
                ' Cell 1 holds the question id, cell 3 the category and cell 4 the subcategory;
                ' the line written uses cell 3 in its question position.
                inttmpqid = datagrdcustomize.Rows(intloopcnt).Cells(1).Value
                strtmpques = datagrdcustomize.Rows(intloopcnt).Cells(3).Value
                strtmpsubcatname = datagrdcustomize.Rows(intloopcnt).Cells(4).Value
                strquesdet = strquesdet & "Qid: " & inttmpqid & ":" & strtmpques & ":" & strtmpsubcatname & vbNewLine
            End If
        Next
        functoret_questdet = strtmpstr & vbNewLine & strquesdet
    End Function

    ''' <summary>
    ''' Counts ticked rows in the grid; the overload that takes an exam name asks the server
    ''' instead.
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim intloopcnt As Integer
        Dim intnumofques As Integer = 0
        Dim blncheck As Boolean
        For intloopcnt = 0 To datagrdcustomize.Rows.Count - 1
            blncheck = Convert.ToBoolean(datagrdcustomize.Rows(intloopcnt).Cells(5).Value)
            If blncheck = True Then intnumofques += 1
        Next
        fetch_totalques = intnumofques
    End Function

    ''' <summary>
    ''' For each category row, counts ticked questions whose category (cell 3) equals its name and
    ''' writes the count to column 2; for example, three ticked "Algebra" rows give 3.
    ''' </summary>
    Private Sub update_total_category_ques_selected()
        Dim strdgtmpcatname As String = ""
        Dim strdgsubcatname As String = ""
        Dim intcnt As Integer
        Dim intloopcnt As Integer
        Dim blncheck As Boolean = False
        Dim intfoundcnt As Integer
        For intloopcnt = 0 To datagrdcategory.Rows.Count - 1
            blncheck = False
            intfoundcnt = 0
            strdgtmpcatname = datagrdcategory.Rows(intloopcnt).Cells(1).Value
            For intcnt = 0 To datagrdcustomize.Rows.Count - 1
                strdgsubcatname = datagrdcustomize.Rows(intcnt).Cells(3).Value
                blncheck = Convert.ToBoolean(datagrdcustomize.Rows(intcnt).Cells(5).Value)
                If strdgtmpcatname = strdgsubcatname And blncheck Then
                    intfoundcnt += 1
                End If
            Next
            datagrdcategory.Rows(intloopcnt).Cells(2).Value = intfoundcnt
        Next
    End Sub

    ''' <summary>
    ''' Checks one character at a time, taking the first character and then dropping it; allowed
    ''' codes are 48–57, 65–90, 97–122, 45 (hyphen) and 32 (space).
    ''' </summary>
    Private Function validate_examname(ByVal strtmpvalue As String) As Boolean
        Dim intloopcnt As Integer
        Dim blnfound As Boolean = False
        Dim intasc As Integer
        Dim strtmplen As String = strtmpvalue
        Dim strchar As String
        Dim blnall As Boolean
        For intloopcnt = 1 To Len(strtmpvalue)
            strchar = Strings.Left(strtmplen, 1)
            intasc = Asc(strchar)
            If (intasc >= 48 And intasc <= 57) Or (intasc >= 65 And intasc <= 90) Or _
                (intasc >= 97 And intasc <= 122) Or intasc = 45 Or intasc = 32 Then
                blnall = True
            Else
                blnall = False
                Exit For
            End If
            strtmplen = Strings.Right(strtmplen, Len(strtmplen) - 1)
        Next
        ' blnall starts False, so an empty name is invalid; "Test-1" passes, while "Test_1" stops
        ' at "_" (95).
        blnfound = False
        If blnall Then blnfound = True
        validate_examname = blnfound
    End Function

    ''' <summary>
    ''' Every key is swallowed, so the exam can only be chosen from the list.
    ''' </summary>
    Private Sub cboexamname_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboexamname.KeyPress
        If e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A close by the user opens frmaddexam in mode "1" or frmauthoraddeditques in mode "2" and
    ''' disposes this form; other reasons open nothing.
    ''' </summary>
    Private Sub frmcreatesubtest_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gstrmode = "1" Then
                    Dim objaddexam As New frmaddexam()
                    objaddexam.Show()
                    MyBase.Dispose()
                ElseIf gstrmode = "2" Then
                    Dim objauthorquesaddedit As New frmauthoraddeditques
                    objauthorquesaddedit.Show()
                    MyBase.Dispose()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Setting cbotesttype to index 0 raises its SelectedIndexChanged and shows the Default
    ''' controls before the mode-specific setup runs.
    ''' </summary>
    Private Sub frmcreatesubtest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboquesselection.SelectedIndex = 0
        lblexamtype.Visible = False
        Me.Cursor = Cursors.WaitCursor
        Dim domain As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & domain
        ' proctoupdate_testtype also treats index 0 as "Default" and index 1 as Categorywise.
        cbotesttype.SelectedIndex = 0
        proctodef_visinvisctls()
        If strtype = "cr" Then
            strexamtype = "Online"
            rdoonline.Checked = True
            ' strexamtype must already be "Online" here, because the exam request sends it as
            ' examtype.
            populate_examnames()

            lblmainexamname.Visible = False
            lblexamtype.Visible = False
            lblselexam.Text = "Select Exam QB:"
            cboexamname.Visible = True
            rdooffline.Visible = True
            rdoonline.Visible = True
            Me.Cursor = Cursors.Default
        ElseIf strtype = "e" Then
            lblmainexamname.Visible = True
            lblexamtype.Visible = True
            cboexamname.Visible = False
            rdooffline.Visible = False
            rdoonline.Visible = False
            lblselexam.Text = "Exam QB Name:"
            ' procto_populate_questions sets strexamtype from strtmptext, so the label below shows
            ' the saved type.
            procto_populate_questions()

            lblexamtype.Text = strexamtype
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub proctodef_visinvisctls()
        lblquesselection.Visible = True
        cboquesselection.Visible = True
        lblnumofques.Visible = True
        txtnumofques.Visible = True

        tvwcategorywise.Visible = False
        lblcust.Visible = False
        butselectall.Visible = False
        butclearall.Visible = False
    End Sub

    ''' <summary>
    ''' Edit mode: downloads the saved test file over HTTP, then loads the exam's questions and
    ''' categories, applies the saved ticks and recounts each category.
    ''' </summary>
    Private Sub procto_populate_questions()
        Dim strarr() As String
        Dim strtmpfoldername As String = ""
        Dim strtmpsubtestname As String = ""
        Dim strerr As String
        Dim strdomainurl As String = ""
        If strtmptext <> "" Then
            strarr = Split(strtmptext, "#")
            ' strtmptext needs two "#" to fill all three fields; for example "Maths#Unit
            ' test#Online".
            If UBound(strarr) > 0 Then
                lblmainexamname.Text = strarr(0)
                txtsubexamname.Text = strarr(1)
                strtmpsubexamname = txtsubexamname.Text
                strtmpmainexamname = lblmainexamname.Text
                strexamtype = strarr(2)
            End If
            If gstrmode = "1" Then
                strtmpfoldername = "User" & gstrcandid & "_" & lblmainexamname.Text
            ElseIf gstrmode = "2" Then
                strtmpfoldername = "User" & gstradminid & "_" & lblmainexamname.Text
            End If
            strtmpsubtestname = txtsubexamname.Text & ".txt"
            strerr = App_path() & "\" & strtmpsubtestname
            ' GetFile opens its target with OpenOrCreate, which keeps old bytes past the new
            ' length, so an old copy is deleted first.
            If checkfor_fileexists(strerr) Then
                procto_delete_file(strerr)
            End If
            Dim strdomainname As String
            strdomainname = functoretfinalftppath()
            strdomainurl = gserverurl & "/" & strtmpfoldername & "/subtests/" & strtmpsubtestname
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ' The question grid must be filled before procto_read_fromlocalfile ticks rows by
                ' Qid, and the category counts come after the ticks.
                If GetFile(strdomainurl, strerr) Then
                    procto_display_questions_ingrid()
                    fetch_category_details_fromserver()
                    procto_read_fromlocalfile(strerr)
                    update_total_category_ques_selected()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Downloads ftpAddress/fileToDownload into downloadTargetFolder with the given login and, when
    ''' asked, deletes the server copy afterwards; errors are shown in a message box.
    ''' </summary>
    Private Function DownloadSingleFile(ftpAddress As String, ftpUser As String, ftpPassword As String, fileToDownload As String, downloadTargetFolder As String, deleteAfterDownload As Boolean) As Boolean
        Dim blnresult As Boolean = False
        Try
            Dim strdomainurl As String = ftpAddress & "/" & fileToDownload
            My.Computer.Network.DownloadFile(strdomainurl, downloadTargetFolder, ftpUser, ftpPassword)
            ' delete the file from ftp once after downloading to local
            If deleteAfterDownload Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim ftpRequest As FtpWebRequest = Nothing
                ftpRequest = CType(WebRequest.Create(strdomainurl), FtpWebRequest)
                With ftpRequest
                    .Credentials = New NetworkCredential(ftpUser, ftpPassword)
                    .Method = System.Net.WebRequestMethods.Ftp.DeleteFile
                End With

                Dim ftpFileInfo As FtpWebResponse = CType(ftpRequest.GetResponse, FtpWebResponse)

                ftpFileInfo.Close()
                ftpRequest = Nothing
                blnresult = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        DownloadSingleFile = blnresult
    End Function

    ''' <summary>
    ''' The op 12 request goes out before Review.xml is downloaded and read into the grid.
    ''' </summary>
    Private Sub procto_display_questions_ingrid()
        fetch_quesdetfor_review()
        procto_readfromxmlfile()
    End Sub

    ''' <summary>
    ''' Posts op 4 for the current exam; a "1" reply returns before the category grid is touched,
    ''' while other replies, including "" after an error, go to fill_category.
    ''' </summary>
    Private Sub fetch_category_details_fromserver()
        Dim postData As String = ""
        Dim strexamname As String = ""
        If strtype = "cr" Then
            strexamname = cboexamname.Text
        ElseIf strtype = "e" Then
            strexamname = strtmpmainexamname
        End If
        Dim strop As String = "4"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Dim encoding As New System.Text.UTF8Encoding
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim Stream As Stream = Nothing
                Dim strcompleteuri As String
                Dim strurl As System.Uri
                Dim strstring As String
                strcompleteuri = gserverurl & "/AuthorExamOperations.php"
                strurl = New System.Uri(strcompleteuri)
                Dim webReq As HttpWebRequest = CType(WebRequest.Create(strurl), HttpWebRequest)
                strstring = ""
                strstring = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & strexamname & _
                    "&as=" & gstrmode
                Dim sendData As Byte() = encoding.GetBytes(strstring)
                Dim WebResponse_Renamed As WebResponse = Nothing
                webReq.Method = "POST"
                webReq.ContentType = "application/x-www-form-urlencoded"
                Stream = webReq.GetRequestStream
                Stream.Write(sendData, 0, sendData.Length)
                Stream.Close()
                WebResponse_Renamed = webReq.GetResponse
                Stream = WebResponse_Renamed.GetResponseStream
                Dim streader As StreamReader = New StreamReader(Stream)
                postData = streader.ReadToEnd()
                streader.Close()
                Stream.Close()
                WebResponse_Renamed.Close()
                If postData = "1" Then
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        fill_category(postData)
    End Sub

    ''' <summary>
    ''' Adds one numbered row per "#"-separated name and skips the empty item after a trailing "#";
    ''' "Algebra#Geometry#" gives rows 1 Algebra and 2 Geometry, and an empty string leaves the grid
    ''' cleared.
    ''' </summary>
    Private Function fill_category(ByVal strcategory As String)
        Dim intloopcnt As Integer = 0
        datagrdcategory.Rows.Clear()
        If strcategory <> "" Then
            Dim strarr() = Split(strcategory, "#")
            If UBound(strarr) > 0 Then
                For intloopcnt = 0 To UBound(strarr) - 1
                    datagrdcategory.Rows.Add()
                    datagrdcategory.Rows(intloopcnt).Cells(0).Value = intloopcnt + 1
                    datagrdcategory.Rows(intloopcnt).Cells(1).Value = strarr(intloopcnt)
                Next
            ElseIf UBound(strarr) = 0 Then
                datagrdcategory.Rows.Add()
                datagrdcategory.Rows(intloopcnt).Cells(0).Value = intloopcnt + 1
                datagrdcategory.Rows(intloopcnt).Cells(1).Value = strarr(0)
            End If
        End If
    End Function

    ''' <summary>
    ''' Changing the exam clears both grids; questions and categories load only if the server
    ''' reports more than 0 questions, and the current test type's controls are then set again.
    ''' </summary>
    Private Sub cboexamname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboexamname.SelectedIndexChanged
        datagrdcustomize.Rows.Clear()
        datagrdcategory.Rows.Clear()
        Dim strexamname As String = cboexamname.Text
        Dim numofques As Integer = fetch_totalques(strexamname)
        If numofques > 0 Then
            procto_display_questions_ingrid()
            fetch_category_details_fromserver()
            If cbotesttype.Text = "Default" Then
                procto_setdefcondfortest()
            ElseIf cbotesttype.Text = "Categorywise" Then
                procto_setcategorywisecondfortest()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Posts op 2 to AuthorExamPreview.php; when there is no network, or the reply cannot be
    ''' converted, the function is never assigned and returns 0.
    ''' </summary>
    Private Function fetch_totalques(ByVal strexamname As String) As Integer
        Dim strop As String = "2"
        Dim numofqs As Integer = 0
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Dim webResponseStream As Stream = Nothing
                Dim stream As StreamReader
                Dim enc As New System.Text.UTF8Encoding
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim strcompleteuri As String
                Dim uri1 As System.Uri
                Dim httpWResp As WebResponse = Nothing
                strcompleteuri = gserverurl & "/AuthorExamPreview.php"
                uri1 = New System.Uri(strcompleteuri)
                Dim webReq1 As HttpWebRequest = CType(WebRequest.Create(uri1), HttpWebRequest)
                Dim postData2 As String
                postData2 = ""
                postData2 = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & strexamname & _
                    "&as=" & gstrmode
                Dim byteData1 As Byte() = enc.GetBytes(postData2)
                webReq1.Method = "POST"
                webReq1.ContentType = "application/x-www-form-urlencoded"
                webResponseStream = webReq1.GetRequestStream
                webResponseStream.Write(byteData1, 0, byteData1.Length)
                webResponseStream.Close()
                httpWResp = webReq1.GetResponse()
                webResponseStream = httpWResp.GetResponseStream()
                stream = New StreamReader(webResponseStream)
                Dim writestr As String = stream.ReadToEnd()
                ' The reply text is converted to Integer implicitly; a non-numeric reply throws,
                ' and the empty Catch swallows the error.
                numofqs = writestr
                fetch_totalques = numofqs
                stream.Close()
                webResponseStream.Close()
                httpWResp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Downloads Review.xml from the exam folder and adds one grid row per QuestionList/Question,
    ''' reading children 0 to 3 by position as id, question, category and subcategory.
    ''' </summary>
    Private Sub procto_readfromxmlfile()
        Dim strurl As String = ""
        Dim strpath As String = ""
        Dim intloopcnt As Integer = 0
        Dim strqid As String
        Dim strques As String
        Dim strexamname As String = ""
        Dim strdomainurl As String
        Dim strfoldername As String = ""
        Dim strcategory As String = ""
        Dim strsubcategory As String = ""
        If strtype = "cr" Then
            strexamname = cboexamname.Text
        ElseIf strtype = "e" Then
            strexamname = strtmpmainexamname
        End If
        If gstrmode = "1" Then
            strfoldername = "User" & gstrcandid & "_" & strexamname
        ElseIf gstrmode = "2" Then
            strfoldername = "User" & gstradminid & "_" & strexamname
        End If
        strdomainurl = gserverurl & "/" & strfoldername & "/Review.xml"
        strpath = App_path() & "\Review.xml"
        If checkfor_fileexists(strpath) Then
            procto_delete_file(strpath)
        End If
        Dim doc As System.Xml.XmlDocument
        Dim namenodelist As System.Xml.XmlNodeList
        Dim namenode As System.Xml.XmlNode
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(strdomainurl, strpath) Then
                ' The grid is cleared only after a successful download, so a failure keeps the
                ' rows already shown.
                datagrdcustomize.Rows.Clear()
                doc = New System.Xml.XmlDocument()
                doc.Load(strpath)
                namenodelist = doc.SelectNodes("QuestionList/Question")
                For Each namenode In namenodelist
                    strqid = namenode.ChildNodes.Item(0).InnerText
                    strques = namenode.ChildNodes.Item(1).InnerText
                    strcategory = namenode.ChildNodes.Item(2).InnerText
                    strsubcategory = namenode.ChildNodes.Item(3).InnerText
                    ' The index passed in matches the new row's position because the grid was
                    ' cleared first and rows are added in order.
                    display_quesdet_ongrid(strqid, strques, intloopcnt, strcategory, strsubcategory)
                    intloopcnt += 1
                Next
                ' Sorting by category runs after all rows are added, because
                ' display_quesdet_ongrid addresses rows by index; column 0 keeps the original
                ' numbers.
                datagrdcustomize.Sort(datagrdcustomize.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Posts op 12 for the current exam; only the reply "2" is acted on, with a message.
    ''' </summary>
    Private Sub fetch_quesdetfor_review()
        Dim strop As String = "12"
        Dim postData As String = ""
        Dim strexamname As String = ""
        If strtype = "cr" Then
            strexamname = cboexamname.Text
        ElseIf strtype = "e" Then
            strexamname = strtmpmainexamname
        End If
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Dim encoding As New System.Text.UTF8Encoding
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim Stream As Stream = Nothing
                Dim WebResponse_Renamed As WebResponse = Nothing
                Dim strcompleteuri As String
                Dim strurl As System.Uri
                Dim strstring As String
                strcompleteuri = gserverurl & "/AuthorExamOperations.php"
                strurl = New System.Uri(strcompleteuri)
                Dim webReq As HttpWebRequest = CType(WebRequest.Create(strurl), HttpWebRequest)
                strstring = ""
                strstring = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & strexamname & _
                    "&as=" & gstrmode
                Dim sendData As Byte() = encoding.GetBytes(strstring)
                webReq.Method = "POST"
                webReq.ContentType = "application/x-www-form-urlencoded"
                Stream = webReq.GetRequestStream
                Stream.Write(sendData, 0, sendData.Length)
                Stream.Close()
                WebResponse_Renamed = webReq.GetResponse
                Stream = WebResponse_Renamed.GetResponseStream
                Dim streader As StreamReader = New StreamReader(Stream)
                postData = streader.ReadToEnd()
                If postData = "2" Then
                    MsgBox("could not fetch any questions", MsgBoxStyle.Information, "Create test module")
                    Exit Sub
                End If
                streader.Close()
                Stream.Close()
                WebResponse_Renamed.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Cell layout: 0 is the 1-based number (Tag holds the 0-based index), 1 the id, 2 the
    ''' question, 3 the category, 4 the subcategory and 5 the include flag.
    ''' </summary>
    Private Sub display_quesdet_ongrid(ByVal strqid As String, ByVal strques As String, ByVal intind As Integer, ByVal strcategory As String, ByVal strsubcategory As String)
        datagrdcustomize.Rows.Add()
        datagrdcustomize.Rows(intind).Cells(0).Value = intind + 1
        datagrdcustomize.Rows(intind).Cells(0).Tag = intind
        datagrdcustomize.Rows(intind).Cells(1).Value = strqid
        datagrdcustomize.Rows(intind).Cells(2).Value = strques
        datagrdcustomize.Rows(intind).Cells(3).Value = strcategory
        datagrdcustomize.Rows(intind).Cells(4).Value = strsubcategory
    End Sub

    ''' <summary>
    ''' The result is left at its default, False, when the file is absent.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If System.IO.File.Exists(strfname) Then
            checkfor_fileexists = True
        End If
    End Function

    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)
        End If
    End Sub

    ''' <summary>
    ''' HTTP GET of filename into newFile; the buffer holds 20,000,001 bytes, so anything beyond
    ''' that is not read; any exception returns False.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
        Dim request As HttpWebRequest = WebRequest.Create(filename)
        Dim data() As Byte = Nothing
        Try
            Dim response As HttpWebResponse = request.GetResponse
            Dim stream As Stream = response.GetResponseStream
            data = New [Byte](20000000) {}

            Dim bytesToRead As Integer = data.Length
            Dim bytesRead As Integer = 0
            ' Read is called until the stream ends (n = 0) or the buffer is full, because one call
            ' may return fewer bytes than asked.
            While bytesToRead > 0
                Dim n As Integer = stream.Read(data, bytesRead, bytesToRead)
                If n = 0 Then
                    Exit While
                End If
                bytesRead += n
                bytesToRead -= n
            End While
            ' OpenOrCreate does not truncate, which is why every caller in this class deletes
            ' newFile before calling.
            Dim fstream As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            fstream.Write(data, 0, bytesRead)
            stream.Close()
            fstream.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the double-clicked question in frmviewques as a modal dialog; the id in cell 1 is
    ''' converted to Short.
    ''' </summary>
    Private Sub datagrdcustomize_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles datagrdcustomize.CellDoubleClick
        Dim intindex As Integer
        Dim strques As String
        Dim shrtqid As Short
        Dim strexamname As String = ""
        If strtype = "cr" Then
            strexamname = cboexamname.Text
        ElseIf strtype = "e" Then
            strexamname = strtmpmainexamname
        End If
        intindex = datagrdcustomize.CurrentRow.Index
        strques = datagrdcustomize.Rows(intindex).Cells(2).Value
        shrtqid = datagrdcustomize.Rows(intindex).Cells(1).Value
        Me.Cursor = Cursors.WaitCursor
        Dim objviewques As New frmviewques(shrtqid, strexamname, strques, strexamtype)
        Me.Cursor = Cursors.Default
        objviewques.ShowDialog()
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the saved test file line by line: each "Qid" line ticks its question, and the
    ''' "TestType" line restores the type; the file is then deleted, and the total and tree ticks
    ''' are updated.
    ''' </summary>
    Private Sub procto_read_fromlocalfile(ByVal strfilepath As String)
        Dim strnewline As String
        Dim i As Integer = 0
        Dim intnumofques As Integer
        If System.IO.File.Exists(strfilepath) Then
            Dim fsfilestream As New System.IO.FileStream(strfilepath, FileMode.Open, FileAccess.Read)
            Dim strreader As New StreamReader(fsfilestream)
            While strreader.Peek() <> -1
                strnewline = strreader.ReadLine()
                strnewline = Trim(strnewline)
                ' InStr returning 1 means the trimmed line starts with that text.
                If InStr(strnewline, "Qid") = 1 Then
                    procto_insertqid(strnewline, i)
                    i += 1
                End If
                If (InStr(strnewline, "TestType") = 1) Then
                    proctoupdate_testtype(strnewline)
                End If
            End While
            strreader.Close()
            procto_delete_filefromlocalpath(strfilepath)
        End If
        intnumofques = fetch_totalques()
        lbltotquesselected.Text = ""
        lbltotquesselected.Text = "Total Question selected: " & intnumofques
        procto_update_treeview()
    End Sub

    ''' <summary>
    ''' "TestType: Default" splits on ":" into {"TestType", " Default"}; the trimmed second item
    ''' selects index 0, and any other value selects index 1 and rebuilds the category tree.
    ''' </summary>
    Private Sub proctoupdate_testtype(ByVal strnewline As String)
        Dim strarr() As String = Split(strnewline, ":")
        Dim strtesttype As String = strarr(1)
        strtesttype = Trim(strtesttype)
        If strtesttype = "Default" Then
            cbotesttype.SelectedIndex = 0
            proctodef_visinvisctls()
        Else
            cbotesttype.SelectedIndex = 1
            lblquesselection.Visible = False
            cboquesselection.Visible = False
            lblnumofques.Visible = False
            txtnumofques.Visible = False

            tvwcategorywise.Visible = True
            display_category_intreeview()
        End If
    End Sub

    ''' <summary>
    ''' "Qid: 12:What is x?:NA" splits into {"Qid", " 12", ...}, so only item 1 is used and colons
    ''' in the question do not matter; every row with id 12 is ticked.
    ''' </summary>
    Private Sub procto_insertqid(ByVal strnewline As String, ByVal i As Integer)
        Dim strarr() As String = Split(strnewline, ":")
        strarr(1) = Trim(strarr(1))
        Dim strfindqid As String = strarr(1)
        Dim intfindqid As Integer = Convert.ToInt32(strfindqid)
        Dim intmatchqid As Integer
        Dim intcnt As Integer
        Dim intloopcnt As Integer
        For intloopcnt = 0 To datagrdcustomize.Rows.Count - 1
            intmatchqid = datagrdcustomize.Rows(intloopcnt).Cells(1).Value
            If intfindqid = intmatchqid Then
                datagrdcustomize.Rows(intloopcnt).Cells(5).Value = True
                intcnt += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Posts op 8 with the id as startqid; replies "1" to "3" are shown as errors and return
    ''' Nothing, while "4" returns the first field of the downloaded Question.xml.
    ''' </summary>
    Private Function fetch_ques_forqid(ByVal strqid As String) As String
        Dim strop As String = "8"
        Dim shrtqid As Short = strqid
        Dim strquesdet As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Dim encoding As New System.Text.UTF8Encoding
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim Stream As Stream = Nothing
                Dim WebResponse_Renamed As WebResponse = Nothing
                Dim strcompleteuri As String
                Dim strurl As System.Uri
                Dim strstring As String
                strcompleteuri = gserverurl & "/AuthorExamOperations.php"
                strurl = New System.Uri(strcompleteuri)
                Dim webReq As HttpWebRequest = CType(WebRequest.Create(strurl), HttpWebRequest)
                strstring = ""
                strstring = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & strtmpmainexamname & _
                            "&startqid=" & shrtqid & "&as=" & gstrmode
                Dim sendData As Byte() = encoding.GetBytes(strstring)
                webReq.Method = "POST"
                webReq.ContentType = "application/x-www-form-urlencoded"
                Stream = webReq.GetRequestStream
                Stream.Write(sendData, 0, sendData.Length)
                Stream.Close()
                WebResponse_Renamed = webReq.GetResponse
                Stream = WebResponse_Renamed.GetResponseStream
                Dim streader As StreamReader = New StreamReader(Stream)
                Dim strreply As String = streader.ReadToEnd()
                If strreply = "1" Then
                    MsgBox("QId not found", MsgBoxStyle.Information, "Create test module")
                    Exit Function
                ElseIf strreply = "2" Then
                    MsgBox("could not fetch category name", MsgBoxStyle.Information, "Create test module")
                    Exit Function
                ElseIf strreply = "3" Then
                    MsgBox("could not fetch answers", MsgBoxStyle.Information, "Create test module")
                    Exit Function
                ElseIf strreply = "4" Then
                    strquesdet = procto_download_quesdetfile()
                    fetch_ques_forqid = strquesdet
                    Exit Function
                End If
                streader.Close()
                Stream.Close()
                WebResponse_Renamed.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Downloads the exam's Question.xml; when the root element is named Question, its first 8
    ''' children are collected and the text of child 0 is returned, otherwise "".
    ''' </summary>
    Private Function procto_download_quesdetfile() As String
        Dim strpath As String = ""
        Dim intloopcnt As Integer = 0
        Dim strdomainurl As String
        Dim strfoldername As String = ""
        Dim strtmpquesdet(0) As String
        Dim intnumofnodes As Integer = 0
        If gstrmode = "1" Then
            strfoldername = "User" & gstrcandid & "_" & strtmpmainexamname
        ElseIf gstrmode = "2" Then
            strfoldername = "User" & gstradminid & "_" & strtmpmainexamname
        End If
        strdomainurl = gserverurl & "/" & strfoldername & "/Question.xml"
        strpath = App_path() & "\Question.xml"
        Dim strtmpfname As String = App_path() & "/"
        If checkfor_fileexists(strpath) Then
            procto_delete_file(strpath)
        End If
        Dim doc As System.Xml.XmlDocument
        Dim namenodelist As System.Xml.XmlNodeList
        Dim namenode As System.Xml.XmlNode
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(strdomainurl, strpath) Then
                doc = New System.Xml.XmlDocument()
                doc.Load(strpath)
                namenodelist = doc.SelectNodes("Question")
                For Each namenode In namenodelist
                    intnumofnodes = namenode.ChildNodes.Count
                    ' The root element must have at least 8 children, or Item returns Nothing for
                    ' the missing ones.
                    For intloopcnt = 0 To 7
                        strtmpquesdet(UBound(strtmpquesdet)) = namenode.ChildNodes.Item(intloopcnt).InnerText
                        ReDim Preserve strtmpquesdet(UBound(strtmpquesdet) + 1)
                    Next
                Next
            End If
        End If
        Dim strfilename As String = ""
        If UBound(strtmpquesdet) > 0 Then
            strfilename = strtmpquesdet(0)
        End If
        procto_download_quesdetfile = strfilename
    End Function

    Private Sub lblhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("https://www.ellerix.com/LAAS/Help/author-create-test-mod.html")
    End Sub

    ''' <summary>
    ''' Posts op 21 for the exam, then refreshes strtmpsubtests through procto_download_subtestfile;
    ''' the reply text itself is not used.
    ''' </summary>
    Private Sub fetch_subtestfromserver(ByVal strtmpexamname As String)
        Dim strop As String = "21"
        Dim strstring As String
        Dim encoding As New System.Text.UTF8Encoding
        Dim postData As String
        Dim Stream As Stream = Nothing
        Dim webReq As HttpWebRequest
        Dim sendData As Byte()
        Dim WebResponse_Renamed As WebResponse = Nothing
        Dim strcompleteuri As String
        Dim strurl As System.Uri
        Dim streader As StreamReader
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                strcompleteuri = gserverurl & "/AuthorExamOperations.php"
                strurl = New System.Uri(strcompleteuri)
                webReq = CType(WebRequest.Create(strurl), HttpWebRequest)
                strstring = ""
                strstring = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & strtmpexamname & _
                    "&as=" & gstrmode
                sendData = encoding.GetBytes(strstring)
                webReq.Method = "POST"
                webReq.ContentType = "application/x-www-form-urlencoded"
                Stream = webReq.GetRequestStream
                Stream.Write(sendData, 0, sendData.Length)
                Stream.Close()
                WebResponse_Renamed = webReq.GetResponse
                Stream = WebResponse_Renamed.GetResponseStream
                streader = New StreamReader(Stream)
                postData = streader.ReadToEnd()
                procto_download_subtestfile(strtmpexamname)
                streader.Close()
                Stream.Close()
                WebResponse_Renamed.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Refreshes the list from the server, then compares names ignoring case; the loop stops before
    ''' the spare empty slot.
    ''' </summary>
    Private Function check_subtestexists(ByVal strsubtestname As String, ByVal strtmpexamname As String) As Boolean
        fetch_subtestfromserver(strtmpexamname)
        Dim blnfound As Boolean = False
        Dim intloopcnt As Integer
        Dim strsubtest As String = ""

        If strtmpsubtests IsNot Nothing Then
            For intloopcnt = 0 To UBound(strtmpsubtests) - 1
                strsubtest = strtmpsubtests(intloopcnt)
                If UCase(strsubtest) = UCase(strsubtestname) Then
                    blnfound = True
                    Exit For
                End If
            Next
        End If
        check_subtestexists = blnfound
    End Function

    ''' <summary>
    ''' The list is reset to one spare slot first, so if SubTests.xml is absent, no names are
    ''' listed.
    ''' </summary>
    Private Sub procto_download_subtestfile(ByVal strtmpexamname As String)
        Dim strdomainname As String
        strdomainname = functoretfinalftppath()
        Dim strpath As String = ""
        Dim strdomainurl As String
        Dim strfoldername As String = ""
        ReDim strtmpsubtests(0)
        Dim intnumofnodes As Integer = 0
        If gstrmode = "1" Then
            strfoldername = "User" & gstrcandid & "_" & strtmpexamname
        ElseIf gstrmode = "2" Then
            strfoldername = "User" & gstradminid & "_" & strtmpexamname
        End If
        strdomainurl = gserverurl & "/" & strfoldername & "/SubTests.xml"
        strpath = App_path() & "\SubTests.xml"
        Dim strtmpfname As String = App_path() & "/"
        If checkfor_fileexists(strpath) Then
            procto_delete_file(strpath)
        End If
        Dim doc As System.Xml.XmlDocument
        Dim namenodelist As System.Xml.XmlNodeList
        Dim namenode As System.Xml.XmlNode
        Dim intnodecnt As Integer
        ' The FTP existence check, which may ask for a login, comes before the HTTP download of
        ' the same file.
        If CheckIfFtpFileExists(strdomainname & "/" & strfoldername & "/SubTests.xml") Then
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                If GetFile(strdomainurl, strpath) Then
                    doc = New System.Xml.XmlDocument()
                    doc.Load(strpath)
                    namenodelist = doc.SelectNodes("SubTestList")
                    For Each namenode In namenodelist
                        intnumofnodes = namenode.ChildNodes.Count
                        ' Each child of the SubTestList root holds one test name.
                        For intnodecnt = 0 To intnumofnodes - 1
                            strtmpsubtests(UBound(strtmpsubtests)) = namenode.ChildNodes.Item(intnodecnt).InnerText
                            ReDim Preserve strtmpsubtests(UBound(strtmpsubtests) + 1)
                        Next
                    Next
                End If
            End If
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Posts op 15 with the id as startqid and returns the reply as it is.
    ''' </summary>
    Private Function fetch_qtypefor_qid(ByVal intqid As String) As String
        Dim strop As String = "15"
        Dim postData As String = ""
        Dim strexamname As String = ""
        Dim strsubtype As String = ""
        If strtype = "cr" Then
            strexamname = cboexamname.Text
        ElseIf strtype = "e" Then
            strexamname = strtmpmainexamname
        End If
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Dim encoding As New System.Text.UTF8Encoding
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim Stream As Stream = Nothing
                Dim WebResponse_Renamed As WebResponse = Nothing
                Dim strcompleteuri As String
                Dim strurl As System.Uri
                Dim strstring As String
                strcompleteuri = gserverurl & "/AuthorExamOperations.php"
                strurl = New System.Uri(strcompleteuri)
                Dim webReq As HttpWebRequest = CType(WebRequest.Create(strurl), HttpWebRequest)
                strstring = ""
                strstring = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & strexamname & _
                    "&startqid=" & intqid & "&as=" & gstrmode
                Dim sendData As Byte() = encoding.GetBytes(strstring)
                webReq.Method = "POST"
                webReq.ContentType = "application/x-www-form-urlencoded"
                Stream = webReq.GetRequestStream
                Stream.Write(sendData, 0, sendData.Length)
                Stream.Close()
                WebResponse_Renamed = webReq.GetResponse
                Stream = WebResponse_Renamed.GetResponseStream
                Dim streader As StreamReader = New StreamReader(Stream)
                Dim strresponse As String = streader.ReadToEnd()
                strsubtype = strresponse
                ' The result is assigned before the "1" check, so the caller also receives "1"
                ' when the id is not found.
                fetch_qtypefor_qid = strsubtype
                If strresponse = "1" Then
                    MsgBox("Qid not found", MsgBoxStyle.Information, "Create test module")
                    Exit Function
                End If
                streader.Close()
                Stream.Close()
                WebResponse_Renamed.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Removes double quotes, finds each "IMG src=" ignoring case and downloads the text between it
    ''' and the next "&gt;"; for example, &lt;IMG src="a.png"&gt; becomes &lt;IMG src=a.png&gt; and
    ''' yields "a.png".
    ''' </summary>
    Private Sub functoret_imagefile(ByVal htmlstring As String)
        Dim strtmpstring As String = Replace(htmlstring, Chr(34), "", 1, -1, CompareMethod.Binary)
        Dim match_string As String = "IMG src="
        match_string = System.Text.RegularExpressions.Regex.Escape(match_string)
        Dim m As System.Text.RegularExpressions.Match
        For Each m In System.Text.RegularExpressions.Regex.Matches(strtmpstring, match_string, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' A match at index 0 is skipped; 8 is the length of "IMG src=", so the name starts
            ' right after it.
            If m.Index > 0 Then
                Dim iIndexOfStartURL As Integer = m.Index + 8
                Dim iIndexOfEndURL As Integer = strtmpstring.IndexOf(">", m.Index)

                Dim strFileName As String = strtmpstring.Substring(iIndexOfStartURL, iIndexOfEndURL - iIndexOfStartURL)
                If strFileName <> "" Then
                    proctodownload_examquesfiles(strFileName)
                End If
            End If
        Next m
    End Sub

    ''' <summary>
    ''' Downloads one referenced file from the exam folder URL into App_path(), replacing any old
    ''' copy.
    ''' </summary>
    Private Sub proctodownload_examquesfiles(ByVal strfname As String)
        Dim strurl As String = ""
        Dim strpath As String = ""
        Dim strfolder As String = ""
        If strtype = "cr" Then
            If gstrmode = "1" Then
                strfolder = "User" & gstrcandid & "_" & cboexamname.Text
            ElseIf gstrmode = "2" Then
                strfolder = "User" & gstradminid & "_" & cboexamname.Text
            End If
        ElseIf strtype = "e" Then
            If gstrmode = "1" Then
                strfolder = "User" & gstrcandid & "_" & lblmainexamname.Text
            ElseIf gstrmode = "2" Then
                strfolder = "User" & gstradminid & "_" & lblmainexamname.Text
            End If
        End If

        strurl = gserverurl & "/" & strfolder & "/" & strfname
        strpath = App_path() & "/" & strfname
        ' A name that resolves outside App_path(), such as "..\x.png", is skipped.
        If Not is_path_within_folder(App_path() & "/", strpath) Then
            Exit Sub
        End If
        If checkfor_fileexists(strpath) Then
            procto_delete_file(strpath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strurl, strpath)
        End If
    End Sub

    ''' <summary>
    ''' Both paths are made full, and the base gets a trailing separator so that "C:\app" does not
    ''' match "C:\app2\x"; the comparison ignores case, and any path error returns False.
    ''' </summary>
    Private Function is_path_within_folder(ByVal strbasefolder As String, ByVal strcandidate As String) As Boolean
        Try
            Dim strfullbase As String = Path.GetFullPath(strbasefolder)
            If Not strfullbase.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                strfullbase &= Path.DirectorySeparatorChar
            End If
            Dim strfullcandidate As String = Path.GetFullPath(strcandidate)
            Return strfullcandidate.StartsWith(strfullbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Every key is swallowed, so the test type can only be chosen from the list.
    ''' </summary>
    Private Sub cboexamtype_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbotesttype.KeyPress
        If e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboexamtype_KeyDown(sender As Object, e As KeyEventArgs) Handles cbotesttype.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Categorywise rebuilds the tree from the server each time it is chosen; the question ticks
    ''' change only when the tree or its buttons are used.
    ''' </summary>
    Private Sub cbotesttype_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbotesttype.SelectedIndexChanged
        If cbotesttype.Text = "Default" Then
            procto_setdefcondfortest()
        ElseIf cbotesttype.Text = "Categorywise" Then
            procto_setcategorywisecondfortest()
        End If
    End Sub

    ''' <summary>
    ''' Hides the random and manual controls and shows the tree with its select and clear buttons.
    ''' </summary>
    Private Sub procto_setcategorywisecondfortest()
        lblquesselection.Visible = False
        cboquesselection.Visible = False
        lblnumofques.Visible = False
        txtnumofques.Visible = False
        tvwcategorywise.Visible = True
        lblcust.Visible = True
        butselectall.Visible = True
        butclearall.Visible = True
        display_category_intreeview()
    End Sub

    Private Sub procto_setdefcondfortest()
        lblquesselection.Visible = True
        cboquesselection.Visible = True
        lblnumofques.Visible = True
        txtnumofques.Visible = True

        tvwcategorywise.Visible = False
        lblcust.Visible = False
        butselectall.Visible = False
        butclearall.Visible = False
    End Sub

    ''' <summary>
    ''' Clearing the tree drops its ticks before it is rebuilt from the server.
    ''' </summary>
    Private Sub display_category_intreeview()
        Me.Cursor = Cursors.WaitCursor
        If tvwcategorywise.Nodes IsNot Nothing Then
            tvwcategorywise.Nodes.Clear()
        End If
        procto_fetch_categoryinfo()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Posts op 4 for the exam; a "1" reply returns and leaves the tree empty, while other replies
    ''' go to fill_category_intreeview.
    ''' </summary>
    Private Sub procto_fetch_categoryinfo()
        Dim strexamname As String = ""
        If strtype = "cr" Then
            strexamname = cboexamname.Text
        ElseIf strtype = "e" Then
            strexamname = strtmpmainexamname
        End If
        Dim strop As String = "4"
        Dim strcategory As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Dim encoding As New System.Text.UTF8Encoding
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim Stream As Stream = Nothing
                Dim strcompleteuri As String
                Dim strurl As System.Uri
                Dim strstring As String
                strcompleteuri = gserverurl & "/AuthorExamOperations.php"
                strurl = New System.Uri(strcompleteuri)
                Dim webReq As HttpWebRequest = CType(WebRequest.Create(strurl), HttpWebRequest)
                strstring = ""
                strstring = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & strexamname & _
                    "&as=" & gstrmode
                Dim sendData As Byte() = encoding.GetBytes(strstring)
                Dim WebResponse_Renamed As WebResponse = Nothing
                webReq.Method = "POST"
                webReq.ContentType = "application/x-www-form-urlencoded"
                Stream = webReq.GetRequestStream
                Stream.Write(sendData, 0, sendData.Length)
                Stream.Close()
                WebResponse_Renamed = webReq.GetResponse
                Stream = WebResponse_Renamed.GetResponseStream
                Dim streader As StreamReader = New StreamReader(Stream)
                Dim postData As String = streader.ReadToEnd()
                strcategory = postData
                If postData = "1" Then
                    Exit Sub
                End If
                streader.Close()
                Stream.Close()
                WebResponse_Renamed.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        fill_category_intreeview(strcategory)
    End Sub


    ''' <summary>
    ''' Adds one root node per category, each followed by an op 20 request for its subcategories, so
    ''' there is one server call per category.
    ''' </summary>
    Private Sub fill_category_intreeview(ByVal strcategory As String)
        Dim intloopcnt As Integer = 0
        If strcategory <> "" Then
            Dim strarr() = Split(strcategory, "#")
            If UBound(strarr) > 0 Then
                For intloopcnt = 0 To UBound(strarr) - 1
                    Dim node As New TreeNode
                    node.Text = strarr(intloopcnt)
                    tvwcategorywise.Nodes.Add(node)
                    fetch_subcategory_fromserver(strarr(intloopcnt), node)
                Next
            ElseIf UBound(strarr) = 0 Then
                Dim node As New TreeNode
                node.Text = strarr(0)
                tvwcategorywise.Nodes.Add(node)
                fetch_subcategory_fromserver(strarr(0), node)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Posts op 20 with the category name; a "1" reply adds no child nodes.
    ''' </summary>
    Private Sub fetch_subcategory_fromserver(ByVal strtempcatname As String, ByVal parentnode As TreeNode)
        Dim strexamname As String = ""
        Dim strop As String = "20"
        Dim strsubcategory As String = ""
        If strtype = "cr" Then
            strexamname = cboexamname.Text
        ElseIf strtype = "e" Then
            strexamname = strtmpmainexamname
        End If
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                Dim encoding As New System.Text.UTF8Encoding
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim Stream As Stream = Nothing
                Dim strcompleteuri As String
                Dim strurl As System.Uri
                Dim strstring As String
                strcompleteuri = gserverurl & "/AuthorExamOperations.php"
                strurl = New System.Uri(strcompleteuri)
                Dim webReq As HttpWebRequest = CType(WebRequest.Create(strurl), HttpWebRequest)
                strstring = ""
                strstring = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & strexamname & _
                    "&as=" & gstrmode & "&category=" & strtempcatname
                Dim sendData As Byte() = encoding.GetBytes(strstring)
                Dim WebResponse_Renamed As WebResponse = Nothing
                webReq.Method = "POST"
                webReq.ContentType = "application/x-www-form-urlencoded"
                Stream = webReq.GetRequestStream
                Stream.Write(sendData, 0, sendData.Length)
                Stream.Close()
                WebResponse_Renamed = webReq.GetResponse
                Stream = WebResponse_Renamed.GetResponseStream
                Dim streader As StreamReader = New StreamReader(Stream)
                Dim postData As String = streader.ReadToEnd()
                strsubcategory = postData
                If postData = "1" Then
                    Exit Sub
                End If
                streader.Close()
                Stream.Close()
                WebResponse_Renamed.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        fill_subcategory(strsubcategory, parentnode)
    End Sub

    ''' <summary>
    ''' Uses the same splitting as fill_category: the empty item after a trailing "#" is skipped,
    ''' and a reply with no "#" is one name.
    ''' </summary>
    Private Sub fill_subcategory(ByVal strsubcategory As String, ByVal parentnode As TreeNode)
        Dim intloopcnt As Integer = 0
        If strsubcategory <> "" Then
            Dim strarr() = Split(strsubcategory, "#")
            If UBound(strarr) > 0 Then
                For intloopcnt = 0 To UBound(strarr) - 1
                    Dim node As New TreeNode
                    node.Text = strarr(intloopcnt)
                    parentnode.Nodes.Add(node)
                Next
            ElseIf UBound(strarr) = 0 Then
                Dim node As New TreeNode
                node.Text = strarr(0)
                parentnode.Nodes.Add(node)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking a subcategory sets its parent's tick from its children; clicking a category copies
    ''' its tick to all its children; either way the grid is then recomputed from the tree.
    ''' </summary>
    Private Sub tvwcategorywise_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles tvwcategorywise.NodeMouseClick
        Dim strparentname As String
        Dim strsubcategory As String
        If e.Node.Parent IsNot Nothing Then
            strparentname = e.Node.Parent.Text
            strsubcategory = e.Node.Text
            strsubcategory = strsubcategory.Trim
            strparentname = strparentname.Trim
            checkuncheckparentnodes(strparentname)
        Else
            If e.Node.Parent Is Nothing Then
                strsubcategory = e.Node.Text
                If e.Node.Checked Then
                    For Each item As TreeNode In e.Node.Nodes
                        item.Checked = True
                    Next
                    e.Node.Expand()
                Else
                    For Each item As TreeNode In e.Node.Nodes
                        item.Checked = False
                    Next
                End If
            End If
        End If
        proctoupdate_questiongrid()
    End Sub

    ''' <summary>
    ''' The parent is ticked when at least one child is ticked and unticked when none is.
    ''' </summary>
    Private Sub checkuncheckparentnodes(ByVal strparentnode As String)
        Dim strtmpparentnode As String
        Dim blnfound As Boolean
        For Each parentnode As TreeNode In tvwcategorywise.Nodes
            strtmpparentnode = parentnode.Text
            If strtmpparentnode = strparentnode Then
                For Each childnode As TreeNode In parentnode.Nodes
                    If childnode.Checked = True Then
                        blnfound = True
                        Exit For
                    End If
                Next
                If blnfound = False Then
                    parentnode.Checked = False
                Else
                    parentnode.Checked = True
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Every row's tick is recomputed from the tree, replacing any manual ticks.
    ''' </summary>
    Private Sub proctoupdate_questiongrid()
        Dim strparentnode As String
        Dim strsubcategory As String
        Dim i As Integer
        For i = 0 To datagrdcustomize.Rows.Count - 1
            strparentnode = datagrdcustomize.Rows(i).Cells(3).Value
            strsubcategory = datagrdcustomize.Rows(i).Cells(4).Value
            If check_category_selected(strparentnode, strsubcategory) Then
                datagrdcustomize.Rows(i).Cells(5).Value = True
            Else
                datagrdcustomize.Rows(i).Cells(5).Value = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' A row counts when its category node is ticked and either its subcategory is "NA" or a ticked
    ''' child has that name; for example, with "Algebra" and child "Linear" ticked, (Algebra,
    ''' Linear) and (Algebra, NA) count but (Algebra, Quadratic) does not.
    ''' </summary>
    Private Function check_category_selected(ByVal strcatname As String, ByVal strsubcatname As String) As Boolean
        Dim blnfound As Boolean = False
        Dim strtmpparentnode As String
        For Each parentnode As TreeNode In tvwcategorywise.Nodes
            If parentnode.Checked = True Then
                strtmpparentnode = parentnode.Text
                If strtmpparentnode = strcatname Then
                    If strsubcatname <> "NA" Then
                        For Each childnode As TreeNode In parentnode.Nodes
                            If childnode.Checked = True Then
                                If childnode.Text = strsubcatname Then
                                    blnfound = True
                                End If
                            End If
                        Next
                    Else
                        blnfound = True
                    End If
                End If
            End If
        Next
        check_category_selected = blnfound
    End Function

    ''' <summary>
    ''' Works the other way from proctoupdate_questiongrid: after a saved test is loaded, the ticked
    ''' rows tick their tree nodes; it never unticks a node.
    ''' </summary>
    Private Sub procto_update_treeview()
        Dim strcatname As String
        Dim strsubcatname As String
        Dim intfoundcnt As Integer = 0
        Dim i As Integer
        Dim blncheck As Boolean
        For i = 0 To datagrdcustomize.Rows.Count - 1
            blncheck = Convert.ToBoolean(datagrdcustomize.Rows(i).Cells(5).Value)
            If blncheck = True Then
                strcatname = datagrdcustomize.Rows(i).Cells(3).Value
                strsubcatname = datagrdcustomize.Rows(i).Cells(4).Value
                update_treeview_category(strcatname, strsubcatname)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The child with the matching name is ticked, and the category node is ticked whether or not a
    ''' subcategory was given.
    ''' </summary>
    Private Sub update_treeview_category(ByVal strcatname As String, ByVal strsubcatname As String)
        Dim strtmpparentnode As String
        For Each parentnode As TreeNode In tvwcategorywise.Nodes
            strtmpparentnode = parentnode.Text
            If strtmpparentnode = strcatname Then
                If strsubcatname <> "NA" Then
                    For Each childnode As TreeNode In parentnode.Nodes
                        If childnode.Text = strsubcatname Then
                            childnode.Checked = True
                        End If
                    Next
                    parentnode.Checked = True
                Else
                    parentnode.Checked = True
                End If
            End If
        Next
    End Sub

    Private Sub cboexamname_KeyDown(sender As Object, e As KeyEventArgs) Handles cboexamname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboquesselection_KeyDown(sender As Object, e As KeyEventArgs) Handles cboquesselection.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Ticks every node, then recomputes the grid so every question with a listed category is
    ''' included.
    ''' </summary>
    Private Sub butselectall_Click(sender As Object, e As EventArgs) Handles butselectall.Click
        For Each parentnode As TreeNode In tvwcategorywise.Nodes
            For Each childnode As TreeNode In parentnode.Nodes
                childnode.Checked = True
            Next
            parentnode.Checked = True
        Next
        proctoupdate_questiongrid()
    End Sub

    ''' <summary>
    ''' Unticks every node, then recomputes the grid, which unticks every question.
    ''' </summary>
    Private Sub butclearall_Click(sender As Object, e As EventArgs) Handles butclearall.Click
        For Each parentnode As TreeNode In tvwcategorywise.Nodes
            For Each childnode As TreeNode In parentnode.Nodes
                childnode.Checked = False
            Next
            parentnode.Checked = False
        Next
        proctoupdate_questiongrid()
    End Sub

    ''' <summary>
    ''' Switching to offline sets strexamtype to "PPE" and fetches the exam list again for that
    ''' type.
    ''' </summary>
    Private Sub rdooffline_Click(sender As Object, e As EventArgs) Handles rdooffline.Click
        If rdooffline.Checked = True Then
            Me.Cursor = Cursors.WaitCursor
            strexamtype = "PPE"
            cboexamname.Items.Clear()
            cboexamname.Text = ""
            If gstrmode = "1" Then
                procto_fetch_examdetails_fromserver()
            ElseIf gstrmode = "2" Then
                procto_fetch_examdetails_fromserver_forauthor()
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Switching to online sets strexamtype to "Online" and fetches the exam list again for that
    ''' type.
    ''' </summary>
    Private Sub rdoonline_Click(sender As Object, e As EventArgs) Handles rdoonline.Click
        If rdoonline.Checked = True Then
            Me.Cursor = Cursors.WaitCursor
            strexamtype = "Online"
            cboexamname.Items.Clear()
            cboexamname.Text = ""

            If gstrmode = "1" Then
                procto_fetch_examdetails_fromserver()
            ElseIf gstrmode = "2" Then
                procto_fetch_examdetails_fromserver_forauthor()
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

End Class

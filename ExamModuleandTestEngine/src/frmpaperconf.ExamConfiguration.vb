' Builds the exam paper configuration screen: it fetches the exam's question list and settings
' from a per-user server folder, lets the author choose a section count and fill in per-section
' titles and question counts, checks them against a question total the server reports, and posts
' the exam settings back. Every server path is built from the shared globals gserverurl, gstrmode,
' gstrcandid, gstradminid and gfoldername, so these must be set before the form loads. Downloads
' go to fixed file names under App_path(), and each is deleted before it is fetched again. The
' section rows are parallel control arrays indexed from zero; the combo box decides how many of
' them are shown, and the other handlers read only those rows.
Imports Microsoft.VisualBasic
Imports System.IO

Imports System.Data.SqlClient
Imports System
Imports System.IO.Compression

Imports System.Text
Imports System.Threading.Thread
Imports System.Net
Imports System.Xml
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Net.NetworkInformation

Imports System.Windows.Forms
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.HtmlConverter
Imports Syncfusion.HtmlConverter.Base


Partial Public Class frmpaperconf
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the section row at index gintind, stopping at the first failure in this order: empty
    ''' title, title format, length over 80, empty question count, count above the server total.
    ''' intsecno is only the one-based number used in the message. fetch_totalques runs before any
    ''' check, so each call makes one HTTP request, and with no network the total is 0. Example: the
    ''' server reports 50, so a count of "60" fails and "50" passes; a count of "abc" passes because
    ''' Val gives 0.
    ''' </summary>
    Private Function validate_section() As Boolean
        validate_section = True
        Dim strsectitle As String
        Dim intsecno As Integer
        Dim intvalidnum As Integer
        strsectitle = cbonumofsections.Text
        intsecno = gintind + 1
        intvalidnum = fetch_totalques()
        If txtsec(gintind).Text = "" Then
            MsgBox("Enter section " & intsecno & " title")
            validate_section = False
        ElseIf validate_title(txtsec(gintind).Text) = False Then
            MsgBox("Invalid section Title,Alphanumeric,hyphen,underscore and space allowed", vbInformation, "Section Title")
            validate_section = False
            txtsec(gintind).Focus()
        ElseIf Len(txtsec(gintind).Text) > 80 Then
            MsgBox("Section Title name cannot be more than 80 characters", vbInformation, "Section Title")
            validate_section = False
            txtsec(gintind).Focus()
        ElseIf txtnumques(gintind).Text = "" Then
            MsgBox("Please Enter number of questions", vbInformation, "No.of questions")
            validate_section = False
            txtnumques(gintind).Focus()
        Else
            ' Val reads the leading numeric part of the text, so "12abc" counts as 12.
            If Val(txtnumques(gintind).Text) > intvalidnum Then
                MsgBox("Number of questions per section cannot be greater than total number of exam questions", vbInformation, "No.of questions")
                validate_section = False
                txtnumques(gintind).Focus()
            Else

            End If
        End If
    End Function
    ''' <summary>
    ''' Adds the question counts of the first N section rows, where N is the combo text. Example: 3
    ''' sections holding "10", "5" and "" give 15, because Val("") is 0. CInt throws if the combo
    ''' text is empty or not a number.
    ''' </summary>
    Private Function fetchtotalsectionqes() As Integer
        Dim intindex As Integer
        Dim intsectot As Integer
        Dim inttotques As Integer
        intsectot = CInt(cbonumofsections.Text)
        For intindex = 0 To intsectot - 1
            inttotques = inttotques + Val(txtnumques(intindex).Text)
        Next
        Return inttotques
    End Function
    ''' <summary>
    ''' Posts to AuthorExamPreview.php and returns the reply as an integer. If there is no network
    ''' it shows a message and returns 0. Any exception also returns 0, including a reply that is
    ''' not a number, which makes the implicit String-to-Integer assignment throw. Those exceptions
    ''' are caught in silence.
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim strquery As String
        Dim intnumques As Integer

        strquery = "2"
        intnumques = 0
        Try
            If NetworkInterface.GetIsNetworkAvailable() Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim req As System.Net.HttpWebRequest
                Dim uri As System.Uri
                uri = New System.Uri(gserverurl & "/AuthorExamPreview.php")
                req = System.Net.WebRequest.Create(uri)
                Dim postData As String = ""

                ' The fields are joined as plain text without URL encoding, and the string starts
                ' with "&", so the first name/value pair comes after an empty one.
                postData = "&op=" & strquery & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode

                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim os As Stream = req.GetRequestStream()
                os.Write(byte1, 0, byte1.Length)
                os.Close()
                Dim respons As WebResponse = req.GetResponse()
                os = respons.GetResponseStream()
                Dim stmrdr As New StreamReader(os)
                Dim strresponse As String = stmrdr.ReadToEnd()
                stmrdr.Close()
                os.Close()
                respons.Close()
                intnumques = strresponse
                fetch_totalques = intnumques
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Accepts digits and control characters such as backspace. Any other key is suppressed by
    ''' setting Handled and then explained in a message box. The next two handlers follow the same
    ''' rule for their boxes.
    ''' </summary>
    Private Sub txtmaxscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaxscore.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", vbInformation, "Invalid digit")
        Else


        End If
    End Sub


    Private Sub txtmaxtime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmaxtime.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", vbInformation, "Invalid digit")
        Else


        End If
    End Sub


    Private Sub txtpasspercentage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpasspercentage.KeyPress
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", vbInformation, "Invalid digit")
        Else


        End If
    End Sub


    Private Sub txtnoofqusperexam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", vbInformation, "Invalid digit")
        Else

        End If
    End Sub

    ''' <summary>
    ''' Posts pass percentage, max score, max time and the section count to
    ''' AuthorCandOperations.php. A reply of "0" or "1" gets its own message. Any other reply shows
    ''' nothing, and an exception shows its message text.
    ''' </summary>
    Private Function procto_saveexamconf_toserver()
        Dim strquery As String
        Dim strsubjectname As String
        Dim intpasspercentage As Integer
        Dim intmaxscore As Integer
        Dim intmaxtime As Integer
        Dim intsections As Integer
        strsubjectname = txtsubjectname.Text
        ' Val turns empty or non-numeric text into 0, so blank boxes are sent as 0 and do not
        ' raise an error.
        intpasspercentage = Val(txtpasspercentage.Text)
        intmaxscore = Val(txtmaxscore.Text)
        intmaxtime = Val(txtmaxtime.Text)
        intsections = Val(cbonumofsections.Text)
        ' In mode "1" this overwrites the shared gstradminid with "0" before the post. Any later
        ' code that reads it in this mode sees "0".
        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        strquery = "18"

        Try
            If NetworkInterface.GetIsNetworkAvailable() Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim req As System.Net.HttpWebRequest
                Dim uri As System.Uri
                uri = New System.Uri(gserverurl & "/AuthorCandOperations.php")
                req = System.Net.WebRequest.Create(uri)
                Dim postData As String = ""
                postData = "&op=" & strquery & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&Passpercentage=" & intpasspercentage & "&MaxScore=" & intmaxscore & "&MaxTime=" & intmaxtime & "&Exams=" & intsections & "&as=" & gstrmode & "&adminid=" & gstradminid
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                Dim os As Stream = req.GetRequestStream()
                os.Write(byte1, 0, byte1.Length)
                os.Close()
                Dim respons As WebResponse = req.GetResponse()
                os = respons.GetResponseStream()
                Dim stmrdr As New StreamReader(os)
                Dim strresponse As String = stmrdr.ReadToEnd()
                stmrdr.Close()
                os.Close()
                respons.Close()
                If strresponse = "0" Then
                    MsgBox("Not updated", vbInformation, "Save configuration")
                    Exit Function
                ElseIf strresponse = "1" Then
                    MsgBox("Updated successfuly", vbInformation, "Update configuration")
                    Exit Function
                End If
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox("Configuration could not be saved: " & ex.Message, vbInformation, "Save configuration")
        End Try
    End Function
    ''' <summary>
    ''' Restores the fixed defaults (65 percent, score 100, time 1), clears the text boxes and
    ''' proctoring check boxes, then resets every section row and the saved section selections.
    ''' </summary>
    Private Sub butshowdef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butshowdef.Click
        txtpasspercentage.Text = 65
        txtmaxscore.Text = 100
        txtmaxtime.Text = 1
        txtexamtitle.Text = ""
        txtclasstitle.Text = ""
        txtsubjectname.Text = ""
        txtinstructions.Text = ""
        chkgeoloc.Checked = False
        chkotp.Checked = False
        chkimagecasting.Checked = False
        chkvideocasting.Checked = False
        procto_invisibleseccontrols()
    End Sub
    ''' <summary>
    ''' Unlike remove_controls, this clears text, check states and button captions as well as hiding
    ''' the controls. The type tests compare exact types, so subclasses of TextBox, CheckBox, Button
    ''' or Label in the panel are left alone.
    ''' </summary>
    Private Sub procto_invisibleseccontrols()
        Dim ctrl As Control
        Dim txtbox As TextBox
        Dim chkbox As CheckBox
        Dim butsel As Button
        Dim lbl As Label
        For Each ctrl In panelsectitle.Controls
            If ctrl.GetType() Is GetType(TextBox) Then
                txtbox = DirectCast(ctrl, TextBox)
                txtbox.Visible = False
                txtbox.Text = ""
            ElseIf ctrl.GetType() Is GetType(CheckBox) Then
                chkbox = DirectCast(ctrl, CheckBox)
                chkbox.Visible = False
                chkbox.Checked = False

            ElseIf ctrl.GetType() Is GetType(Button) Then
                butsel = DirectCast(ctrl, Button)
                butsel.Visible = False
                butsel.Text = "Select ques"
            ElseIf ctrl.GetType() Is GetType(Label) Then
                lbl = DirectCast(ctrl, Label)
                lbl.Visible = False
            End If
        Next
        dgbitqus.Visible = False
        dgqus.Visible = False
        lblgrdtitle.Visible = False
        ' Setting index 0 raises SelectedIndexChanged when the index actually changes. That
        ' handler hides the rows again and shows as many as the combo text says.
        cbonumofsections.SelectedIndex = 0
        Dim intind As Integer
        ' Shows the first section row. The loop runs only for index 0.
        For intind = 0 To 0
            txtsec(intind).Visible = True
            lblsec(intind).Visible = True
            lblnumques(intind).Visible = True
            txtnumques(intind).Visible = True
            butselqus(intind).Visible = True
            butselqus(intind).Enabled = True
            chkbitsenabled(intind).Visible = True
        Next
        Dim drow As DataRow
        ' Each row is overwritten with placeholder values ("NA" and 0) rather than removed, so the
        ' table keeps its row count. AcceptChanges then marks those edits as unchanged.
        For Each drow In dtsecbit.Rows
            drow("bitind") = 0
            drow("secname") = "NA"
            drow("secslno") = 0
            drow("qid") = 0
            drow("qname") = "NA"
            drow("noofbits") = 0
            drow("bittitle") = "NA"


        Next
        dtsecbit.AcceptChanges()
        ' The blanked table is written back only if the selection file already exists. No file is
        ' created here, so check_quesselected still returns False when there was none.
        If System.IO.File.Exists(App_path() & "\exampapersecbitconf.xml") Then
            dtsecbit.WriteXml(App_path() & "\exampapersecbitconf.xml")
        Else
        End If
    End Sub


    ''' <summary>
    ''' Fills the settings boxes from AdminDef.xml in the user's server folder. The FTP check runs
    ''' first, then the file is fetched over HTTP. The old local copy is deleted first, so a failed
    ''' download leaves no stale file to be read.
    ''' </summary>
    Private Sub procto_read_admindefconf_fromxmlfile()

        Dim serfpath As String
        Dim loc As String
        Dim ftppath As String
        Dim strfoldername As String

        Dim intnumques As Integer
        intnumques = fetch_totalques()
        ftppath = functoretfinalftppath()
        strfoldername = ""
        ' Mode "1" uses the candidate id and mode "2" uses the admin id. Any other mode leaves the
        ' folder name empty, which gives a path ending in "//AdminDef.xml".
        If gstrmode = "1" Then
            strfoldername = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfoldername = "User" & gstradminid & "_" & gfoldername
        End If
        serfpath = gserverurl & "/" & strfoldername & "/AdminDef.xml"
        loc = App_path() & "\AdminDef.xml"
        Dim strtmppath As String
        strtmppath = App_path() & "/"
        If checkfor_fileexists(loc) Then
            procto_delete_file(loc)
        End If
        If CheckIfFtpFileExists(ftppath & "/" & strfoldername & "/AdminDef.xml") Then
            If NetworkInterface.GetIsNetworkAvailable() Then
                If GetFile(serfpath, loc) Then

                    Dim doc As XmlDocument = New XmlDocument
                    doc.Load(loc)
                    ' With no path prefix, SelectNodes from the document matches the root element
                    ' only when it is named AdminDef. In that case the loop runs once.
                    Dim nodes As XmlNodeList = doc.SelectNodes("AdminDef")
                    For Each node As XmlNode In nodes
                        txtsubjectname.Text = gfoldername
                        ' Children are read by position, not by name, so the element needs at
                        ' least 16 children. With fewer, Item returns Nothing and reading
                        ' InnerText throws, and nothing in this method catches it.
                        txtnoofsections.Text = node.ChildNodes.Item(15).InnerText
                        intnumques = node.ChildNodes.Item(3).InnerText
                        txtpasspercentage.Text = node.ChildNodes.Item(4).InnerText
                        txtmaxscore.Text = node.ChildNodes.Item(5).InnerText
                        txtmaxtime.Text = node.ChildNodes.Item(6).InnerText
                    Next node
                Else
                End If

            Else
            End If

        Else

        End If
    End Sub
    ''' <summary>
    ''' Asks the FTP server for the file size and returns True only if that request succeeds. A
    ''' WebException with no response, or with status 550 (file unavailable), gives False. Status
    ''' 530 (not logged in) opens the login dialog and retries. Any other status code also gives
    ''' False. Exceptions that are not WebException are not caught here.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean

        Dim gintftploginattempts As Integer
        Dim blnrelogin As Boolean
        Dim blnresp As Boolean
        blnresp = False
        gintftploginattempts = 0
        blnrelogin = False

        Call checkfor_ftploginfile()
' The retry target for the 530 case. Trace: the attempt counter goes 0, 1, 2, 3 as dialogs are
' shown. When it reaches 3 the next 530 stops the loop, so there are at most three dialogs and
' four requests.
repeate:
        If blnrelogin = True Then
            Dim frmlogin = New frmftplogin
            frmlogin.ShowDialog()
            blnrelogin = False
            gintftploginattempts = gintftploginattempts + 1
        End If

        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        Dim request As FtpWebRequest = DirectCast(WebRequest.Create(fileUri), FtpWebRequest)
        ' The credentials are read again from the globals on every pass, after the login dialog
        ' closes.
        request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
        request.Method = WebRequestMethods.Ftp.GetFileSize
        Try
            Dim resp As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
            resp.Close()
            blnresp = True
        Catch ex As WebException
            Dim response As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
            If response IsNot Nothing Then response.Close()

            If response Is Nothing OrElse FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                blnresp = False
            ElseIf FtpStatusCode.NotLoggedIn = response.StatusCode Then
                ' The cancel flag ends the retries early. It is reset when the loop gives up, so
                ' the next call starts fresh.
                If gintftploginattempts < 3 And gblnftplogincancel = False Then
                    blnrelogin = True
                    GoTo repeate
                Else
                    MsgBox("Login failed or canceled", vbInformation, "Login failure")
                    blnrelogin = False
                    gblnftplogincancel = False
                    blnresp = False
                End If
            End If
        End Try
        Return blnresp

    End Function
    ''' <summary>
    ''' Downloads a URL over HTTP to a local path. It returns True on success and False on any
    ''' exception, after closing whichever streams were opened. The file is opened with
    ''' OpenOrCreate, which does not truncate, so callers delete the target first. Otherwise a
    ''' shorter download would leave old bytes at the end.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(filename), HttpWebRequest)
        Dim responseStream As Stream = Nothing
        Dim fileStream As FileStream = Nothing
        Try
            Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            responseStream = response.GetResponseStream()
            ' VB array bounds are inclusive, so this buffer holds 1,000,001 bytes. The loop stops
            ' when the buffer is full or the stream ends. Any bytes of a larger file beyond the
            ' buffer are copied to the file after it.
            Dim readBytes As Byte() = New Byte(1000000) {}
            Dim bytesToRead As Integer = readBytes.Length
            Dim offset As Integer = 0
            While bytesToRead > 0
                Dim numBytesRead As Integer = responseStream.Read(readBytes, offset, bytesToRead)
                If numBytesRead = 0 Then
                    Exit While
                End If
                offset += numBytesRead
                bytesToRead -= numBytesRead
            End While
            fileStream = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            fileStream.Write(readBytes, 0, offset)
            responseStream.CopyTo(fileStream)

            responseStream.Close()
            fileStream.Close()
            Return True
        Catch e As Exception
            If fileStream IsNot Nothing Then fileStream.Close()
            If responseStream IsNot Nothing Then responseStream.Close()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like GetFile but with a 20,000,001-byte buffer and no copy of the remaining stream.
    ''' Only that many bytes reach the file. Failures are swallowed, and the caller gets no result
    ''' to test.
    ''' </summary>
    Private Sub GetexamconfFile(ByVal filename As String, ByVal newFile As String)

        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(filename), HttpWebRequest)
        Try
            Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            Dim responseStream As Stream = response.GetResponseStream()
            Dim readBytes As Byte() = New Byte(20000000) {}
            Dim bytesToRead As Integer = readBytes.Length
            Dim offset As Integer = 0
            While bytesToRead > 0
                Dim numBytesRead As Integer = responseStream.Read(readBytes, offset, bytesToRead)
                If numBytesRead = 0 Then
                    Exit While
                End If
                offset += numBytesRead
                bytesToRead -= numBytesRead
            End While
            Dim fileStream As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            fileStream.Write(readBytes, 0, offset)

            responseStream.Close()
            fileStream.Close()
        Catch e As Exception

        End Try
    End Sub

    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        checkfor_fileexists = False
        If File.Exists(strfname) Then
            checkfor_fileexists = True
        Else

        End If
    End Function
    ''' <summary>
    ''' Deletes the file only when it exists, so calling this on a missing path does nothing.
    ''' </summary>
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub

    ''' <summary>
    ''' When the user closes the form, this opens frmauthorpenpaper and disposes this form. e.Cancel
    ''' is written back with its original value, so the close goes ahead. Closes for other reasons
    ''' take no action here.
    ''' </summary>
    Private Sub frmpaperconf_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim retval As Boolean
        retval = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim frmform As New frmauthorpenpaper
                frmform.Show()
                MyBase.Dispose()

                e.Cancel = retval


        End Select
    End Sub

    ''' <summary>
    ''' Order matters here. stradminid is set from the mode first. The section controls are built
    ''' before SelectedIndex is set, because that raises SelectedIndexChanged, whose handler indexes
    ''' txtsec and the related arrays through visible_sectextbox. The tables are created before the
    ''' XML reads that fill them, and the question grid is filled after both the question list and
    ''' the section settings are loaded.
    ''' </summary>
    Private Sub frmpaperconf_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dgqus.Visible = False
        lblgrdtitle.Visible = False
        butsavequs.Visible = False
        If gstrmode = "1" Then
            stradminid = gstrcandid
        ElseIf gstrmode = "2" Then
            stradminid = gstradminid
        End If

        create_section_quscntrols()
        cbonumofsections.SelectedIndex = 0
        create_examconftable()
        readwrite_examconf_xmlfile()
        fetch_questiondet_from_xmlfile()
        create_section_datatable()
        create_sectionbit_datatable()
        readfrom_secconf_xmlfile()
        fill_ques_grid()
        display_firstsec_details()

        Dim strserver As String
        strserver = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strserver

    End Sub

    ''' <summary>
    ''' Replaces dtqus with a new empty table before downloading Review.xml. If there is no network
    ''' or the download fails, the grid is filled from an empty list. On success, dtqus becomes the
    ''' first table that dsqus read from the file.
    ''' </summary>
    Private Sub fetch_questiondet_from_xmlfile()
        fetch_quesdetfor_review()
        Dim serfpath As String
        Dim loc As String
        dtqus = New DataTable
        Dim intind As Integer
        intind = 0
        Dim strfoldername As String

        strfoldername = ""
        ' The wait cursor covers the download. It is set back to the default only after the
        ' network step.
        Me.Cursor = Cursors.WaitCursor
        If gstrmode = "1" Then
            strfoldername = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfoldername = "User" & gstradminid & "_" & gfoldername
        End If
        serfpath = gserverurl & "/" & strfoldername & "/Review.xml"
        loc = App_path() & "\Review.xml"
        Dim strtmppath As String
        strtmppath = App_path() & "/"
        If checkfor_fileexists(loc) Then
            procto_delete_file(loc)
        End If
        If NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(serfpath, loc) Then
                dsqus.ReadXml(App_path() & "\Review.xml")
                dtqus.Rows.Clear()
                dtqus = dsqus.Tables(0)
            End If
        End If


        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' If saved section selections exist, update_qus_selectedgrid fills the grid. Otherwise every
    ''' question in dtqus is listed, with QId in column 0 and QName in column 1, one grid row per
    ''' table row.
    ''' </summary>
    Private Sub fill_ques_grid()
        Dim introw As Integer
        dgqusselected.Rows.Clear()
        If check_quesselected() Then
            update_qus_selectedgrid()
        Else
            For Each drow As DataRow In dtqus.Rows
                dgqusselected.Rows.Add()
                dgqusselected.Rows(introw).Cells(0).Value = drow("QId")

                dgqusselected.Rows(introw).Cells(1).Value = drow("QName")
                introw += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when exampapersecbitconf.xml exists and reading it yields at least one
    ''' table. A malformed file makes ReadXml throw out of this method.
    ''' </summary>
    Private Function check_quesselected() As Boolean
        Dim dtsellocal As New DataTable
        Dim dssel As New DataSet
        dtsellocal.Rows.Clear()
        check_quesselected = True
        If System.IO.File.Exists(App_path() & "\exampapersecbitconf.xml") Then
            dssel.ReadXml(App_path() & "\exampapersecbitconf.xml")
            If dssel.Tables.Count > 0 Then
                dtsellocal = dssel.Tables(0)
            Else
                check_quesselected = False
            End If
        Else
            check_quesselected = False
        End If
    End Function
    ''' <summary>
    ''' Works like procto_read_admindefconf_fromxmlfile but reads AdminConfig.xml, skips the FTP
    ''' existence check, and reads each setting from one child position later (17 children needed,
    ''' not 16).
    ''' </summary>
    Private Sub procto_display_adminconf()
        Dim serfpath As String

        Dim loc As String
        Dim intnumques As Integer
        intnumques = fetch_totalques()
        Dim strfoldername As String

        strfoldername = ""

        If gstrmode = "1" Then
            strfoldername = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfoldername = "User" & gstradminid & "_" & gfoldername
        End If
        serfpath = gserverurl & "/" & strfoldername & "/AdminConfig.xml"
        loc = App_path() & "\AdminConfig.xml"
        Dim strtmppath As String
        strtmppath = App_path() & "/"
        If checkfor_fileexists(loc) Then
            procto_delete_file(loc)
        End If
        If NetworkInterface.GetIsNetworkAvailable() Then
            If GetFile(serfpath, loc) Then
                Dim doc As XmlDocument = New XmlDocument
                doc.Load(loc)
                Dim nodes As XmlNodeList = doc.SelectNodes("AdminConfig")
                For Each node As XmlNode In nodes
                    txtsubjectname.Text = gfoldername
                    txtnoofsections.Text = node.ChildNodes.Item(16).InnerText

                    intnumques = node.ChildNodes.Item(4).InnerText
                    txtpasspercentage.Text = node.ChildNodes.Item(5).InnerText
                    txtmaxscore.Text = node.ChildNodes.Item(6).InnerText
                    txtmaxtime.Text = node.ChildNodes.Item(7).InnerText


                Next node
            End If

        End If
    End Sub

    ''' <summary>
    ''' Both branches set Handled, so every typed character is blocked. The KeyDown handler below
    ''' also blocks Delete. Together they keep the combo text equal to one of its list items, which
    ''' the CInt calls in SelectedIndexChanged and fetchtotalsectionqes rely on.
    ''' </summary>
    Private Sub cbonumofsections_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbonumofsections.KeyPress
        If e.KeyChar = Chr(Keys.Back) Then

            e.Handled = True
        Else

            e.Handled = True
        End If
    End Sub


    Private Sub cbonumofsections_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbonumofsections.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Hides the question grid and all section controls, then shows the first N rows for the chosen
    ''' count. Example: choosing "3" shows rows 0, 1 and 2.
    ''' </summary>
    Private Sub cbonumofsections_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbonumofsections.SelectedIndexChanged
        Dim intsec As Integer


        intsec = CInt(cbonumofsections.Text)
        dgqus.Visible = False
        lblgrdtitle.Visible = False
        butsavequs.Visible = False
        remove_controls()
        visible_sectextbox(intsec)


    End Sub
    ''' <summary>
    ''' Only visibility changes here, so text typed into a row before it was hidden reappears. A
    ''' count larger than the control arrays makes the indexing throw.
    ''' </summary>
    Private Sub visible_sectextbox(ByVal intsec As Integer)
        Dim intind As Integer
        For intind = 0 To intsec - 1
            txtsec(intind).Visible = True
            lblsec(intind).Visible = True
            lblnumques(intind).Visible = True
            txtnumques(intind).Visible = True
            butselqus(intind).Visible = True
            butselqus(intind).Enabled = True
            chkbitsenabled(intind).Visible = True
        Next
    End Sub

    ''' <summary>
    ''' Hides the section controls without clearing their text or check state, so a later change of
    ''' section count keeps earlier entries. The guard returns early if the section arrays have not
    ''' been built, for example when SelectedIndexChanged fires before create_section_quscntrols
    ''' runs.
    ''' </summary>
    Private Sub remove_controls()
        Dim ctrl As Control
        Dim txtbox As TextBox
        Dim chkbox As CheckBox
        Dim butsel As Button
        Dim lbl As Label

        If txtsec Is Nothing Then
            Exit Sub
        End If

        For Each ctrl In panelsectitle.Controls

            If ctrl.GetType() Is GetType(TextBox) Then
                txtbox = DirectCast(ctrl, TextBox)
                txtbox.Visible = False

            ElseIf ctrl.GetType() Is GetType(CheckBox) Then
                chkbox = DirectCast(ctrl, CheckBox)
                chkbox.Visible = False
            ElseIf ctrl.GetType() Is GetType(Button) Then
                butsel = DirectCast(ctrl, Button)
                butsel.Visible = False
            ElseIf ctrl.GetType() Is GetType(Label) Then
                lbl = DirectCast(ctrl, Label)
                lbl.Visible = False
            End If
        Next

        dgbitqus.Visible = False
    End Sub
End Class

Imports System.Net
Imports System.Data
Imports System.IO
Imports System.Text
''' <summary>
''' Windows Forms screen for marking one answer-sheet PDF. It shows the PDF next to a grid with one
''' row per question. Grid columns by index: 0 section name, 1 serial number, 2 qid, 3 Roman
''' sub-number, 4 maximum marks, 5 marks awarded, 6 include checkbox.
''' </summary>
Public Class frmcalculatescore
    Dim elementHost As System.Windows.Forms.Integration.ElementHost = Nothing
    Dim PDFViewer As New PDFViewer
    Dim strtemppdfname, strtempexname As String
    Dim dtexamconf, dtsecconf, dtbitconf As DataTable
    Dim intslcnt As Integer
    Dim intmaxscore, intpassscore As Integer
    Dim inttotques As Integer
    Dim mintPerObt As Integer
    Dim mstres As String
    Dim strquesdet As String
    Dim dtques As DataTable
    ''' <summary>
    ''' Scratch value shared between the server lookup and display_maxmarks: it is reset to 0,
    ''' filled by procto_read_from_questionxmlfile, then copied into column 4.
    ''' </summary>
    Dim intgrade As Integer
    Dim dtexaminer As DataTable

    ''' <summary>
    ''' The WPF PDF viewer is hosted through an ElementHost inside panelpdf, with annotation turned
    ''' off, so the sheet is view-only while it is marked.
    ''' </summary>
    Public Sub New(ByVal strpdffname As String, ByVal strexname As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strtemppdfname = strpdffname
        strtempexname = strexname
        elementHost = New System.Windows.Forms.Integration.ElementHost()
        elementHost.AutoSize = True
        panelpdf.Controls.Add(elementHost)
        elementHost.Child = PDFViewer
        elementHost.Region = New Region()
        elementHost.BackColor = Color.White
        PDFViewer.pdf_annotation = False
        PDFViewer.PDF_Filepath = strpdffname
    End Sub

    ''' <summary>
    ''' The configuration tables must be loaded before the grid is built, because add_qidstogrid
    ''' reads dtsecconf and dtbitconf.
    ''' </summary>
    Private Sub frmcalculatescore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        fetch_quesconffile()
        procto_display_qidongrid()
    End Sub

    ''' <summary>
    ''' When a download fails or there is no network, the local file was already deleted, so the
    ''' matching table stays a new empty DataTable. The grid then simply gets no rows for it.
    ''' </summary>
    Private Sub fetch_quesconffile()

        procto_download_examconfxmlfile("exampaperconf.xml")
        procto_download_examconfxmlfile("exampapersecconf.xml")
        procto_download_examconfxmlfile("exampapersecbitconf.xml")


        dtexamconf = New DataTable()
        dtsecconf = New DataTable()
        dtbitconf = New DataTable()

        Dim ds1 As New DataSet(), ds2 As New DataSet(), ds3 As New DataSet()


        If (System.IO.File.Exists(App_path() & "\exampaperconf.xml")) Then
            dtexamconf.Rows.Clear()
            ds1.ReadXml(App_path() & "\exampaperconf.xml")
            ' Only the first table of each DataSet is used, so each config file is expected to
            ' hold one repeating element.
            dtexamconf = ds1.Tables(0)
        End If

        If (System.IO.File.Exists(App_path() & "\exampapersecconf.xml")) Then
            dtsecconf.Rows.Clear()
            ds2.ReadXml(App_path() & "\exampapersecconf.xml")
            dtsecconf = ds2.Tables(0)
        End If

        If (System.IO.File.Exists(App_path() & "\exampapersecbitconf.xml")) Then
            dtbitconf.Rows.Clear()
            ds3.ReadXml(App_path() & "\exampapersecbitconf.xml")
            dtbitconf = ds3.Tables(0)
        End If

    End Sub


    ''' <summary>
    ''' Rows are built first and maximum marks second, because display_maxmarks reads the qid from
    ''' column 2 of rows that must already exist.
    ''' </summary>
    Private Sub procto_display_qidongrid()
        dgqidmarks.Rows.Clear()
        add_qidstogrid()
        display_maxmarks()
    End Sub

    ''' <summary>
    ''' Makes one server round trip per grid row. If the server answers anything other than "4", or
    ''' the request fails, the row shows 0 as its maximum.
    ''' </summary>
    Private Sub display_maxmarks()
        Dim intqid As Integer, srow As Integer
        For srow = 0 To dgqidmarks.Rows.Count - 1
            intqid = dgqidmarks.Rows(srow).Cells(2).Value

            intgrade = 0
            ' CShort needs the qid to fit in a 16-bit signed value; a larger qid raises an
            ' overflow exception here.
            proto_sendqid_toserver(CShort(intqid))
            dgqidmarks.Rows(srow).Cells(4).Value = intgrade
        Next


    End Sub

    Private Sub butexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds column 5 only for rows that are ticked in column 6 and have a nonzero qid. For example,
    ''' ticked rows awarded 3 and 4 plus an unticked row awarded 5 give 7.
    ''' </summary>
    Private Sub calculate_marks()
        Me.Cursor = Cursors.WaitCursor
        Dim srow As Integer, value As Boolean, varntotalmarks As Integer = 0
        Dim intmarks As Integer, intqid As Integer
        For srow = 0 To dgqidmarks.Rows.Count - 1

            value = Convert.ToBoolean(dgqidmarks.Rows(srow).Cells(6).Value)
            If (value = True) Then
                intqid = dgqidmarks.Rows(srow).Cells(2).Value
                If Not intqid = 0 Then
                    intmarks = dgqidmarks.Rows(srow).Cells(5).Value
                    varntotalmarks += intmarks
                End If
            End If
        Next

        txttotalmarks.Clear()
        txttotalmarks.Text = varntotalmarks
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Validation and the selection check run before summing, so no total is shown while any row is
    ''' over its maximum or nothing is ticked.
    ''' </summary>
    Private Sub butcalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcalculate.Click


        If validate_score() = False Then
            Return
        End If

        Dim intnoquessel As Integer
        intnoquessel = check_ques_selected()
        If intnoquessel = 0 Then
            MsgBox("Please include the marks for the section by checking include checkbox", MsgBoxStyle.Information, "Calculate score")
            Return
        End If

        calculate_marks()
    End Sub


    ''' <summary>
    ''' The local intgrade hides the field of the same name. Values become Integer by rounding, not
    ''' truncation. Example: maxmarks 50, total maximum 80, obtained 60 gives 37.5, which rounds to
    ''' 38. The percentage is 60/80*100 = 75, so with passperc 40 the result is Pass.
    ''' </summary>
    Private Sub calculate_grade()
        Dim intgrade As Integer, intpassgrade As Integer
        Dim strextn As String = ""
        Dim strans() As String

        ' The text file name is the part before the first dot. "paper.pdf" becomes "paper.txt" and
        ' "a.b.pdf" becomes "a.txt"; a name with no dot yields just ".txt".
        strans = Split(strtemppdfname, ".")

        If UBound(strans) > 0 Then
            strextn = strans(0)
        End If

        strextn = strextn & ".txt"
        Dim strgradefname As String

        inttotques = functoret_totques()
        Dim inttotscore As Integer = functoret_totscore()
        ' The obtained score is read back from the textbox, so calculate_marks must run first.
        Dim intScoreobt As Integer = Val(txttotalmarks.Text)

        ' Only the last row's values survive this loop.
        For Each Dtrow As DataRow In dtexamconf.Rows()
            intmaxscore = Dtrow("maxmarks")
            intpassscore = Dtrow("passperc")
        Next


        ' When either divisor would be zero the calculation is skipped. mintPerObt then keeps its
        ' earlier value, which is 0 on first use, and the pass check below still runs on it.
        If inttotscore <> 0 And intmaxscore <> 0 Then
            intgrade = (intmaxscore / inttotscore) * intScoreobt
            intpassgrade = (intpassscore / 100) * intmaxscore
            mintPerObt = (intScoreobt / inttotscore) * 100
        End If


        If mintPerObt < intpassscore Then
            mstres = "Fail"
        Else
            mstres = "Pass"
        End If


        strgradefname = App_path() & "\corrected_anspaper\" & strextn

        ' The file is deleted before it is recreated, so each run leaves exactly one set of
        ' key:value lines for this sheet.
        If System.IO.File.Exists(strgradefname) Then
            System.IO.File.Delete(strgradefname)
        End If

        Using sw As StreamWriter = File.CreateText(strgradefname)
            sw.WriteLine("MaxScore:" & intmaxscore)
            sw.WriteLine("Passscore:" & intpassscore)
            sw.WriteLine("Totalques:" & inttotques)
            sw.WriteLine("Totalmarks:" & intScoreobt)
            sw.WriteLine("Percobt:" & mintPerObt)
            sw.WriteLine("Scoreobt:" & intgrade)
            sw.WriteLine("result:" & mstres)
            sw.WriteLine("anssheetname:" & strtemppdfname)

        End Using
    End Sub

    ''' <summary>
    ''' Counts every row with a nonzero qid, whether or not it is ticked. Section-header rows
    ''' without a qid read as 0 and are skipped.
    ''' </summary>
    Private Function functoret_totques() As Integer

        Dim srow As Integer, cntrow As Integer, intqid As Integer

        For srow = 0 To dgqidmarks.Rows.Count - 1
            intqid = dgqidmarks.Rows(srow).Cells(2).Value
            If Not intqid = 0 Then

                cntrow += 1


            End If
        Next

        Return cntrow

    End Function


    ''' <summary>
    ''' Only a user-initiated close triggers grading. Closing with an invalid or unticked grid is
    ''' cancelled, except that an empty grid is allowed to close.
    ''' </summary>
    Private Sub frmcalculatescore_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            Dim p_eCloseReason As CloseReason = e.CloseReason

            Select Case p_eCloseReason
                Case CloseReason.UserClosing
                    If validate_score() = False Then
                        e.Cancel = True
                        Return
                    End If

                    Dim intnoquessel As Integer = 0
                    intnoquessel = check_ques_selected()
                    If intnoquessel = 0 Then
                        MsgBox("Please include the marks for the section by checking include checkbox", MsgBoxStyle.Information, "Calculate score")
                        If dgqidmarks.Rows.Count > 0 Then e.Cancel = True
                        Return
                    End If


                    ' Order matters: marks fill the textbox, the grade reads the textbox, then the
                    ' examiner record is written and uploaded.
                    calculate_marks()
                    calculate_grade()

                    procto_writetoxml()


                    Dim objfrmppecorr As New frmppecorrection()
                    objfrmppecorr.Show()
                    ' After the next form is opened, this form is disposed. If any step throws,
                    ' the message is shown and the close is not cancelled.
                    Me.Dispose(False)

            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The server folder depends on gstrmode: "1" uses the candidate id and "2" the admin id. Any
    ''' other mode leaves the folder empty, and the URL then has an empty path segment.
    ''' </summary>
    Private Sub procto_download_examconfxmlfile(ByVal strxmlfile As String)

        Dim strserfile As String = "", strlocalfile As String = ""
        Dim strappdir As String = "", strexamfolder As String = ""

        If gstrmode = "1" Then
            strexamfolder = "User" + gstrcandid + "_" + strtempexname

        ElseIf gstrmode = "2" Then
            strexamfolder = "User" + gstradminid + "_" + strtempexname
        End If

        strserfile = gserverurl & "/" & strexamfolder & "/" & strxmlfile
        strlocalfile = App_path() & "\" & strxmlfile
        strappdir = App_path() & "/"

        ' The old local copy is removed first, so a failed download cannot leave a previous exam's
        ' configuration to be read.
        If checkfor_fileexists(strlocalfile) = True Then
            procto_delete_file(strlocalfile)
        End If

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

            ' The Boolean result of the download is ignored here; fetch_quesconffile instead
            ' checks whether the file exists.
            GetexamconfFile(strserfile, strlocalfile)

        End If

    End Sub

    Private Sub GetexamconfFile(ByVal filename As String, ByVal newFile As String)
        GetFile(filename, newFile)
    End Sub

    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean

        Dim blnfileexists As Boolean

        If System.IO.File.Exists(strfname) Then
            blnfileexists = True
        End If

        Return blnfileexists
    End Function


    Private Sub procto_delete_file(ByVal strfname As String)

        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)
        End If

    End Sub

    ''' <summary>
    ''' Each section row gets its name in column 0. Every filled question row is followed by
    ''' Rows.Add, so intslcnt always points at an empty row ready for the next write. A section that
    ''' adds no question rows leaves intslcnt unchanged, so the next section writes into that same
    ''' row. The trailing empty rows are stripped at the end.
    ''' </summary>
    Private Sub add_qidstogrid()

        Dim intslno As Integer = 1, strsecname As String, intqid As Integer, strromqid As String
        Dim intromslno As Integer = 1
        Dim strsecenable As String = ""
        Dim intnoques As Integer

        dgqidmarks.Rows.Clear()
        intslcnt = 0

        For Each Dtrow As DataRow In dtsecconf.Rows()

            intslno = 1
            intromslno = 1

            strsecname = Dtrow("secname")
            strsecenable = Dtrow("bitsenabled")
            intnoques = Dtrow("noofques")


            ' Sections named "NA" get no rows at all.
            If strsecname = "NA" Then
                Continue For
            End If

            dgqidmarks.Rows.Add()
            dgqidmarks.Rows(intslcnt).Cells(0).Value = strsecname

            If strsecenable = "no" Then

                add_questionsto_sections(strsecname)
            ElseIf strsecenable = "yes" Then

                ' In this branch there is one serial number per question. Each matching bit row
                ' becomes a sub-question numbered i, ii, iii and so on, and the Roman counter
                ' restarts for each serial.
                For intslno = 1 To intnoques

                    intromslno = 1
                    dgqidmarks.Rows(intslcnt).Cells(1).Value = intslno
                    ' Single quotes are doubled so that a section name containing an apostrophe
                    ' does not break the DataTable filter expression.
                    For Each Dtrowbit As DataRow In dtbitconf.Select("secname='" & Replace(strsecname, "'", "''") & "' and secslno=" & intslno)

                        intqid = Dtrowbit("qid")
                        dgqidmarks.Rows(intslcnt).Cells(2).Value = intqid
                        strromqid = Modcon.ToRoman(intromslno)
                        dgqidmarks.Rows(intslcnt).Cells(3).Value = strromqid
                        intromslno += 1
                        intslcnt += 1

                        dgqidmarks.Rows.Add()
                    Next


                Next
            End If

        Next

        remove_blankrows()
    End Sub

    ''' <summary>
    ''' Walks backwards, so RemoveAt does not shift the rows still to be visited. A row counts as
    ''' blank only when every one of its cells is Nothing.
    ''' </summary>
    Private Sub remove_blankrows()
        Dim srow As Integer
        Dim blnrowblank As Boolean

        For srow = dgqidmarks.Rows.Count - 1 To 0 Step -1

            blnrowblank = True

            For Each dc As DataGridViewCell In dgqidmarks.Rows(srow).Cells
                If Not IsNothing(dc.Value) Then
                    blnrowblank = False
                    Exit For
                End If

            Next

            If blnrowblank = True Then
                dgqidmarks.Rows.RemoveAt(srow)
            End If

        Next

    End Sub

    ''' <summary>
    ''' intslno starts at 0, so the serial numbers written are 1, 2, 3 and so on, in the order of
    ''' dtbitconf.
    ''' </summary>
    Private Sub add_questionsto_sections(ByVal strsecname As String)

        Dim intslno As Integer, intqid As Integer

        For Each dtrow1 As DataRow In dtbitconf.Rows()

            If dtrow1("secname") = strsecname Then
                intqid = dtrow1("qid")

                dgqidmarks.Rows(intslcnt).Cells(1).Value = intslno + 1
                dgqidmarks.Rows(intslcnt).Cells(2).Value = intqid
                intslcnt += 1
                intslno += 1
                dgqidmarks.Rows.Add()
            End If

        Next


    End Sub




    ''' <summary>
    ''' Rows whose maximum is 0, including rows where no maximum was fetched, are not checked. The
    ''' check stops at the first row over its maximum. The message's row and column are 1-based, so
    ''' "column 6" refers to column index 5.
    ''' </summary>
    Private Function validate_score() As Boolean

        Dim intqid As Integer, intmarksobt As Integer, srow As Integer, intmaxmarks As Integer
        Dim blnvalidate As Boolean = True

        For srow = 0 To dgqidmarks.Rows.Count - 1

            intqid = dgqidmarks.Rows(srow).Cells(2).Value
            intmarksobt = dgqidmarks.Rows(srow).Cells(5).Value
            intmaxmarks = dgqidmarks.Rows(srow).Cells(4).Value
            If intmaxmarks <> 0 Then
                If intmarksobt > intmaxmarks Then
                    MsgBox("Marks assigned to Qid " & intqid & " is more than actual score for the question in row " & (srow + 1) & " of column 6", MsgBoxStyle.Information, "Calculate score")
                    blnvalidate = False
                    Me.Cursor = Cursors.Default
                    Exit For
                End If
            End If
        Next
        Return blnvalidate
    End Function


    ''' <summary>
    ''' Convert.ToBoolean turns an untouched checkbox cell, which holds Nothing, into False, so only
    ''' ticked rows are counted.
    ''' </summary>
    Private Function check_ques_selected() As Integer

        Dim value As Boolean, srow As Integer, intnouesel As Integer = 0
        Dim intres As Integer = 0

        For srow = 0 To dgqidmarks.Rows.Count - 1

            value = Convert.ToBoolean(dgqidmarks.Rows(srow).Cells(6).Value)
            If (value = True) Then
                intnouesel += 1
            End If
        Next
        intres = intnouesel
        Return intres

    End Function


    ''' <summary>
    ''' Sends request op 8 for one qid as a form-encoded POST; only the exam name is URL-escaped.
    ''' Response "4" means the question details are ready to download. "1" to "3" are reported as
    ''' errors, and any other reply leaves intgrade at 0.
    ''' </summary>
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Short)
        Dim strres As String
        Dim strreqmode As String = "8"
        Dim httprequest As HttpWebRequest
        Dim requesturi As Uri
        Dim streamResponse As Stream
        Dim strsendcombimarks As String


        Try

            Dim blninetstate As Boolean = System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()

            If blninetstate = True Then

                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                requesturi = New Uri(gserverurl & "/PaperExamScripts.php")
                httprequest = CType(WebRequest.Create(requesturi), HttpWebRequest)

                strsendcombimarks = ""
                strsendcombimarks = "&op=" + strreqmode + "&candidateid=" + gstrcandid + "&examname=" + Uri.EscapeDataString(strtempexname) + "&startqid=" & shcurqid & "&as=" + gstrmode

                Dim postByte As Byte() = Encoding.UTF8.GetBytes(strsendcombimarks)
                httprequest.Method = "POST"
                httprequest.ContentType = "application/x-www-form-urlencoded"
                streamResponse = httprequest.GetRequestStream()
                streamResponse.Write(postByte, 0, postByte.Length)
                streamResponse.Close()
                Dim response As WebResponse = httprequest.GetResponse()
                streamResponse = response.GetResponseStream()
                Dim reader As StreamReader = New StreamReader(streamResponse)
                strres = reader.ReadToEnd()
                ' The raw server reply is kept in strquesdet.
                strquesdet = strres
                reader.Close()
                response.Close()

                If strres = "1" Then
                    MsgBox("QId not found", MsgBoxStyle.Information, "Calculate score")
                    Return
                ElseIf strres = "2" Then
                    MsgBox("could not fetch category name", MsgBoxStyle.Information, "calculate score")
                    Return
                ElseIf strres = "3" Then
                    MsgBox("could not fetch answers", MsgBoxStyle.Information, "calculate score")
                    Return
                ElseIf strres = "4" Then

                    ' This call runs inside the Try, so a failure while downloading or parsing
                    ' Question.xml is shown by the Catch below.
                    procto_download_quesdetfile()
                    Return

                End If

                streamResponse.Close()

            Else


                ' Because display_maxmarks calls this once per row, an offline machine shows this
                ' message once for every grid row.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return

            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub procto_download_quesdetfile()
        Dim strserfile As String = "", strlocalfile As String = ""
        Dim strappdir As String
        Dim strexamfolder As String = ""


        If gstrmode = "1" Then
            strexamfolder = "User" + gstrcandid + "_" + strtempexname

        ElseIf gstrmode = "2" Then
            strexamfolder = "User" + gstradminid + "_" + strtempexname
        End If

        strserfile = gserverurl & "/" & strexamfolder & "/Question.xml"
        strlocalfile = App_path() & "\Question.xml"
        strappdir = App_path() & "/"

        ' The old Question.xml is deleted first. Otherwise a failed download would let the
        ' previous question's grade be read again.
        If checkfor_fileexists(strlocalfile) = True Then
            procto_delete_file(strlocalfile)
        End If

        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

            Dim blndownloaded As Boolean
            blndownloaded = GetFile(strserfile, strlocalfile)
            If blndownloaded = True Then
                procto_read_from_questionxmlfile()
            End If

        End If
    End Sub

    ''' <summary>
    ''' intgrade ends up holding the Grade of the last row in the file, and stays 0 when the file is
    ''' missing or empty. A non-numeric Grade throws from Convert.ToInt32.
    ''' </summary>
    Private Sub procto_read_from_questionxmlfile()
        Dim ds1 As New DataSet()
        dtques = New DataTable()

        dtques.Rows.Clear()

        intgrade = 0

        If System.IO.File.Exists(App_path() & "\Question.xml") Then

            ds1.ReadXml(App_path() & "\Question.xml")
            dtques = ds1.Tables(0)
            For Each Dtrow As DataRow In dtques.Rows()
                intgrade = Convert.ToInt32(Dtrow("Grade"))
            Next

        End If

    End Sub

    ''' <summary>
    ''' Returns False on any exception, whether it happens during the request, the read or the file
    ''' write.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean

        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(filename), HttpWebRequest)
        Try


            Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)

                Using streamToRead As Stream = response.GetResponseStream()


                    ' The upper bound of 20000000 gives a buffer of 20000001 bytes. Reading stops
                    ' at the end of the stream or when the buffer is full, so only that many bytes
                    ' can ever be saved.
                    Dim buffer As Byte() = New Byte(20000000) {}
                    Dim bytesSize As Integer = buffer.Length
                    Dim totalData As Integer = 0
                    Do While bytesSize > 0
                        Dim numBytesRead As Integer = streamToRead.Read(buffer, totalData, bytesSize)
                        If numBytesRead = 0 Then
                            Exit Do
                        End If
                        totalData += numBytesRead
                        bytesSize -= numBytesRead
                    Loop

                    'Once file has been downloaded, write the file
                    Using output As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
                        output.Write(buffer, 0, totalData)
                        streamToRead.Close()
                        output.Close()
                    End Using
                End Using
            End Using
            Return True
        Catch ex As Exception

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sums column 4 over every row, ticked or not. This total is the denominator for both the
    ''' scaled score and the percentage in calculate_grade.
    ''' </summary>
    Private Function functoret_totscore() As Integer

        Dim srow As Integer, intqid As Integer, intmaxscore As Integer, ttlmaxscore As Integer
        For srow = 0 To dgqidmarks.Rows.Count - 1
            intqid = dgqidmarks.Rows(srow).Cells(2).Value
            intmaxscore = dgqidmarks.Rows(srow).Cells(4).Value

            ttlmaxscore += intmaxscore

        Next

        Return ttlmaxscore
    End Function

    ''' <summary>
    ''' The editing control is reused between edits, so the handler is removed before it is added to
    ''' keep only one subscription.
    ''' </summary>
    Private Sub dgqidmarks_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgqidmarks.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf dgqidmarks_KeyPress
        AddHandler e.Control.KeyPress, AddressOf dgqidmarks_KeyPress

    End Sub

    Private Sub dgqidmarks_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgqidmarks.KeyPress
        ' Only column 5, the marks awarded, is limited to digits and backspace. Other columns
        ' accept any key.
        If dgqidmarks.CurrentCell.ColumnIndex = 5 Then

            If Not (IsNumeric(e.KeyChar) Or e.KeyChar = ControlChars.Back) Then
                e.Handled = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps exactly one record per answer-sheet file name. The record is marked corrected and not
    ''' yet uploaded, then saved locally and pushed to the server.
    ''' </summary>
    Private Sub procto_writetoxml()
        Dim drexaminer As DataRow, drexaminerr() As DataRow

        ' create_xmlfile also rebuilds dtexaminer with its columns, so the file read below loads
        ' into a table whose name and columns match the ones WriteXml produced.
        create_xmlfile()

        If IO.File.Exists(Modcon.App_path() & "\corrected_anspaper\" & "examinerdet.xml") Then
            dtexaminer.Rows.Clear()
            dtexaminer.ReadXml(Modcon.App_path() & "\corrected_anspaper\" & "examinerdet.xml")

        End If


        ' Single quotes in the file name are doubled so that the filter expression stays valid.
        drexaminerr = dtexaminer.Select("filename='" & Replace(strtemppdfname, "'", "''") & "'")

        If drexaminerr.Length = 0 Then

            drexaminer = dtexaminer.NewRow()
            drexaminer("filename") = strtemppdfname
            drexaminer("corrected") = "yes"
            drexaminer("uploaded") = "no"
            dtexaminer.Rows.Add(drexaminer)
            dtexaminer.AcceptChanges()
        Else


            ' An existing record is updated in place, which resets "uploaded" to "no" after a
            ' re-correction.
            For Each Dtrow As DataRow In dtexaminer.Rows()
                If Dtrow("filename") = strtemppdfname Then
                    Dtrow("filename") = strtemppdfname
                    Dtrow("corrected") = "yes"
                    Dtrow("uploaded") = "no"
                End If
            Next
        End If


        dtexaminer.WriteXml(Modcon.App_path() & "\corrected_anspaper\" & "examinerdet.xml")



        procto_upload_examinerdet_xmlfile()

    End Sub

    Private Sub create_xmlfile()
        create_examinetable()

        If Not IO.File.Exists(Modcon.App_path() & "\corrected_anspaper\" & "examinerdet.xml") Then
            dtexaminer.WriteXml(Modcon.App_path() & "\corrected_anspaper\" & "examinerdet.xml")
        End If

    End Sub

    ''' <summary>
    ''' The table name "ExaminerDet" and the three string columns define the XML shape that
    ''' procto_writetoxml reads back and rewrites.
    ''' </summary>
    Private Sub create_examinetable()

        dtexaminer = New DataTable("ExaminerDet")
        Dim myDataColumn As DataColumn
        myDataColumn = New DataColumn()
        myDataColumn.DataType = System.Type.GetType("System.String")
        myDataColumn.ColumnName = "filename"
        myDataColumn.Caption = "FileName"
        dtexaminer.Columns.Add(myDataColumn)

        myDataColumn = New DataColumn()
        myDataColumn.DataType = System.Type.GetType("System.String")
        myDataColumn.ColumnName = "corrected"
        myDataColumn.Caption = "Corrected"
        dtexaminer.Columns.Add(myDataColumn)

        myDataColumn = New DataColumn()
        myDataColumn.DataType = System.Type.GetType("System.String")
        myDataColumn.ColumnName = "uploaded"
        myDataColumn.Caption = "Uploaded"
        myDataColumn.ReadOnly = False
        dtexaminer.Columns.Add(myDataColumn)

    End Sub


    ''' <summary>
    ''' Uploads the local examinerdet.xml by FTP to examiner_uploads under the same per-user exam
    ''' folder used for downloads. The FTP base path comes from modexportexam, and the credentials
    ''' come from shared settings.
    ''' </summary>
    Private Sub procto_upload_examinerdet_xmlfile()

        Dim strexfolder As String = ""
        Dim strserfile As String = "examinerdet.xml"
        Dim strlocalfile As String
        Dim strftpserurl As String
        Dim strftppath As String

        modexportexam.checkfor_ftploginfile()
        strftpserurl = modexportexam.functoretfinalftppath()


        strftppath = ""

        strlocalfile = Modcon.App_path() & "\corrected_anspaper" & "\" & strserfile

        If Modcon.gstrmode = "1" Then
            strexfolder = "User" + Modcon.gstrcandid + "_" + strtempexname

        ElseIf Modcon.gstrmode = "2" Then
            strexfolder = "User" + Modcon.gstradminid + "_" + strtempexname
        End If


        Dim strfilepath2 As String = strlocalfile

        Try

            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

            ' The upload replaces the whole server file with the local copy, which holds this
            ' machine's records.
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(strftpserurl & "/" & strexfolder & "/examiner_uploads/" & strserfile), FtpWebRequest)
            request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            request.Method = WebRequestMethods.Ftp.UploadFile
            Dim fileContents As Byte() = IO.File.ReadAllBytes(strfilepath2)
            Dim requestStream = request.GetRequestStream()
            requestStream.Write(fileContents, 0, fileContents.Length)
            requestStream.Close()
            requestStream.Dispose()
            request.GetResponse().Close()
            Me.Cursor = Cursors.Default


        Catch ex As Exception

            ' An upload failure is only reported. The local XML has already been written with
            ' "uploaded" set to "no".
            MsgBox(ex.Message)

        End Try

    End Sub

End Class

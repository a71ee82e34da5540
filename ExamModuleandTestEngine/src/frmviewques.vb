Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports Syncfusion.Windows.Forms.PdfViewer

''' <summary>
''' Shows one question, looked up by id on the server, in one of three layouts picked by its type:
''' PDF viewers, a generated HTML page in WebBrowser1, or rows of labels in Panel1 for drag-and-drop
''' questions.
''' </summary>
Public Class frmviewques
    ''' <summary>
    ''' strtmptext holds the question string passed to the constructor; for a PDF question it is the
    ''' file name that is downloaded and loaded into the first viewer.
    ''' </summary>
    Dim strtmptext, strquesdet As String
    Dim intcurqid As Short
    ''' <summary>
    ''' Answer data read from Question.xml in pairs: option text at an even index and its
    ''' correctness flag at the odd index after it. The array always ends with one empty slot past
    ''' the last filled item.
    ''' </summary>
    Dim strtmpans() As String
    ''' <summary>
    ''' The first nine children of the Question node; procto_displayques reads index 0 as text, 2 as
    ''' type, 3 as explanation, 6 as exhibit and 8 as sub-type. UBound stays 0 until a download
    ''' fills it.
    ''' </summary>
    Dim strtmpques() As String
    ''' <summary>
    ''' Number of answer options, derived from the XML child count in procto_download_quesdetfile
    ''' and used by every loop over strtmpans.
    ''' </summary>
    Dim intansopt As Integer
    ''' <summary>
    ''' Opened by procto_createfile and left open while rows are appended; display_quesans_inbrowser
    ''' closes it before the browser loads the file.
    ''' </summary>
    Dim objwriter As System.IO.StreamWriter
    Dim strtempexamname As String
    Dim strexhibitpath As String
    Dim dtques As DataTable
    ''' <summary>
    ''' Size of the label with the longest question or answer text and those text lengths. They are
    ''' fields, so they keep their values across layout passes and a later pass only updates them
    ''' for longer text.
    ''' </summary>
    Dim mxquswt, mxqusht, mxanswt, mxansht, tmpmaxquslen, tmpmaxanslen As Integer
    ''' <summary>
    ''' Type string returned by the server for the current id; it picks the layout in Load and
    ''' whether a resize re-lays the drag-and-drop labels.
    ''' </summary>
    Dim strqtype As String
    ''' <summary>
    ''' WM_SIZE message id and its wParam values for restored, minimized and maximized windows.
    ''' </summary>
    Private Const SIZE_RESTORED As Integer = 0
    Private Const WM_SIZE As Integer = &H5
    Private Const SIZE_MINIMIZED As Integer = &H1
    Private Const SIZE_MAXIMIZED As Integer = 2

    'repositions the drag and drop controls when the window is resized
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_SIZE Then
            ' Minimizing needs no layout, so this branch does nothing.
            If m.WParam.ToInt64() = SIZE_MINIMIZED Then

            ElseIf m.WParam.ToInt64() = SIZE_MAXIMIZED Then
                Panel1.VerticalScroll.Value = 0
                Select Case strqtype
                    Case "DT2"
                        setscreenfor_dragtype2questions()
                End Select

            ElseIf m.WParam.ToInt64() = SIZE_RESTORED Then
                Panel1.VerticalScroll.Value = 0
                Select Case strqtype
                    Case "DT2"
                        setscreenfor_dragtype2questions()
                End Select

            End If
        End If
        ' Base handling runs after the relayout so the form still processes the size message as
        ' usual.
        MyBase.WndProc(m)
    End Sub
    ''' <summary>
    ''' Re-stacks the visible question and answer labels after the window changes size, using the
    ''' sizes already worked out by assignwidthandheight_todragtype2ctls.
    ''' </summary>
    Private Sub setscreenfor_dragtype2questions()
        Dim i As Integer = 0
        Dim j As Integer = 0
        ' Scrolling back to the top before placing controls keeps Top values computed from other
        ' controls free of any scroll offset.
        Panel1.VerticalScroll.Value = 0
        assignwidthandheight_todragtype2ctls()
        ' The width limit follows the new panel width; height 0 leaves height unlimited, so long
        ' question text wraps downward.
        Modcon.lblmcsaques.MaximumSize = New Size(Panel1.Width - 50, 0)
        For i = 0 To 9
            If Modcon.lbldragtype2qus(i).Visible = True Then


                If i = 0 Then
                    If picques.Visible = True Then
                        ' The first question label goes 10 pixels under the exhibit picture when
                        ' one is shown, otherwise 20 pixels under the question text.
                        Modcon.lbldragtype2qus(0).Top = picques.Top + picques.Height + 10
                    Else
                        Modcon.lbldragtype2qus(i).Top = Modcon.lblmcsaques.Top + Modcon.lblmcsaques.Height + 20
                    End If


                Else

                    ' Each later label sits 10 pixels below the label just before it, e.g. a label
                    ' at Top 100 with Height 30 puts the next at Top 140.
                    Modcon.lbldragtype2qus(i).Top = Modcon.lbldragtype2qus(i - 1).Top + Modcon.lbldragtype2qus(i - 1).Height + 10
                End If


            End If


        Next
        For j = 0 To 9
            If Modcon.lbldragtype2ans(j).Visible = True Then
                If j = 0 Then
                    ' The answer column starts level with the first question label and stacks the
                    ' same way.
                    Modcon.lbldragtype2ans(0).Top = Modcon.lbldragtype2qus(0).Top
                Else
                    Modcon.lbldragtype2ans(j).Top = Modcon.lbldragtype2ans(j - 1).Top + Modcon.lbldragtype2ans(j - 1).Height + 10
                End If

            End If
        Next
    End Sub
    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' strtmptype is the exam type; "Online" and "PPE" select which server script receives the
    ''' question id, and only "Online" adds answers to the HTML page.
    ''' </summary>
    Public Sub New(ByVal shqid As Short, ByVal strexname As String, ByVal strtmpques As String, ByVal strtmptype As String)
        InitializeComponent()
        strtmptext = strtmpques
        intcurqid = shqid
        strtempexamname = strexname
        strexamtype = strtmptype
    End Sub
    Private Sub frmviewques_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.PdfViewerControl1.Visible = False
        Me.PdfViewerControl2.Visible = False
        Me.WebBrowser1.Visible = False
        ' The type is fetched first because every branch below depends on it; if the fetch fails
        ' the type matches no branch and only the cursor is reset.
        strqtype = fetch_qtypefor_qid(intcurqid)
        If strqtype = "PDF" Then
            Dim strques As String
            ReDim strtmpans(0)
            ReDim strtmpques(0)
            Me.PdfViewerControl1.Visible = True
            Me.PdfViewerControl1.Dock = DockStyle.Fill
            Me.PdfViewerControl1.ToolbarSettings.OpenButton.IsEnabled = False
            Me.PdfViewerControl1.ToolbarSettings.SaveButton.IsEnabled = False
            Me.PdfViewerControl1.ToolbarSettings.PrintButton.IsEnabled = False
            proctoset_tablepanellayoutdef()
            ' The PDF file named by the constructor's question string is downloaded into App_path
            ' before the viewer loads it from there.
            procto_download_imagefile(strtmptext)
            If strexamtype = "Online" Then
                proto_sendqid_toserver(intcurqid)
            ElseIf strexamtype = "PPE" Then
                proto_sendppeqid_toserver(intcurqid)
            End If
            ' Returns the exhibit name from strtmpques(6) after downloading it, or "NA" when there
            ' is none or nothing was parsed.
            strques = procto_displaypdfques()
            Me.PdfViewerControl1.Load(Modcon.App_path & "\" & strtmptext)
            ' The second viewer is only shown when the question has an exhibit file.
            If strques <> "NA" Then
                Me.PdfViewerControl2.Visible = True
                Me.PdfViewerControl2.ToolbarSettings.OpenButton.IsEnabled = False
                Me.PdfViewerControl2.ToolbarSettings.SaveButton.IsEnabled = False
                Me.PdfViewerControl2.ToolbarSettings.PrintButton.IsEnabled = False
                Me.PdfViewerControl2.Load(Modcon.App_path & "\" & strques)
            End If

            Me.Cursor = System.Windows.Forms.Cursors.Default

        ElseIf strqtype = "S" Or strqtype = "M" Or strqtype = "HT" Or strqtype = "FB1" Then
            Me.PdfViewerControl1.Visible = False
            PdfViewerControl2.Visible = False
            Me.WebBrowser1.Visible = True
            Me.WebBrowser1.Dock = DockStyle.Fill
            ' The HTML types use a single full-height content row, since the second viewer row is
            ' not needed.
            proctoset_tablepanellayoutdef1()
            populate_question()
            Me.Cursor = System.Windows.Forms.Cursors.Default

        ElseIf strqtype = "DT2" Then
            Me.PdfViewerControl1.Visible = False
            Me.PdfViewerControl2.Visible = False
            Me.WebBrowser1.Visible = False
            Me.WebBrowser1.Dock = DockStyle.None
            Me.WebBrowser2.Visible = False
            ' Drag-and-drop questions use labels in Panel1, so both browsers and PDF viewers stay
            ' hidden.
            populate_draganddropques()
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Turns each doubled quote into a single one, e.g. a""b becomes a"b.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strold, strnew As String
        strold = """"""
        strnew = """"
        strtmpstring = Replace(strtmpstring, strold, strnew)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Both arrays are reset to one empty slot so the download appends from index 0;
    ''' procto_displayques then builds the page only if something was parsed.
    ''' </summary>
    Private Sub populate_question()
        ReDim strtmpans(0)
        ReDim strtmpques(0)
        If strexamtype = "Online" Then
            proto_sendqid_toserver(intcurqid)
        ElseIf strexamtype = "PPE" Then
            proto_sendppeqid_toserver(intcurqid)
        End If
        procto_displayques()

    End Sub
    ''' <summary>
    ''' Posts the current id to the author-exam script. Only the reply "4" leads on to downloading
    ''' Question.xml; "1" to "3" show a message and any other reply does nothing.
    ''' </summary>
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Short)
        Dim request As HttpWebRequest
        Dim uri As Uri
        Dim reader As StreamReader
        Dim strop As String
        Dim posdata As String
        Dim postBytes As Byte()
        Dim dataStream As Stream = Nothing
        Dim myResponse As WebResponse
        Dim loginstatus As String

        strop = 8
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                ' The protocol setting is process-wide, so it also applies to every later web
                ' request in the application.
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = WebRequest.Create(uri)
                posdata = ""
                ' The exam name is percent-escaped so spaces or ampersands in it don't break the
                ' form-encoded body.
                posdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & Uri.EscapeDataString(strtempexamname) & "&startqid=" & shcurqid & "&as=" & gstrmode
                postBytes = System.Text.Encoding.UTF8.GetBytes(posdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(postBytes, 0, postBytes.Length)
                dataStream.Close()
                myResponse = request.GetResponse()
                dataStream = myResponse.GetResponseStream()
                reader = New StreamReader(dataStream)
                loginstatus = reader.ReadToEnd()
                reader.Close()
                dataStream.Close()
                myResponse.Close()
                Select Case loginstatus
                    Case "1"
                        MsgBox("QId not found", MsgBoxStyle.Information, "Qid not found")
                        Exit Sub
                    Case "2"
                        MsgBox("could not fetch category name", MsgBoxStyle.Information, "No category")
                        Exit Sub
                    Case "3"
                        MsgBox("could not fetch answers", MsgBoxStyle.Information, "No answers")
                        Exit Sub
                    Case "4"
                        procto_download_quesdetfile()
                        Exit Sub

                End Select
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same exchange as proto_sendqid_toserver, posted to the paper-exam script for PPE exams.
    ''' </summary>
    Private Sub proto_sendppeqid_toserver(ByVal shcurqid As Short)
        Dim request As HttpWebRequest
        Dim uri As Uri
        Dim reader As StreamReader
        Dim strop As String
        Dim posdata As String
        Dim postBytes As Byte()
        Dim dataStream As Stream = Nothing
        Dim myResponse As WebResponse
        Dim loginstatus As String

        strop = 8
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                uri = New Uri(gserverurl & "/PaperExamScripts.php")
                request = WebRequest.Create(uri)
                posdata = ""
                posdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & strtempexamname & "&startqid=" & shcurqid & "&as=" & gstrmode
                postBytes = System.Text.Encoding.UTF8.GetBytes(posdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(postBytes, 0, postBytes.Length)
                dataStream.Close()
                myResponse = request.GetResponse()
                dataStream = myResponse.GetResponseStream()
                reader = New StreamReader(dataStream)
                loginstatus = reader.ReadToEnd()
                reader.Close()
                dataStream.Close()
                myResponse.Close()
                Select Case loginstatus
                    Case "1"
                        MsgBox("QId not found", MsgBoxStyle.Information, "Qid not found")
                        Exit Sub
                    Case "2"
                        MsgBox("could not fetch category name", MsgBoxStyle.Information, "No category")
                        Exit Sub
                    Case "3"
                        MsgBox("could not fetch answers", MsgBoxStyle.Information, "No answers")
                        Exit Sub
                    Case "4"
                        procto_download_quesdetfile()
                        Exit Sub
                End Select
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Downloads the question's Question.xml, loads it into dtques, then splits its children into
    ''' strtmpques and, for list-type questions, strtmpans.
    ''' </summary>
    Private Sub procto_download_quesdetfile()
        Dim strqdetfname As String = ""
        Dim strqdetlocalfile As String = ""
        Dim intcount As Integer = 0
        Dim intqno As Integer = 0
        Dim strfname, strqtype As String
        strfname = ""
        strqtype = ""
        ' The remote folder is "User" plus the candidate id in mode "1" or the admin id in mode
        ' "2", then "_" and the exam name; e.g. candidate 7 and exam "Math" give folder
        ' User7_Math.
        If gstrmode = "1" Then
            strfname = "User" & gstrcandid & "_" & strtempexamname
        ElseIf gstrmode = "2" Then
            strfname = "User" & gstradminid & "_" & strtempexamname
        End If

        strqdetfname = gserverurl & "/" & strfname & "/Question.xml"

        strqdetlocalfile = Modcon.App_path & "\Question.xml"

        ' The old copy is deleted first because GetFile opens with OpenOrCreate, which would keep
        ' the tail of a longer earlier file.
        If checkfor_fileexists(strqdetlocalfile) = True Then
            procto_delete_file(strqdetlocalfile)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
            If GetFile(strqdetfname, strqdetlocalfile) = True Then
                Dim drrow As DataRow
                procto_writexmltodatatable()
                For Each drrow In dtques.Rows
                    ' strqtype here is a local, not the form field, and ends up holding the type
                    ' from the last row.
                    strqtype = drrow.Item("QType")

                Next
                Dim xdoc = New System.Xml.XmlDocument()
                xdoc.Load(strqdetlocalfile)
                ' The path is relative to the document, so it matches a root element named
                ' Question.
                Dim xnode As System.Xml.XmlNodeList = xdoc.SelectNodes("Question")

                For Each sn As System.Xml.XmlNode In xnode
                    intcount = sn.ChildNodes.Count
                    ' Children 0 to 8 are copied in order; afterwards UBound(strtmpques) is 9,
                    ' with index 9 empty.
                    For intqno = 0 To 8
                        strtmpques(UBound(strtmpques)) = sn.ChildNodes.Item(intqno).InnerText
                        ReDim Preserve strtmpques(UBound(strtmpques) + 1)
                    Next
                    If strqtype = "S" Or strqtype = "M" Or strqtype = "HT" Or strqtype = "FB1" Or strqtype = "PDF" Then
                        ' The child count is 11 + 2 × options: e.g. 21 children give 5 options and
                        ' copy children 9 to 18 as five text/flag pairs. The last two children are
                        ' not read; any other count leaves intansopt and strtmpans as they were.
                        If intcount = 19 Then
                            intansopt = 4
                            For intqno = 9 To 16
                                strtmpans(UBound(strtmpans)) = sn.ChildNodes.Item(intqno).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                            Next
                        ElseIf intcount = 21 Then
                            intansopt = 5
                            For intqno = 9 To 18
                                strtmpans(UBound(strtmpans)) = sn.ChildNodes.Item(intqno).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                            Next
                        ElseIf intcount = 23 Then
                            intansopt = 6
                            For intqno = 9 To 20
                                strtmpans(UBound(strtmpans)) = sn.ChildNodes.Item(intqno).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                            Next
                        ElseIf intcount = 25 Then
                            intansopt = 7
                            For intqno = 9 To 22
                                strtmpans(UBound(strtmpans)) = sn.ChildNodes.Item(intqno).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                            Next
                        ElseIf intcount = 27 Then
                            intansopt = 8
                            For intqno = 9 To 24
                                strtmpans(UBound(strtmpans)) = sn.ChildNodes.Item(intqno).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                            Next
                        ElseIf intcount = 29 Then
                            intansopt = 9
                            For intqno = 9 To 26
                                strtmpans(UBound(strtmpans)) = sn.ChildNodes.Item(intqno).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                            Next
                        ElseIf intcount = 31 Then
                            intansopt = 10
                            For intqno = 9 To 28
                                strtmpans(UBound(strtmpans)) = sn.ChildNodes.Item(intqno).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                            Next
                        ElseIf intcount = 33 Then
                            intansopt = 11
                            For intqno = 9 To 30
                                strtmpans(UBound(strtmpans)) = sn.ChildNodes.Item(intqno).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                            Next
                        ElseIf intcount = 35 Then
                            intansopt = 12
                            For intqno = 9 To 32
                                strtmpans(UBound(strtmpans)) = sn.ChildNodes.Item(intqno).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                            Next
                        ElseIf intcount = 15 Then
                            intansopt = 2
                            For intqno = 9 To 12
                                strtmpans(UBound(strtmpans)) = sn.ChildNodes.Item(intqno).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                            Next
                        ElseIf intcount = 17 Then
                            intansopt = 3
                            For intqno = 9 To 14
                                strtmpans(UBound(strtmpans)) = sn.ChildNodes.Item(intqno).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                            Next
                        ElseIf intcount = 13 Then
                            intansopt = 1
                            For intqno = 9 To 10
                                strtmpans(UBound(strtmpans)) = sn.ChildNodes.Item(intqno).InnerText
                                ReDim Preserve strtmpans(UBound(strtmpans) + 1)
                            Next


                        End If
                    End If
                Next
            End If
        End If
    End Sub
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim fexists As Boolean
        If File.Exists(strfname) Then
            fexists = True
        End If
        Return fexists
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Resolves both paths to absolute form and requires the file to lie under App_path; a name
    ''' whose ".." parts climb out of it gives False, and a malformed path throws and also gives
    ''' False.
    ''' </summary>
    Private Function isfile_inapppath(ByVal strfname As String) As Boolean
        Try
            Dim strbase As String = Path.GetFullPath(Modcon.App_path & "\")
            Dim strfull As String = Path.GetFullPath(strfname)
            Return strfull.StartsWith(strbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Downloads a URL into a local file and reports success; callers delete any earlier file
    ''' first.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        Dim request As System.Net.HttpWebRequest
        Dim response As System.Net.HttpWebResponse = Nothing
        Dim stream As Stream = Nothing
        Dim fs As FileStream = Nothing
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
        request = System.Net.HttpWebRequest.Create(filename)
        Try
            response = request.GetResponse()
            stream = response.GetResponseStream()
            ' VB sizes the array by its upper bound, so it holds 20,000,001 bytes; data past that
            ' is not read.
            Dim buf(20000000) As Byte
            Dim length As Integer = buf.Length
            Dim finalLength As Integer = 0
            Dim wasRead As Integer
            ' Read may return fewer bytes than asked, so the loop continues at the running offset
            ' until the stream ends or the buffer is full.
            While length > 0
                wasRead = stream.Read(buf, finalLength, length)
                If wasRead = 0 Then
                    Exit While
                End If
                finalLength = finalLength + wasRead
                length = length - wasRead
            End While
            ' The file is only created after the whole read succeeded, so a failed download writes
            ' nothing.
            fs = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            fs.Write(buf, 0, finalLength)
            Return True
        Catch ex As Exception
            ' Any failure, including an error status raised by GetResponse, returns False; Finally
            ' closes whatever was opened.
            Return False
        Finally
            If fs IsNot Nothing Then fs.Close()
            If stream IsNot Nothing Then stream.Close()
            If response IsNot Nothing Then response.Close()
        End Try
    End Function
    Private Sub procto_displayques()
        ' UBound 0 means nothing was parsed (no network, a reply other than "4" or a failed
        ' download), so no page is built.
        If UBound(strtmpques) > 0 Then
            procto_createfile()
        Else
            Exit Sub
        End If

        If UBound(strtmpques) > 0 Then
            Dim strmark As String = strtmpques(0)
            Dim strqtype As String = strtmpques(2)
            Dim strexpln As String = strtmpques(3)
            Dim strexhibitpath As String = strtmpques(6)
            Dim strsubqtype As String = strtmpques(8)
            If strqtype = "HT" Then
                ' For HT questions the question HTML and the exhibit are scanned for image tags so
                ' the pictures are downloaded next to the page.
                functoret_imagefile(strmark)
                If strexhibitpath <> "NA" Then
                    functoret_imagefile(strexhibitpath)
                End If
            ElseIf strqtype = "FB1" Then
                ' FB1 questions mark each blank with eight asterisks, shown as underscores.
                strmark = Replace(strmark, "********", "__________")
            End If

            If strexpln <> "NA" Then
                procto_download_imagefile(strexpln)
            End If
            Call PopulateAnswers(strqtype)
            ' Runs after all downloads so the files the page refers to already sit in App_path
            ' beside testexpln.html.
            Call display_quesans_inbrowser(strqtype, strmark, strexpln, strexhibitpath, strsubqtype)
        End If

    End Sub
    ''' <summary>
    ''' For HT questions, scans each option text (the even indexes of strtmpans) for image tags and
    ''' downloads the pictures; other types need nothing here.
    ''' </summary>
    Private Sub PopulateAnswers(ByVal strqtype As String)
        Dim j As Integer = 0
        Dim k As Integer = 0
        Dim strvalue As String = ""

            For j = 0 To intansopt - 1
                strvalue = strtmpans(k)
                If strqtype = "HT" Then
                    functoret_imagefile(strvalue)
                End If
                k = k + 2
            Next
    End Sub
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strold, strnew As String
        strold = """"""
        strnew = """"
        strtmpstring = Replace(strtmpstring, strold, strnew)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Builds the remote URL as server/folder/name and the local path as App_path\name, then
    ''' replaces the local copy; e.g. folder User7_Math with name a.png gives
    ''' server/User7_Math/a.png and App_path\a.png.
    ''' </summary>
    Private Sub procto_download_imagefile(ByVal strexhibitpath As String)
        Dim strimgfname As String = ""
        Dim strimglocalfile As String = ""
        Dim stremp As String = ""
        If gstrmode = "1" Then
            stremp = "User" & gstrcandid & "_" & strtempexamname
        ElseIf gstrmode = "2" Then
            stremp = "User" & gstradminid & "_" & strtempexamname
        End If
        strimgfname = gserverurl & "/" & stremp & "/" & strexhibitpath
        strimglocalfile = Modcon.App_path & "\" & strexhibitpath
        ' A name that resolves outside App_path is skipped, so nothing is deleted or written
        ' there.
        If isfile_inapppath(strimglocalfile) = False Then
            Exit Sub
        End If
        If checkfor_fileexists(strimglocalfile) = True Then
            procto_delete_file(strimglocalfile)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
            Call GetFile(strimgfname, strimglocalfile)
        End If
    End Sub
    ''' <summary>
    ''' Finds every src value inside img tags of an HTML string and downloads each one; doubled
    ''' quotes are first turned into single ones so the value is delimited by plain quotes.
    ''' </summary>
    Private Sub functoret_imagefile(ByVal htmlstring As String)
        htmlstring = Trim(htmlstring)
        htmlstring = replace_doublequotes1(htmlstring)
        htmlstring = Replace(htmlstring, "<P>", " ")
        htmlstring = Replace(htmlstring, "</P>", " ")
        htmlstring = Replace(htmlstring, "<p>", " ")
        htmlstring = Replace(htmlstring, "</p>", " ")
        Dim inText As String = htmlstring

        Dim indSrc As Integer
        Dim indStart As Integer
        Dim indEnd As Integer
        Dim strsubtext As String = ""

        Dim pattern As String = "IMG"
        pattern = System.Text.RegularExpressions.Regex.Escape(pattern)
        For Each match As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(inText, pattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase)

            ' Found new image tag to extract
            If (match.Index > 0) Then
                Dim strprodval As String = inText.Substring(match.Index) ' Substring starting at and to end of current index

                ' Find SRC
                indSrc = InStr(strprodval, "SRC", vbTextCompare) ' find the first occurrence of SRC
                If indSrc > 0 Then

                    ' Trace for IMG SRC="a.png": InStr gives 5 (1-based), indStart is 9, the
                    ' closing quote is found at 14 (0-based), Substring(8, 6) yields "a.png with
                    ' its opening quote, which the next step removes.
                    indStart = indSrc + 4 ' Index of the first quote found after SRC include
                    indEnd = strprodval.IndexOf(Chr(34), indStart) ' Index of the closing quote.


                    If (indEnd > -1) Then ' Closing quote may not be found
                        strsubtext = strprodval.Substring(indStart - 1, indEnd + 1 - indStart) ' Return the image URL from SRC="URL"
                        strsubtext = strsubtext.Replace("""", "")

                        procto_download_imagefile(strsubtext)

                    End If

                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Appends the question row, the answer rows for online exams and an explanation row to the
    ''' open page, then closes it and shows it in WebBrowser1.
    ''' </summary>
    Private Sub display_quesans_inbrowser(ByVal strqtype As String, ByVal strques As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strsubqtype As String)
        Dim strquestoinsert, strsub, strpath As String

        Select Case strqtype
            Case "S", "M", "FB1"
                strques = intcurqid & ". " & strques

                ' With an exhibit the picture is put in its own paragraph under the question text;
                ' both branches add two blank rows as spacing.
                If strexhibitpath <> "NA" And strexhibitpath <> "" Then
                    strsub = functoret_imgtag(strexhibitpath, strques)
                    strquestoinsert = "<tr>" & vbCrLf & "<td>" & strsub & "</td>" & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td></tr>" & vbCrLf & "<tr><td><br/></td></tr>"
                    objwriter.WriteLine(strquestoinsert)
                Else
                    strquestoinsert = "<tr>" & vbCrLf & "<td><p>" & strques & "</p></td>" & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td></tr>" & vbCrLf & "<tr><td><br/></td></tr>"
                    objwriter.WriteLine(strquestoinsert)
                End If
                If strexamtype = "Online" Then
                    procto_add_answertohtmlfile(strqtype, strsubqtype)
                End If

                If strexpln <> "NA" Then
                    strquestoinsert = "<tr>" & vbCrLf & "<td>Explanation:" & strexpln & "</td>" & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td></tr>" & vbCrLf & "<tr><td><br/></td></tr>"
                    objwriter.WriteLine(strquestoinsert)
                End If
            Case "HT"
                ' For HT questions all double quotes are removed from the question HTML before the
                ' number is prefixed.
                strques = Replace(strques, """", "")
                strques = intcurqid & ". " & strques

                strquestoinsert = "<tr>" & vbCrLf & "<td>" & strques & "</td>" & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td></tr>" & vbCrLf & "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strquestoinsert)
                If strexamtype = "Online" Then
                    procto_add_answertohtmlfile(strqtype, strsubqtype)
                End If

                If strexpln <> "NA" Then
                    strexpln = "Explanation: " & strexpln
                    strquestoinsert = "<tr>" & vbCrLf & "<td>" & strexpln & "</td>" & vbCrLf & "</tr>" & vbCrLf & "<tr><td><br/></td></tr>" & vbCrLf & "<tr><td><br/></td></tr>"
                    objwriter.WriteLine(strquestoinsert)
                End If
        End Select

        ' The writer must be closed before navigating so the whole page is flushed to disk.
        objwriter.Close()
        strpath = Modcon.App_path & "\testexpln.html"
        If File.Exists(strpath) Then

            Me.WebBrowser1.Navigate(strpath)
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Returns the question paragraph, a blank paragraph, then the image in a paragraph of its own.
    ''' </summary>
    Private Function functoret_imgtag(ByVal strigname As String, ByVal strques As String) As String
        Dim temp As String = "<p>" & strques & "</p>" & vbCrLf & "<p> <br/> </p><p><img src=""" & strigname & """></p>"
        Return temp
    End Function
    ''' <summary>
    ''' Starts testexpln.html with the head, font and an open table; it has to run before any row is
    ''' written, because the row writers use objwriter.
    ''' </summary>
    Private Sub procto_createfile()
        Dim strincontent As String
        Dim strpath As String

        strincontent = "<HTML>" & vbCrLf & "<head>" & vbCrLf & "</head>" & vbCrLf &
            "<body>" & vbCrLf & "<p STYLE=""margin-bottom: 0in""><FONT FACE=""Microsoft Sans Serif, sans-serif"">" & vbCrLf & "<table>"

        strpath = Modcon.App_path & "\" & "testexpln.html"
        ' Creating or emptying the file first means a shorter page never keeps text from an
        ' earlier question.
        File.WriteAllText(strpath, "")

        objwriter = New System.IO.StreamWriter(strpath)
        objwriter.Write("")
        objwriter.WriteLine(strincontent)

    End Sub
    ''' <summary>
    ''' S and M get lettered options plus the correct-answer line; FB1 gets numbered options with no
    ''' correct line; HT uses the sub-type to choose between radio and checkbox; PDF adds nothing.
    ''' </summary>
    Private Sub procto_add_answertohtmlfile(ByVal strqtype As String, ByVal strsubqtype As String)
        Dim strincontent As String = ""
        Dim strans As String = ""
        Dim stranscont As String = ""
        Dim strtmpincont As String = "<tr><td><table class=""table1"">" & vbCrLf
        Dim strtmpincont1 As String = "</table></td></tr>"
        Select Case strqtype
            Case "S", "M"
                strans = fetchanswerforhtmltypeques(strqtype)
                stranscont = functoret_corans()
                strincontent = strtmpincont & strans & stranscont & strtmpincont1 & vbCrLf & "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strincontent)
            Case "FB1"
                strans = fetchanswerforfilltypeques(strqtype)

                strincontent = strtmpincont & strans & strtmpincont1 & vbCrLf & "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strincontent)
            Case "HT"
                strans = fetchanswerforhtmltypeques(strsubqtype)
                stranscont = functoret_corans()
                strincontent = strtmpincont & strans & stranscont & strtmpincont1 & vbCrLf & "<tr><td><br/></td></tr>"
                objwriter.WriteLine(strincontent)
            Case "PDF"

        End Select

    End Sub
    ''' <summary>
    ''' Reads the flag at each odd index of strtmpans; a flag of 1 marks that option correct. E.g. 3
    ''' options with flags 0, 1, 1 give "Correct Answer: B,C"; no flag of 1 leaves just the label. A
    ''' flag that isn't a number throws.
    ''' </summary>
    Private Function functoret_corans() As String
        Dim i As Integer = 0
        Dim k As Integer = 0
        Dim strval As String
        Dim strconcat As String = ""
        Dim strfin As String
        Dim intval As Integer = 0

        For i = 0 To intansopt - 1
            k = k + 1
            strval = strtmpans(k)
            intval = CType(strval, Integer)

            If intval = 1 Then
                strconcat = strconcat & proctoconvert_numtoletter(i + 1) & ","
            End If
            k = k + 1
        Next
        If strconcat <> "" Then
            ' Drops the trailing comma left after the last letter.
            strconcat = Microsoft.VisualBasic.Left(strconcat, Len(strconcat) - 1)
        End If
        strconcat = "Correct Answer: " & strconcat

        strfin = "<td> <label>" & strconcat & "</label></td>"

        Return strfin
    End Function
    ''' <summary>
    ''' Builds one table row per option: letter, ". " and the option text, wrapped in an input tag
    ''' from functoretanstag, followed by a spacer row.
    ''' </summary>
    Private Function fetchanswerforhtmltypeques(ByVal strqtype As String) As String
        Dim i As Integer = 0
        Dim strvalue As String = ""
        Dim strvalue2 As String = ""
        Dim strval3 As String = ""
        Dim strvalue1 As String = ""
        Dim intvalue As Integer = 0
        Dim stranscnt As String = ""
        For i = 0 To intansopt - 1
            strvalue = strtmpans(intvalue)
            strvalue = replace_doublequotes1(strvalue)
            intvalue = intvalue + 2
            strvalue = Replace(strvalue, "<P>", " ")
            strvalue = Replace(strvalue, "</P>", " ")
            strvalue1 = proctoconvert_numtoletter(i + 1)
            strvalue2 = strvalue1 & ". " & strvalue
            strval3 = functoretanstag(i + 1, strqtype, strvalue2)
            strvalue = "<tr>" & vbCrLf & strval3 & "</tr>" & vbCrLf & "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
            stranscnt = stranscnt & strvalue
        Next
        Return stranscnt
    End Function
    ''' <summary>
    ''' Same row layout as the HTML-type options but numbered 1, 2, 3 and without input tags.
    ''' </summary>
    Private Function fetchanswerforfilltypeques(ByVal strqtype As String) As String
        Dim i As Integer = 0
        Dim strvalue As String = ""
        Dim strvalue2 As String = ""
        Dim intvalue As Integer = 0
        Dim stranscnt As String = ""
        For i = 0 To intansopt - 1
            strvalue = strtmpans(intvalue)
            strvalue = replace_doublequotes1(strvalue)
            intvalue = intvalue + 2
            strvalue = Replace(strvalue, "<P>", " ")
            strvalue = Replace(strvalue, "</P>", " ")
            strvalue2 = i + 1 & ". " & strvalue
            strvalue = "<td>" & strvalue2 & "</td>"
            stranscnt = stranscnt & "<tr>" & vbCrLf & strvalue & "</tr>" & vbCrLf & "<tr><td><br/></td><td><br/></td></tr><tr>" & vbCrLf
        Next
        Return stranscnt
    End Function
    ''' <summary>
    ''' S gives a radio button (one choice) and M a checkbox; any other sub-type returns an empty
    ''' string, so that row shows no option cell.
    ''' </summary>
    Private Function functoretanstag(ByVal i As Integer, ByVal strsubqtype As String, ByVal strtxtans As String) As String
        Dim strhtml As String = ""
        If strsubqtype = "S" Then
            strhtml = "<td><input type=""radio"" name=""ans"" value=""" & i & """ id=""off"" onclick = ""get_radio_value()"" /><label>" & strtxtans & "</label></td>"
        ElseIf strsubqtype = "M" Then
            strhtml = "<td><input type=""checkbox"" name=""ans"" value=""" & i & """ id=""off"" onclick = ""get_radio_value()"" /><label>" & strtxtans & "</label></td>"
        End If
        Return strhtml
    End Function
    ''' <summary>
    ''' Converts 1-based numbers to letters in base 26 with no zero digit: 1 is A, 26 is Z, 27 is
    ''' AA. For 28, the first pass gives modulo 1, B, and leaves 1, which gives A, so the result is
    ''' AB.
    ''' </summary>
    Private Function proctoconvert_numtoletter(ByVal column As Integer) As String
        Dim dividend As Decimal = column
        Dim modulo As Decimal
        Dim columnName As String = ""

        While dividend > 0
            modulo = (dividend - 1) Mod 26
            columnName = ChrW(Convert.ToInt32(modulo + 65)) & columnName
            dividend = (dividend - (modulo + 1)) / 26
        End While
        Return columnName
    End Function
    ''' <summary>
    ''' Returns the whole reply body as the type. It is assigned before the Select, so "1" is
    ''' returned after its message too; no network or an exception returns Nothing.
    ''' </summary>
    Private Function fetch_qtypefor_qid(ByVal intqid As String) As String
        Dim request As HttpWebRequest
        Dim uri As Uri
        Dim reader As StreamReader
        Dim pre As String
        Dim posdata As String
        Dim postBytes As Byte()
        Dim dataStream As Stream = Nothing
        Dim myResponse As WebResponse
        Dim loginstatus As String
        Dim strgetqtype As String = ""

        pre = 15
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = WebRequest.Create(uri)
                posdata = ""
                posdata = "&op=" & pre & "&candidateid=" & gstrcandid & "&examname=" & strtempexamname & "&startqid=" & intqid & "&as=" & gstrmode
                postBytes = System.Text.Encoding.UTF8.GetBytes(posdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                dataStream = request.GetRequestStream()
                dataStream.Write(postBytes, 0, postBytes.Length)
                dataStream.Close()
                myResponse = request.GetResponse()
                dataStream = myResponse.GetResponseStream()
                reader = New StreamReader(dataStream)
                loginstatus = reader.ReadToEnd()
                strgetqtype = loginstatus
                fetch_qtypefor_qid = strgetqtype
                Select Case loginstatus
                    Case "1"
                        MsgBox("Qid not found", MsgBoxStyle.Information, "Qid not found")
                        reader.Close()
                        dataStream.Close()
                        myResponse.Close()

                        Exit Function
                End Select
                reader.Close()
                dataStream.Close()
                myResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' PDF layout: fixed 40-pixel header and 39-pixel footer, with the two viewer rows sharing the
    ''' rest equally.
    ''' </summary>
    Private Sub proctoset_tablepanellayoutdef()
        Me.TableLayoutPanel1.RowStyles.Item(0).SizeType = SizeType.Absolute
        Me.TableLayoutPanel1.RowStyles.Item(0).Height = 40
        Me.TableLayoutPanel1.RowStyles.Item(1).SizeType = SizeType.Percent
        Me.TableLayoutPanel1.RowStyles.Item(1).Height = 50
        Me.TableLayoutPanel1.RowStyles.Item(2).SizeType = SizeType.Percent
        Me.TableLayoutPanel1.RowStyles.Item(2).Height = 50
        Me.TableLayoutPanel1.RowStyles.Item(3).SizeType = SizeType.Absolute
        Me.TableLayoutPanel1.RowStyles.Item(3).Height = 39
    End Sub
    ''' <summary>
    ''' Single-content layout: the first content row takes all the space and the second is collapsed
    ''' to zero height.
    ''' </summary>
    Private Sub proctoset_tablepanellayoutdef1()
        Me.TableLayoutPanel1.RowStyles.Item(0).SizeType = SizeType.Absolute
        Me.TableLayoutPanel1.RowStyles.Item(0).Height = 40
        Me.TableLayoutPanel1.RowStyles.Item(1).SizeType = SizeType.Percent
        Me.TableLayoutPanel1.RowStyles.Item(1).Height = 100
        Me.TableLayoutPanel1.RowStyles.Item(2).SizeType = SizeType.Absolute
        Me.TableLayoutPanel1.RowStyles.Item(2).Height = 0
        Me.TableLayoutPanel1.RowStyles.Item(3).SizeType = SizeType.Absolute
        Me.TableLayoutPanel1.RowStyles.Item(3).Height = 39
    End Sub
    ''' <summary>
    ''' Gives back the exhibit name at strtmpques(6) after downloading it; with nothing parsed it
    ''' returns "NA", so no second viewer is opened.
    ''' </summary>
    Private Function procto_displaypdfques() As String
        Dim strques As String = ""
        If UBound(strtmpques) > 0 Then
            strques = strtmpques(6)
            If strques <> "NA" Then
                procto_download_imagefile(strques)
            End If
        Else
            strques = "NA"
        End If
        Return strques
    End Function
    ''' <summary>
    ''' dtques is replaced by an empty table even when the file is missing, so callers can loop over
    ''' its rows either way.
    ''' </summary>
    Private Sub procto_writexmltodatatable()
        Dim ds As DataSet = New DataSet
        dtques = New DataTable
        If File.Exists(Modcon.App_path & "\Question.xml") Then
            ds.ReadXml(Modcon.App_path & "\Question.xml")
            dtques = ds.Tables(0)
        End If

    End Sub
    ''' <summary>
    ''' Builds the drag-and-drop layout: question text, optional exhibit, question labels, answer
    ''' labels, sizing, then the explanation at the bottom.
    ''' </summary>
    Private Sub populate_draganddropques()
        Dim strqname As String
        strqname = ""
        Dim tmplen As Short
        Dim strtmpexpln As String = ""
        ReDim strtmpans(0)
        ReDim strtmpques(0)
        ' This path always posts to the author-exam script, whatever the exam type.
        proto_sendqid_toserver(intcurqid)
        ' dtques stays Nothing only if no Question.xml has been loaded in this form; clearing
        ' strqtype then stops resize handling from touching labels that were never created.
        If dtques Is Nothing Then
            strqtype = ""
            Exit Sub
        End If
        ' With several rows, the values from the last row win.
        For Each drrow As DataRow In dtques.Rows
            strqname = drrow.Item("QName")
            strtmpexpln = drrow.Item("Expln")
            strexhibitpath = drrow.Item("Exhibit")
        Next
        tmplen = Len(strqname)
        Modcon.lblmcsaques = New Label
        Modcon.lblmcsaques.Location = New Point(15, 19)
        Modcon.lblmcsaques.Size = New Size(tmplen, tmplen)
        Modcon.lblmcsaques.AutoSize = True
        Modcon.lblmcsaques.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        Modcon.lblmcsaques.Text = ""
        Modcon.lblmcsaques.Text = strqname
        Panel1.Controls.Add(Modcon.lblmcsaques)
        ' Caps the question text at the panel width less 50 pixels so it wraps;
        ' setscreenfor_dragtype2questions renews this cap after a resize.
        Modcon.lblmcsaques.MaximumSize = New Size(Panel1.Width - 50, 0)
        Me.Panel1.Dock = DockStyle.Fill
        ' The exhibit is placed under the question text before the labels are made, because the
        ' first question label is positioned below the picture when it is visible.
        Call fetchexhibitforsandmques()
        create_labelctlfor_dragtype2ques()
        create_ctlfordragtype2ansoption()

        assignwidthandheight_todragtype2ctls()
        Call proctoset_tablepanellayoutdef1()
        proctodisp_expln(strtmpexpln)
    End Sub
    ''' <summary>
    ''' Shows and positions the exhibit picture under the question text when there is one; any
    ''' failure while loading or placing it is ignored so the rest of the layout still runs.
    ''' </summary>
    Private Sub fetchexhibitforsandmques()
        If strexhibitpath <> "NA" Then
            picques.Visible = True

            If strexhibitpath <> "NA" Then
                procto_download_imagefile(strexhibitpath)
            End If

            Try
                add_imgeto_picbox(strexhibitpath)
                picques.SizeMode = PictureBoxSizeMode.AutoSize
                setlocationforexhibit()

            Catch ex As Exception
            End Try
        Else
            picques.Visible = False
        End If
    End Sub
    Private Sub add_imgeto_picbox(ByVal strimgpath As String)
        Dim filepath As String
        Dim img As System.Drawing.Image

        filepath = Modcon.App_path & "/" & strimgpath
        ' Copying the decoded image into a new Bitmap lets both Using blocks close the file, which
        ' Image.FromStream alone would keep open for the image's lifetime.
        Using stream As System.IO.Stream = IO.File.OpenRead(filepath)
            Using imgtmp As System.Drawing.Image = System.Drawing.Image.FromStream(stream)
                img = New System.Drawing.Bitmap(imgtmp)
            End Using
        End Using
        picques.Image = img
    End Sub
    Private Sub setlocationforexhibit()
        picques.Left = Modcon.lblmcsaques.Left
        picques.Top = Modcon.lblmcsaques.Top + Modcon.lblmcsaques.Height + 10

    End Sub
    ''' <summary>
    ''' Fills question labels from Question1 to Question6 in order, skipping texts already shown on
    ''' a label. The index still advances for "NA", so e.g. "x", "NA", "y" fill labels 0 and 2 and
    ''' leave label 1 hidden.
    ''' </summary>
    Private Sub create_labelctlfor_dragtype2ques()
        Dim i As Short
        create_labeltodispques()
        i = 0
        Dim strques As String
        Dim drrow As DataRow
        For Each drrow In dtques.Rows
            strques = drrow.Item("Question1")
            If checkforcaption(strques) = False Then
                display_ques(i, strques)
                i = i + 1
            End If

            strques = drrow.Item("Question2")
            If checkforcaption(strques) = False Then
                display_ques(i, strques)
                i = i + 1
            End If


            strques = drrow.Item("Question3")
            If checkforcaption(strques) = False Then
                display_ques(i, strques)
                i = i + 1
            End If
            strques = drrow.Item("Question4")
            If checkforcaption(strques) = False Then
                display_ques(i, strques)
                i = i + 1
            End If
            strques = drrow.Item("Question5")
            If checkforcaption(strques) = False Then
                display_ques(i, strques)
                i = i + 1
            End If
            strques = drrow.Item("Question6")
            If checkforcaption(strques) = False Then
                display_ques(i, strques)
                i = i + 1
            End If


        Next
    End Sub
    ''' <summary>
    ''' "NA" leaves the slot hidden with empty text; any other text shows the label.
    ''' </summary>
    Private Sub display_ques(ByVal i As Integer, ByVal strques As String)
        If strques <> "NA" Then
            Modcon.lbldragtype2qus(i).Visible = True
            Modcon.lbldragtype2qus(i).Text = strques
            Modcon.lbldragtype2qus(i).Tag = 1
        End If
    End Sub
    ''' <summary>
    ''' ReDim with upper bound 10 makes 11 slots, but only 0 to 9 get labels and every loop stops at
    ''' 9.
    ''' </summary>
    Private Sub create_labeltodispques()
        Dim i As Integer
        ReDim Modcon.lbldragtype2qus(10)
        For i = 0 To 9
            Modcon.lbldragtype2qus(i) = New Label
            Modcon.lbldragtype2qus(i).Name = "lbldragtype2qus" & i + 1
            Modcon.lbldragtype2qus(i).Visible = False
            Modcon.lbldragtype2qus(i).BorderStyle = BorderStyle.FixedSingle
            Modcon.lbldragtype2qus(i).AutoSize = True
            Modcon.lbldragtype2qus(i).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
            Modcon.lbldragtype2qus(i).BackColor = Color.LightGray
            Panel1.Controls.Add(Modcon.lbldragtype2qus(i))
        Next

    End Sub
    ''' <summary>
    ''' True when any of labels 0 to 9 already shows this text after trimming; the loop ends at
    ''' UBound - 1 because slot 10 never holds a label.
    ''' </summary>
    Private Function checkforcaption(ByRef strcaption As String) As Boolean
        Dim i As Short
        Dim strcapt As String = Modcon.lbldragtype2qus(0).Text
        checkforcaption = False
        For i = 0 To UBound(Modcon.lbldragtype2qus) - 1
            If Trim(Modcon.lbldragtype2qus(i).Text) = strcaption Then

                checkforcaption = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Creates ten hidden answer labels that accept drops, then puts Answer1 to Answer6 into slots
    ''' 0 to 5 by column position, with no duplicate check.
    ''' </summary>
    Private Sub create_ctlfordragtype2ansoption()
        Dim i As Integer
        ReDim Modcon.lbldragtype2ans(10)
        For i = 0 To 9
            Modcon.lbldragtype2ans(i) = New Label
            Modcon.lbldragtype2ans(i).Name = "lbldragtype2ans" & i + 1
            Modcon.lbldragtype2ans(i).Visible = False
            Modcon.lbldragtype2ans(i).BorderStyle = BorderStyle.FixedSingle
            Modcon.lbldragtype2ans(i).AutoSize = True
            Modcon.lbldragtype2ans(i).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
            Modcon.lbldragtype2ans(i).BackColor = Color.LightGray
            Modcon.lbldragtype2ans(i).AllowDrop = True
            Panel1.Controls.Add(Modcon.lbldragtype2ans(i))
        Next
        Dim strans As String
        Dim drrow As DataRow
        For Each drrow In dtques.Rows
            strans = drrow.Item("Answer1")
            Call display_ans(0, strans)
            strans = drrow.Item("Answer2")
            Call display_ans(1, strans)
            strans = drrow.Item("Answer3")
            Call display_ans(2, strans)
            strans = drrow.Item("Answer4")
            Call display_ans(3, strans)
            strans = drrow.Item("Answer5")
            Call display_ans(4, strans)
            strans = drrow.Item("Answer6")
            Call display_ans(5, strans)
        Next
    End Sub
    ''' <summary>
    ''' Each answer goes to the slot matching its column; "NA" leaves that slot hidden.
    ''' </summary>
    Private Sub display_ans(ByVal i As Integer, ByVal strques As String)
        If i = 0 Then
            If strques <> "NA" Then
                Modcon.lbldragtype2ans(0).Visible = True
                Modcon.lbldragtype2ans(0).Text = strques
                Modcon.lbldragtype2ans(0).BackColor = Color.LightGray
            End If
        ElseIf i = 1 Then
            If strques <> "NA" Then
                Modcon.lbldragtype2ans(1).Visible = True
                Modcon.lbldragtype2ans(1).Text = strques
                Modcon.lbldragtype2ans(1).BackColor = Color.LightGray
            End If
        ElseIf i = 2 Then
            If strques <> "NA" Then
                Modcon.lbldragtype2ans(2).Visible = True
                Modcon.lbldragtype2ans(2).Text = strques
                Modcon.lbldragtype2ans(2).BackColor = Color.LightGray
            End If
        ElseIf i = 3 Then
            If strques <> "NA" Then
                Modcon.lbldragtype2ans(3).Visible = True
                Modcon.lbldragtype2ans(3).Text = strques
                Modcon.lbldragtype2ans(3).BackColor = Color.LightGray
            End If
        ElseIf i = 4 Then
            If strques <> "NA" Then
                Modcon.lbldragtype2ans(4).Visible = True
                Modcon.lbldragtype2ans(4).Text = strques
                Modcon.lbldragtype2ans(4).BackColor = Color.LightGray
            End If
        ElseIf i = 5 Then
            If strques <> "NA" Then
                Modcon.lbldragtype2ans(5).Visible = True
                Modcon.lbldragtype2ans(5).Text = strques
                Modcon.lbldragtype2ans(5).BackColor = Color.LightGray
            End If


        End If
    End Sub
    ''' <summary>
    ''' Gives every visible question and answer label one common size, then stacks questions in a
    ''' left column and answers in a right column.
    ''' </summary>
    Private Sub assignwidthandheight_todragtype2ctls()
        Dim i, k As Integer
        For i = 0 To 9
            If Modcon.lbldragtype2qus(i).Visible = True Then


                Call checkfordragtype2quslen(i)


            End If
        Next
        For i = 0 To 9
            If Modcon.lbldragtype2ans(i).Visible = True Then

                Call checkfordragtype2anslen(i)


            End If
        Next
        ' Width and height are each the larger of the question and answer measurements, so all
        ' labels share the bigger box.
        If mxquswt > mxanswt Then
            mxquswt = mxquswt
        Else
            mxquswt = mxanswt
        End If
        If mxansht > mxqusht Then
            mxqusht = mxansht
        Else
            mxqusht = mxqusht
        End If
        For i = 0 To 9
            If Modcon.lbldragtype2qus(i).Visible = True Then
                Modcon.lbldragtype2qus(i).AutoSize = False
                ' Switching AutoSize off first keeps the label from resizing itself back to fit
                ' its text.
                Modcon.lbldragtype2qus(i).Size = New Size(mxquswt, mxqusht)
                If i = 0 Then
                    If picques.Visible = True Then
                        Modcon.lbldragtype2qus(i).Left = Modcon.lblmcsaques.Left
                        Modcon.lbldragtype2qus(i).Top = picques.Top + picques.Height + 10
                    Else
                        Modcon.lbldragtype2qus(i).Left = Modcon.lblmcsaques.Left
                        Modcon.lbldragtype2qus(i).Top = Modcon.lblmcsaques.Top + Modcon.lblmcsaques.Height + 20
                    End If

                Else

                    Modcon.lbldragtype2qus(i).Left = Modcon.lbldragtype2qus(i - 1).Left
                    Modcon.lbldragtype2qus(i).Top = Modcon.lbldragtype2qus(i - 1).Top + Modcon.lbldragtype2qus(i - 1).Height + 10
                End If
            End If
        Next

        For k = 0 To 9

            If Modcon.lbldragtype2ans(k).Visible = True Then
                Modcon.lbldragtype2ans(k).AutoSize = False
                Modcon.lbldragtype2ans(k).Size = New Size(mxquswt, mxqusht)

                If Modcon.lbldragtype2qus(k).Visible = True Then
                    ' Each answer sits 100 pixels right of the question label in the same slot, or
                    ' of label 0 if that slot is hidden; e.g. left 15 and width 120 put it at 235.
                    Modcon.lbldragtype2ans(k).Left = Modcon.lbldragtype2qus(k).Left + Modcon.lbldragtype2qus(k).Width + 100
                Else
                    Modcon.lbldragtype2ans(k).Left = Modcon.lbldragtype2qus(0).Left + Modcon.lbldragtype2qus(0).Width + 100
                End If

                If k = 0 Then
                    Modcon.lbldragtype2ans(k).Top = Modcon.lbldragtype2qus(0).Top
                Else
                    Modcon.lbldragtype2ans(k).Top = Modcon.lbldragtype2ans(k - 1).Top + Modcon.lbldragtype2ans(k - 1).Height + 10
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' The label with the most characters, not the widest in pixels, supplies the size; its width
    ''' and height are read while it is still auto-sized.
    ''' </summary>
    Private Sub checkfordragtype2quslen(ByVal qi As Integer)
        Dim lenques As Integer

        lenques = Len(Modcon.lbldragtype2qus(qi).Text)
        If lenques > tmpmaxquslen Then
            tmpmaxquslen = lenques

            mxquswt = Modcon.lbldragtype2qus(qi).Width
            mxqusht = Modcon.lbldragtype2qus(qi).Height

        End If


    End Sub
    ''' <summary>
    ''' Same measurement for answer labels; the text is written back unchanged.
    ''' </summary>
    Private Sub checkfordragtype2anslen(ByVal qj As Integer)
        Dim lensans As Integer
        Dim stranst As String = ""
        stranst = Modcon.lbldragtype2ans(qj).Text

        lensans = Len(Modcon.lbldragtype2ans(qj).Text)
        Modcon.lbldragtype2ans(qj).Text = stranst

        If lensans > tmpmaxanslen Then
            tmpmaxanslen = lensans

            mxanswt = Modcon.lbldragtype2ans(qj).Width
            mxansht = Modcon.lbldragtype2ans(qj).Height
        End If

        Modcon.lbldragtype2ans(qj).Text = stranst
    End Sub
    ''' <summary>
    ''' Adds an explanation label under the lowest label column, aligned with the question column;
    ''' with "NA" or empty text it stays blank.
    ''' </summary>
    Private Sub proctodisp_expln(ByVal strexpln As String)
        Dim shsize As Integer
        Dim shctlscount As Integer = 0
        Dim shansctlscount As Integer = 0
        Dim j As Integer
        shsize = Len(strexpln)
        lblexplnrev = New Label
        lblexplnrev.Size = New Size(shsize, shsize)
        lblexplnrev.AutoSize = True
        lblexplnrev.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        lblexplnrev.Text = ""

        Panel1.Controls.Add(lblexplnrev)
        If strexpln <> "NA" And strexpln <> "" Then
            lblexplnrev.Text = "Explanation" & vbCrLf & vbCrLf & strexpln

        End If
        ' Caps the label at the panel width less 50 pixels; height 0 leaves height unlimited so
        ' the text wraps.
        lblexplnrev.MaximumSize = New Size(Panel1.Width - 50, 0)

        For j = 0 To 9
            If Modcon.lbldragtype2qus(j).Visible = True Then
                shctlscount = shctlscount + 1
            End If
        Next
        For j = 0 To 9
            If Modcon.lbldragtype2ans(j).Visible = True Then

                shansctlscount = shansctlscount + 1

            End If
        Next
        ' The visible counts pick the reference label: e.g. 3 answers and 2 questions put the
        ' explanation 10 pixels under answer slot 2, otherwise under question slot count - 1.
        If shansctlscount > shctlscount Then
            lblexplnrev.Top = Modcon.lbldragtype2ans(shansctlscount - 1).Top + Modcon.lbldragtype2ans(shansctlscount - 1).Height + 10
            lblexplnrev.Left = Modcon.lbldragtype2qus(shctlscount - 1).Left
        Else
            lblexplnrev.Top = Modcon.lbldragtype2qus(shctlscount - 1).Top + Modcon.lbldragtype2qus(shctlscount - 1).Height + 10
            lblexplnrev.Left = Modcon.lbldragtype2qus(shctlscount - 1).Left
        End If
    End Sub
    ''' <summary>
    ''' A new explanation label is created on each drag-and-drop load and stored here.
    ''' </summary>
    Dim lblexplnrev As Label
    Dim strexamtype As String
End Class

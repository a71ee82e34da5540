' Builds the author's screen for a pen-and-paper exam. It opens question-entry forms after server
' checks, and it writes the question paper as an HTML file for export. The add and edit buttons
' POST form-encoded requests to the server scripts under gserverurl and read a plain-text reply.
' They then set the shared gstrevent and gstrqtype values and open the editor that matches the
' chosen radio button. Paper generation runs in a fixed order. The export folder name set in
' procto_create_exportdirectory is used by every later step. The shared objwriter is opened by
' procto_createfile and stays open while the downloaded XML configuration is turned into table
' rows. display_pdf closes the HTML and hands the folder to the export form.
Imports System.IO
Imports System.Net
Imports System.Text
Partial Public Class frmauthorpenpaper
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the event code to "a", then stops unless the server reports a category. When
    ''' gblndefserv is True it also enforces a question limit. Only after these checks does it
    ''' choose an editor form and hide this one.
    ''' </summary>
    Private Sub butaddnew_Click(sender As Object, e As EventArgs) Handles butaddnew.Click
        gstrevent = "a"

        Dim bln_categoryexists As Boolean = check_category_exists()

        If bln_categoryexists = False Then
            MsgBox("Plase enter the category details before entering questions , Click Category button", vbInformation, "Add new question")
            Exit Sub
        End If

        ' The limit applies only when gblndefserv is True: a count of 999 passes and 1000 stops.
        ' fetch_totalques returns 0 when there is no network or the request fails, so in those
        ' cases this check does not block.
        If gblndefserv = True Then

            Dim intavailableques As Integer = fetch_totalques()

            If intavailableques >= 1000 Then
                MsgBox("Standard Edition allows to add upto 1000 questions only", vbInformation, "Add new question")
                Exit Sub
            End If
        End If
        gstrevent = "a"
        ' The radio choice sets gstrqtype before the editor is created: "S" opens frmmcsa2, "HT"
        ' opens frmmcsa1 and "PDF" opens frmpdf1. With none checked, nothing opens.
        If rdomcma.Checked = True Then
            gstrqtype = "S"
            Dim objfrm As New frmmcsa2
            objfrm.Show()
            Me.Hide()

        ElseIf rdohtmltype.Checked = True Then
            gstrqtype = "HT"
            Dim objfrm As New frmmcsa1
            objfrm.Show()
            Me.Hide()

        ElseIf rdopdftype.Checked = True Then
            gstrqtype = "PDF"
            Dim objfrm As New frmpdf1
            objfrm.Show()
            Me.Hide()
        Else
            MsgBox("Plese select the question type", vbInformation, "Add new question")
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Starts as True and becomes False only when the op 4 reply is exactly "1". Without a network
    ''' it shows a message and returns True, and any exception is swallowed and also leaves True, so
    ''' callers go on when the server cannot be reached.
    ''' </summary>
    Private Function check_category_exists() As Boolean

        Dim stropertaion As String
        Dim strvalue As String
        check_category_exists = True

        stropertaion = "4"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ' SecurityProtocol is a process-wide setting, so this allows TLS 1.0, 1.1 and 1.2
                ' for this request and every later connection the application makes.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim httpRequest As HttpWebRequest
                Dim responseStream As Stream = Nothing
                Dim requestUri As New Uri(gserverurl + "/AuthorExamOperations.php")
                httpRequest = WebRequest.Create(requestUri)
                Dim postparam As String = ""

                ' The body starts with "&", giving an empty first pair before op. The exam name is
                ' escaped with Uri.EscapeDataString so a space or "&" in it stays inside the
                ' examname field.
                postparam = "&op=" + stropertaion + "&candidateid=" + gstrcandid + "&examname=" + Uri.EscapeDataString(gfoldername) + "&as=" + gstrmode


                Dim bytedata As Byte() = Encoding.UTF8.GetBytes(postparam)
                httpRequest.Method = "POST"
                httpRequest.ContentType = "application/x-www-form-urlencoded"

                Dim requestStream As Stream = httpRequest.GetRequestStream()
                requestStream.Write(bytedata, 0, bytedata.Length)
                requestStream.Close()
                Dim httpResponse As WebResponse = httpRequest.GetResponse()
                responseStream = httpResponse.GetResponseStream()
                Dim reader As New StreamReader(responseStream)
                Dim data As String = reader.ReadToEnd()

                strvalue = data


                ' The comparison is exact: a reply such as "1" followed by a newline would not
                ' match and would count as the category existing.
                If strvalue = "1" Then

                    check_category_exists = False

                End If
                reader.Close()
                responseStream.Close()
                httpResponse.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Asks AuthorExamPreview.php (op 2) for the number of questions already stored and parses the
    ''' reply with CInt. A non-numeric reply makes CInt throw, the catch shows the message, and the
    ''' function falls back to the Integer default of 0, as it also does when there is no network.
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim stropertaion As String
        Dim strvalue As String
        stropertaion = "2"
        Dim intavailableques As Integer = 0
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim httpRequest As HttpWebRequest
                Dim responseStream As Stream = Nothing
                Dim requestUri As New Uri(gserverurl + "/AuthorExamPreview.php")
                httpRequest = WebRequest.Create(requestUri)
                Dim postparam As String = ""

                postparam = "&op=" + stropertaion + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&as=" + gstrmode


                Dim bytedata As Byte() = Encoding.UTF8.GetBytes(postparam)
                httpRequest.Method = "POST"
                httpRequest.ContentType = "application/x-www-form-urlencoded"

                Dim requestStream As Stream = httpRequest.GetRequestStream()
                requestStream.Write(bytedata, 0, bytedata.Length)
                requestStream.Close()
                Dim httpResponse As WebResponse = httpRequest.GetResponse()
                responseStream = httpResponse.GetResponseStream()
                Dim reader As New StreamReader(responseStream)
                Dim data As String = reader.ReadToEnd()
                intavailableques = CInt(data)
                strvalue = data

                fetch_totalques = intavailableques

                reader.Close()
                responseStream.Close()
                httpResponse.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Runs the same category check as adding, then sets the event code to "e". An editor opens
    ''' only when check_questionexists finds questions of the selected type.
    ''' </summary>
    Private Sub buteditdelete_Click(sender As Object, e As EventArgs) Handles buteditdelete.Click
        Dim bln_categoryexists As Boolean = check_category_exists()

        If bln_categoryexists = False Then
            MsgBox("Plase enter the category details before entering questions , Click Category button", vbInformation, "Edit questions")
            Exit Sub
        End If
        gstrevent = "e"
        If rdomcma.Checked = True Then
            ' gstrqtype must be set before check_questionexists, because that request sends it as
            ' the qtype field.
            gstrqtype = "S"
            Dim bln_qexists As Boolean = check_questionexists()
            If bln_qexists = True Then
                Dim objfrm As New frmmcsa2
                objfrm.Show()
                Me.Hide()
            Else
                MsgBox("Questions are not available for editing", vbInformation, "edit questions")
                Exit Sub
            End If


        ElseIf rdohtmltype.Checked = True Then
            gstrqtype = "HT"
            Dim bln_qexists As Boolean = check_questionexists()
            If bln_qexists = True Then
                Dim objfrm As New frmmcsa1
                objfrm.Show()
                Me.Hide()
            Else
                MsgBox("Questions are not available for editing", vbInformation, "edit questions")
                Exit Sub
            End If


        ElseIf rdopdftype.Checked = True Then
            gstrqtype = "PDF"
            Dim bln_qexists As Boolean = check_questionexists()
            If bln_qexists = True Then
                Dim objfrm As New frmpdf1
                objfrm.Show()
                Me.Hide()
            Else
                MsgBox("Questions are not available for editing", vbInformation, "edit questions")
                Exit Sub
            End If


        Else
            MsgBox("Plese select the question type", vbInformation, "edit questions")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Asks the server (op 9) for the questions of the current type and counts the "#"-separated
    ''' entries. A reply of "1" is cleared to mean no questions. No network, an exception or an
    ''' empty reply also leave strreturn empty, so the final If is skipped and the Boolean default
    ''' False is returned.
    ''' </summary>
    Private Function check_questionexists() As Boolean
        Dim stropertaion As String
        Dim strvalue As String

        stropertaion = "9"
        Dim strreturn As String = ""

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim httpRequest As HttpWebRequest
                Dim responseStream As Stream = Nothing
                Dim requestUri As New Uri(gserverurl + "/AuthorExamOperations.php")
                httpRequest = WebRequest.Create(requestUri)
                Dim postparam As String = ""

                postparam = "&op=" + stropertaion + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&qtype=" + gstrqtype + "&as=" + gstrmode


                Dim bytedata As Byte() = Encoding.UTF8.GetBytes(postparam)
                httpRequest.Method = "POST"
                httpRequest.ContentType = "application/x-www-form-urlencoded"

                Dim requestStream As Stream = httpRequest.GetRequestStream()
                requestStream.Write(bytedata, 0, bytedata.Length)
                requestStream.Close()
                Dim httpResponse As WebResponse = httpRequest.GetResponse()
                responseStream = httpResponse.GetResponseStream()
                Dim reader As New StreamReader(responseStream)
                Dim data As String = reader.ReadToEnd()
                strreturn = data
                If data = "1" Then
                    strreturn = ""

                Else

                End If
                reader.Close()
                responseStream.Close()
                httpResponse.Close()

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        If strreturn <> "" Then
            Dim arrsplitstr() As String
            Dim intloop As Integer
            Dim intcnt As Integer
            ' Example: "12#15#" splits into "12", "15" and "", giving a count of 2 and True. A
            ' reply with no "#" gives a single piece, so UBound is 0, the loop is skipped and the
            ' result is False.
            arrsplitstr = Split(strreturn, "#")

            If UBound(arrsplitstr) > 0 Then

                For intloop = 0 To UBound(arrsplitstr)

                    If arrsplitstr(intloop) <> "" Then intcnt = intcnt + 1

                Next
            End If
            If intcnt > 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' The wait cursor covers only the construction of frmpaperconf; this form is hidden, not
    ''' closed, so FormClosing does not run here.
    ''' </summary>
    Private Sub butexamconf_Click(sender As Object, e As EventArgs) Handles butexamconf.Click
        Me.Cursor = Cursors.WaitCursor
        Dim objfrm As New frmpaperconf
        objfrm.Show()
        Me.Cursor = Cursors.Default
        Me.Hide()

    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a user close reopens a parent form: gstrmode "1" returns to frmaddexam and "2" to
    ''' frmauthoraddeditques. Any other mode, or a close for another reason such as application
    ''' exit, opens nothing.
    ''' </summary>
    Private Sub frmauthorpenpaper_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Dim eClosing As CloseReason = e.CloseReason
        If eClosing = CloseReason.UserClosing Then
            If gstrmode = "1" Then
                Dim frmad As New frmaddexam
                frmad.Show()
            ElseIf gstrmode = "2" Then
                Dim frmad As New frmauthoraddeditques
                frmad.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Generation needs the paper configuration. When check_paperconfigfileexists reports False,
    ''' the user is told and nothing is written.
    ''' </summary>
    Private Sub butgenquspaper_Click(sender As Object, e As EventArgs) Handles butgenquspaper.Click

        Dim blnconfig As Boolean = check_paperconfigfileexists()

        If blnconfig = False Then

            MsgBox("Cannot generate question paper,question paper is not configured", vbInformation, "generate question paper")
            Me.Cursor = Cursors.Default
            Exit Sub

        End If
        ' The folder step must run first because it sets strtempfoldername, which
        ' procto_createfile and the XML readers build their paths from.
        procto_create_exportdirectory()
        procto_createfile()
        ' objwriter is already open on testexpln.html at this point. If any later step fails, it
        ' is closed to release the file and the exception is rethrown to the caller with its stack
        ' intact.
        Try
            procto_read_from_exaamconffile()
            procto_read_from_paperconffile()
            add_examconfto_htmlfile()
            add_qusto_htmlfile()
            display_pdf()
        Catch
            objwriter.Close()
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' The folder is named from the mode and the exam: a candidate id of 42 with exam folder Maths
    ''' in mode "1" gives "User42_Maths" under App_path. Any other mode leaves strtempfoldername at
    ''' its previous value.
    ''' </summary>
    Private Sub procto_create_exportdirectory()

        If gstrmode = "1" Then
            strtempfoldername = "User" + gstrcandid + "_" + gfoldername
        ElseIf gstrmode = "2" Then
            strtempfoldername = "User" + gstradminid + "_" + gfoldername
        End If

        If Directory.Exists(App_path() & "\" & strtempfoldername) = False Then
            Directory.CreateDirectory(App_path() & "\" & strtempfoldername)
        End If

    End Sub

    ''' <summary>
    ''' Closes the table, paragraph and document tags opened by procto_createfile. Closing objwriter
    ''' flushes the HTML to disk before frmexportpdf is created with the folder name.
    ''' </summary>
    Private Sub display_pdf()

        Dim str_end As String
        str_end = vbNewLine & "</table>" & vbNewLine _
        & "</p>" & vbNewLine _
        & "</body></html>"

        objwriter.WriteLine(str_end)
        objwriter.Close()

        Dim objfrm As New frmexportpdf(strtempfoldername)
        objfrm.Show()
    End Sub

    ''' <summary>
    ''' Writes the same opening HTML to two files. pdfquespaper.txt is closed at once and holds only
    ''' that header. testexpln.html is emptied and left open in the shared objwriter, and every
    ''' later generation step appends to it until display_pdf closes it.
    ''' </summary>
    Private Sub procto_createfile()

        Dim strfilename As String = App_path() & "\" & strtempfoldername & "\pdfquespaper.txt"
        Dim strhtml As String

        strhtml = "<HTML>" & vbNewLine & "<head>" & vbNewLine & "</head>" & vbNewLine & "<body>" & vbNewLine & "<p STYLE=""margin-bottom: 0in""><FONT FACE=""Microsoft Sans Serif, sans-serif"">" & vbNewLine & "<table>"

        Dim objwriter1 As New System.IO.StreamWriter(strfilename)
        objwriter1.WriteLine(strhtml)
        objwriter1.Close()

        Dim strfilenamecopyfrom As String = App_path() & "\" & strtempfoldername & "\testexpln.html"

        File.WriteAllText(strfilenamecopyfrom, "")
        ' objwriter is a shared field, not a local, so it outlives this method; it must not be
        ' closed before display_pdf.
        objwriter = New System.IO.StreamWriter(strfilenamecopyfrom)
        objwriter.Write("")
        objwriter.WriteLine(strhtml)

    End Sub

    ''' <summary>
    ''' dtexamconf is replaced with an empty table first. If the downloaded exampaperconf.xml is
    ''' missing or has no tables, it keeps zero rows and the header rows are written with empty
    ''' values.
    ''' </summary>
    Private Sub procto_read_from_exaamconffile()

        Dim dstemp As New DataSet
        dtexamconf = New DataTable
        dtexamconf.Rows.Clear()
        proctodownload_examquesfiles("exampaperconf.xml")

        If File.Exists(App_path() & "\" & strtempfoldername & "\exampaperconf.xml") = True Then
            dstemp.ReadXml(App_path() & "\" & strtempfoldername & "\exampaperconf.xml")

            If dstemp.Tables.Count > 0 Then
                dtexamconf = dstemp.Tables(0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Both section tables are reset to empty before their XML is downloaded and read, so a missing
    ''' file leaves that table with no rows and no sections or questions are written from it.
    ''' </summary>
    Private Sub procto_read_from_paperconffile()

        Dim dstemp1 As New DataSet
        Dim dstemp2 As New DataSet
        dtpapersecconf = New DataTable
        dtpapersecbitconf = New DataTable
        dtpapersecconf.Rows.Clear()
        dtpapersecbitconf.Rows.Clear()
        proctodownload_examquesfiles("exampapersecconf.xml")

        If File.Exists(App_path() & "\" & strtempfoldername & "\exampapersecconf.xml") = True Then
            dstemp1.ReadXml(App_path() & "\" & strtempfoldername & "\exampapersecconf.xml")

            If dstemp1.Tables.Count > 0 Then
                dtpapersecconf = dstemp1.Tables(0)
            End If
        End If
        proctodownload_examquesfiles("exampapersecbitconf.xml")

        If File.Exists(App_path() & "\" & strtempfoldername & "\exampapersecbitconf.xml") = True Then
            dstemp2.ReadXml(App_path() & "\" & strtempfoldername & "\exampapersecbitconf.xml")

            If dstemp2.Tables.Count > 0 Then
                dtpapersecbitconf = dstemp2.Tables(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the exam header fields from dtexamconf; with several rows, the loop keeps the values
    ''' of the last one. The numeric columns come back from ReadXml as text and are converted
    ''' implicitly to Integer, so "100" becomes 100, while a non-numeric value would throw.
    ''' </summary>
    Private Sub add_examconfto_htmlfile()
        Dim strexamtitle As String = ""
        Dim strclasstitle As String = ""

        Dim strinstr As String = ""
        Dim strsubject As String = ""
        Dim strmaxmarks As Integer
        Dim strpassperc As Integer
        Dim strmaxtime As Integer


        Dim strinst, strhrs As String


        For Each row As DataRow In dtexamconf.Rows

            strexamtitle = row("examtitle")
            strclasstitle = row("classtitle")
            strsubject = row("subject")
            strmaxmarks = row("maxmarks")
            strpassperc = row("passperc")
            strmaxtime = row("maxtime")
            strinstr = row("instructions")


        Next


        ' maxtime is in minutes; with no configuration row it stays 0 and prints "0 Minutes".
        strhrs = convert_hoursandminutes(strmaxtime)

        strinst = "<tr>" & vbNewLine _
                     & "<td align=""center"">" & strexamtitle & "</td>" & vbNewLine _
                     & "</tr>"

        objwriter.WriteLine(strinst)


        strinst = "<tr>" & vbNewLine _
                     & "<td align=""center"">" & strclasstitle & "</td>" & vbNewLine _
                     & "</tr>"

        objwriter.WriteLine(strinst)

        strinst = "<tr>" & vbNewLine _
                     & "<td align=""center"">" & strsubject & "</td>" & vbNewLine _
                     & "</tr>"

        objwriter.WriteLine(strinst)


        strinst = "<tr>" & vbNewLine _
                     & "<td align=""right"">Max marks: " & strmaxmarks & "</td>" & vbNewLine _
                     & "</tr>"

        objwriter.WriteLine(strinst)

        strinst = "<tr>" & vbNewLine _
             & "<td align=""right"">Time : " & strhrs & "</td>" & vbNewLine _
             & "</tr>" & vbNewLine _
             & "<tr><td><br/></td></tr>"

        objwriter.WriteLine(strinst)

        ' "NA" marks the absence of instructions, and then both the label row and the text row are
        ' left out.
        If strinstr <> "NA" Then

            strinst = "<tr>" & vbNewLine _
                  & "<td align=""left"">Instructions:</td>" & vbNewLine _
                  & "</tr>"

            objwriter.WriteLine(strinst)

            ' CRLF and bare LF breaks are both turned into line breaks in the HTML.
            strinstr = strinstr.Replace(Environment.NewLine, "<br />").Replace(vbLf, "<br />")

            strinst = "<tr>" & vbNewLine _
                 & "<td align=""left"">" & strinstr & "</td>" & vbNewLine _
                 & "</tr>" & vbNewLine _
                 & "<tr><td><br/></td></tr>"

            objwriter.WriteLine(strinst)


        End If
    End Sub

    ''' <summary>
    ''' Formats a minute count: 45 gives "45 Minutes", 90 gives "1 hrs 30 Mins" and 60 gives "1 hrs
    ''' 0 Mins". Only the Hours and Minutes parts of the TimeSpan are used.
    ''' </summary>
    Private Function convert_hoursandminutes(ByVal intmaxtime As Integer) As String
        Dim span As TimeSpan = TimeSpan.FromMinutes(intmaxtime)

        Dim strvalue As String
        If span.Hours = 0 Then
            strvalue = span.Minutes & " Minutes"
        Else
            strvalue = span.Hours & " hrs " & span.Minutes & " Mins"
        End If
        Return strvalue
    End Function

    ''' <summary>
    ''' Builds one block of rows for each section of dtpapersecconf whose secname is not "NA". For
    ''' each block it scans every row of dtpapersecbitconf with that secname. Rows are collected in
    ''' strsectionrecords and written after the section's "Part" header, so a section with no
    ''' matching rows still gets its header.
    ''' </summary>
    Private Sub add_qusto_htmlfile1()


        Dim intsecslno As Integer = 1
        Dim strsecname As String
        Dim strsectionrecords As String = ""

        Dim intcolresult As Integer
        Dim strcolresult As String = ""
        Dim intcheck As Integer
        Dim intqslno As Integer
        Dim intqid As Integer
        Dim intnoofques As Integer
        Dim strquesname As String
        Dim strrowrecord As String
        Dim strsecheader As String
        Dim intqslno1 As Integer = 1
        Dim strroman As String
        Dim strpart As String
        For Each row1 As DataRow In dtpapersecconf.Rows

            ' The counters are reset for each section, so question and sub-question numbering
            ' restarts at 1 in every part. intcheck = 0 means no group has been seen yet.
            intqslno = 1
            intqslno1 = 1
            intcheck = 0
            strsectionrecords = ""
            strsecname = row1("secname")
            strcolresult = row1("bitsenabled")
            intnoofques = row1("noofques")

            If strsecname <> "NA" Then
                'fetch the value for the column sectionslno and store it in a  variable 
                'based on the value of this variable fetch the record from datatable dtpapersecbitconf and store it in the variable
                'Now create the records here based on the value of sectionslno column

                For Each row As DataRow In dtpapersecbitconf.Rows


                    '2.	Fetch the values seccname,qid,qname,sectionslno,bitind into variables
                    If row("secname") = strsecname Then

                        intqid = row("qid")
                        strquesname = row("qname")
                        ' The stored question name is replaced by the text functoret_quesdetformat
                        ' returns for that question id, and that text is what is printed.
                        strquesname = functoret_quesdetformat(intqid, strquesname)
                        intsecslno = row("secslno")
                        intcolresult = row("bitind")
                        strpart = row("bittitle")

                        ' strcolresult comes from the section row's bitsenabled, not from the
                        ' question row, so one setting decides the layout for the whole section:
                        ' "no" prints numbered questions and "yes" prints grouped sub-questions.
                        If strcolresult = "no" Then

                            strpart = intqslno1 & ". " & strquesname


                            strrowrecord = "<tr>" & vbNewLine _
                                      & "<td>" & strpart & "</td>" & vbNewLine _
                                      & "</tr>" & vbNewLine _
                                      & "<tr><td><br/></td></tr>" & vbNewLine _
                                      & "<tr><td><br/></td></tr>"

                            strsectionrecords = strsectionrecords + strrowrecord
                            intqslno1 = intqslno1 + 1
                        ElseIf strcolresult = "yes" Then
                            ' A bit title of "NA" prints the question number alone, for example
                            ' "2. ". Otherwise the title follows the number, as in "2. Answer any
                            ' two".
                            If strpart = "NA" Then
                                strpart = intqslno1 & ". "
                            Else
                                strpart = intqslno1 & ". " & strpart
                            End If

                            ' A row with the same secslno as the previous row continues the group.
                            ' Rows with secslno 1, 1, 2 print "1. title" and "i) q", then "ii) q",
                            ' then "2. title" and "i) q". Grouping works only when rows with the
                            ' same secslno are adjacent in table order.
                            If intcheck = intsecslno Then

                                intqslno = intqslno + 1
                                ' The ToRoman text is lowercased and followed by ") " and the
                                ' question, giving labels such as "ii) ".
                                strroman = ToRoman(intqslno)
                                strroman = strroman.ToLower + ") " + "" + strquesname + ""

                                strrowrecord = "<tr>" & vbNewLine _
                                    & "<td>" & strroman & "</td>" & vbNewLine _
                                    & "</tr>" & vbNewLine _
                                    & "<tr><td><br/></td></tr>"

                                strsectionrecords = strsectionrecords + strrowrecord
                            Else
                                intqslno = 1
                                strroman = ToRoman(intqslno)
                                strroman = strroman.ToLower + ") " + "" + strquesname + ""

                                strrowrecord = "<tr>" & vbNewLine _
                                    & "<td>" & strpart & "</td>" & vbNewLine _
                                    & "</tr>" & vbNewLine _
                                    & "<tr><td><br/></td></tr>"

                                strsectionrecords = strsectionrecords & strrowrecord
                                strrowrecord = "<tr>" & vbNewLine _
                                    & "<td>" & strroman & "</td>" & vbNewLine _
                                    & "</tr>" & vbNewLine _
                                    & "<tr><td><br/></td></tr>"

                                strsectionrecords = strsectionrecords & strrowrecord
                                ' Only a new group advances the main number; sub-questions that
                                ' continue a group do not change it.
                                intqslno1 = intqslno1 + 1

                            End If


                            ' Remembers this row's group so the next row can tell whether it
                            ' continues the same numbered question.
                            intcheck = intsecslno


                        End If
                    End If

                Next

                ' The header is written first and the buffered rows after it, so in the file each
                ' part title comes before its questions even though the rows were assembled
                ' earlier.
                strsecheader = "<tr>" & vbNewLine _
                            & "<td align=""center""><b>Part " & strsecname & "</b></td>" & vbNewLine _
                            & "</tr>"

                objwriter.WriteLine(strsecheader)

                objwriter.WriteLine(strsectionrecords)
            End If
        Next
    End Sub

    Private Sub GetDistinctRecords()

    End Sub

End Class

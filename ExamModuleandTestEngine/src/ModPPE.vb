Option Strict Off
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Data.OleDb
''' <summary>
''' Builds a printable question paper for one exam as an HTML file in a folder under the application
''' path, and also checks exam questions and files against a web server. add_PPEconfto_file sets the
''' order of work: open the HTML file with its opening markup, download and load the three paper
''' configuration XML files, write the header rows, write the section and question rows, then close
''' the markup and show frmgenquespdf. strtempfoldername and objwriter are shared by all of these
''' steps, and the writer stays open from procto_createfile until display_pdf or the error handler
''' closes it. For each question, proto_sendqid_toserver refills dtques from Preview.xml before the
''' question text is formatted. Other public members check for duplicate question texts in a
''' downloaded Questions.csv, check over FTP that the configuration files exist, and write the
''' ppe.enc and ppepass.enc files.
''' </summary>
Module ModPPE
    ''' <summary>
    ''' Folder name under App_path() that holds the HTML, the downloaded XML and the images. Set by
    ''' add_PPEconfto_file and read later, including by procto_convert_topdf.
    ''' </summary>
    Dim strtempfoldername As String
    ''' <summary>
    ''' Writer over the question-paper HTML file. Opened in procto_createfile and closed in
    ''' display_pdf, or in add_PPEconfto_file's Catch when a step fails.
    ''' </summary>
    Dim objwriter As StreamWriter
    ''' <summary>
    ''' First table of exampaperconf.xml, or an empty table when that file could not be fetched.
    ''' </summary>
    Dim dtexamconf As DataTable
    ''' <summary>
    ''' Section rows and per-question rows, from exampapersecconf.xml and exampapersecbitconf.xml.
    ''' </summary>
    Dim dtpapersecconf, dtpapersecbitconf, dtUniqRecords As DataTable
    ''' <summary>
    ''' Question details for the question last sent to the server, loaded from Preview.xml.
    ''' </summary>
    Dim dtques As DataTable
    ''' <summary>
    ''' The steps must run in this order because each later step reads tables loaded earlier or
    ''' writes to the writer opened first. procto_createfile runs outside the Try, so a failure
    ''' while opening the file never reaches objwriter.Close.
    ''' </summary>
    Public Sub add_PPEconfto_file(ByVal strfoldername As String)
        strtempfoldername = strfoldername
        procto_createfile()
        Try
            procto_read_from_exaamconffile()
            procto_read_from_paperconffile()
            add_examconfto_htmlfile()
            add_qusto_htmlfile()
            display_pdf()
        Catch
            ' Releases the half-written HTML file before the bare Throw passes on the original
            ' exception unchanged.
            objwriter.Close()
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Converts the HTML written by add_PPEconfto_file into a PDF with the same base name in the
    ''' same folder, using the IE rendering engine. It must run after that method, because it relies
    ''' on strtempfoldername and on gfoldername still being the value used to name the HTML file.
    ''' </summary>
    Public Sub procto_convert_topdf()
        Dim strfname As String = gfoldername & "_questpaper"
        Dim strhtmlfilepath As String = App_path() & "\" & strtempfoldername & "\" & strfname & ".html"
        Dim htmlcon As Syncfusion.HtmlConverter.HtmlToPdfConverter
        Dim pdfdoc As Syncfusion.Pdf.PdfDocument
        htmlcon = New Syncfusion.HtmlConverter.HtmlToPdfConverter(Syncfusion.HtmlConverter.HtmlRenderingEngine.IE)

        Dim ierenderer As Syncfusion.HtmlConverter.IEConverterSettings = New Syncfusion.HtmlConverter.IEConverterSettings()
        htmlcon.ConverterSettings = ierenderer

        pdfdoc = htmlcon.Convert(strhtmlfilepath)
        Dim savefile As String = strfname & ".pdf"
        pdfdoc.Save(App_path() & "\" & strtempfoldername & "\" & savefile)
        pdfdoc.Close(True)
    End Sub
    ''' <summary>
    ''' Writes the closing tags that match the opening markup from procto_createfile. The writer is
    ''' closed before the form is shown so the form finds a complete file.
    ''' </summary>
    Private Sub display_pdf()
        Dim strfootheading As String
        strfootheading = vbCrLf & "</table>" & vbCrLf &
        "</p>" & vbCrLf &
        "</body></html>"
        objwriter.WriteLine(strfootheading)
        objwriter.Close()
        Dim objfrmques As New frmgenquespdf(strtempfoldername)
        objfrmques.Show()
    End Sub
    ''' <summary>
    ''' Writes the same opening markup to two files: pdfquespaper.txt, which is closed at once, and
    ''' the paper's HTML file, which stays open through objwriter. The exam folder must already
    ''' exist, since StreamWriter does not create directories.
    ''' </summary>
    Private Sub procto_createfile()

        Dim strfname As String = gfoldername & "_questpaper"

        Dim strtempfname As String = App_path() & "\" & strtempfoldername & "\pdfquespaper.txt"
        Dim strmaintxt As String = "<HTML>" & vbCrLf &
                "<head>" & vbCrLf &
                "</head>" & vbCrLf &
                "<body>" & vbCrLf &
                "<p STYLE=""margin-bottom: 0in""><FONT FACE=""Microsoft Sans Serif, sans-serif"">" & vbCrLf &
                "<table>"
        Dim objstr As New StreamWriter(strtempfname)
        objstr.WriteLine(strmaintxt)
        objstr.Close()
        Dim strhtmlfilepath As String = App_path() & "\" & strtempfoldername & "\" & strfname & ".html"
        ' Empties any paper left from an earlier run before the writer is attached.
        File.WriteAllText(strhtmlfilepath, "")
        objwriter = New StreamWriter(strhtmlfilepath)
        objwriter.Write("")
        objwriter.WriteLine(strmaintxt)

    End Sub
    ''' <summary>
    ''' Downloads exampaperconf.xml and takes its first table. When the file is absent, dtexamconf
    ''' stays an empty table, so the header is written with empty text and zero values.
    ''' </summary>
    Private Sub procto_read_from_exaamconffile()
        Dim xmlDoc As DataSet = New DataSet()
        dtexamconf = New DataTable()
        dtexamconf.Rows.Clear()
        proctodownload_examquesfiles("exampaperconf.xml")
        If File.Exists(App_path() & "\" & strtempfoldername & "\exampaperconf.xml") = True Then
            xmlDoc.ReadXml(App_path() & "\" & strtempfoldername & "\exampaperconf.xml")
            dtexamconf = xmlDoc.Tables(0)
        End If
    End Sub
    ''' <summary>
    ''' Downloads and loads both section files in the same way. Either table stays empty when its
    ''' file is absent, and then no Part rows are written for it.
    ''' </summary>
    Private Sub procto_read_from_paperconffile()
        Dim xmlDoc1, xmlDoc2 As DataSet
        xmlDoc1 = New DataSet()
        xmlDoc2 = New DataSet()
        dtpapersecconf = New DataTable()
        dtpapersecbitconf = New DataTable
        dtpapersecconf.Rows.Clear()
        dtpapersecbitconf.Rows.Clear()

        proctodownload_examquesfiles("exampapersecconf.xml")
        If File.Exists(App_path() & "\" & strtempfoldername & "\exampapersecconf.xml") = True Then
            xmlDoc1.ReadXml(App_path() & "\" & strtempfoldername & "\exampapersecconf.xml")
            dtpapersecconf = xmlDoc1.Tables(0)
        End If
        proctodownload_examquesfiles("exampapersecbitconf.xml")
        If File.Exists(App_path() & "\" & strtempfoldername & "\exampapersecbitconf.xml") = True Then
            xmlDoc2.ReadXml(App_path() & "\" & strtempfoldername & "\exampapersecbitconf.xml")
            dtpapersecbitconf = xmlDoc2.Tables(0)
        End If
    End Sub
    ''' <summary>
    ''' Builds the source URL as gserverurl/User&lt;id&gt;_&lt;gfoldername&gt;/&lt;strfname&gt;,
    ''' where id is the candidate id in mode "1" and the admin id in mode "2"; any other mode leaves
    ''' the directory part empty. The target is strfname inside the exam folder. strfname can come
    ''' from question data (exhibit names, img src values), so the path is checked first.
    ''' </summary>
    Private Sub proctodownload_examquesfiles(ByVal strfname As String)
        Dim ftppath As String
        Dim strfilename As String = ""
        Dim newFile As String = ""
        Dim strexamconfdirname As String

        ftppath = gserverurl
        strexamconfdirname = ""
        If gstrmode = "1" Then
            'candidate mode
            strexamconfdirname = "User" & gstrcandid + "_" + gfoldername
        ElseIf gstrmode = "2" Then
            strexamconfdirname = "User" + gstradminid + "_" + gfoldername
        End If
        strfilename = ftppath + "/" + strexamconfdirname + "/" + strfname
        newFile = App_path() & "\" & strtempfoldername & "\" & strfname
        ' A name such as "..\x.xml" or a rooted path resolves outside the exam folder, so the
        ' method returns without deleting or downloading anything.
        If is_inside_folder(App_path() & "\" & strtempfoldername, newFile) = False Then
            Exit Sub
        End If
        ' Deleting first matters because GetFile opens with OpenOrCreate, which does not truncate.
        ' It also means a failed download leaves no stale copy behind.
        If checkfor_fileexists(newFile) = True Then
            'delete file if exists
            procto_delete_file(newFile)
        End If
        If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strfilename, newFile)
        End If
    End Sub
    ''' <summary>
    ''' Both paths are normalised, and the base gets exactly one trailing separator, so "...\exam"
    ''' does not count as containing "...\exam2\a.xml". An exception from GetFullPath, for example
    ''' from illegal characters, is treated as outside.
    ''' </summary>
    Private Function is_inside_folder(ByVal strbase As String, ByVal strpath As String) As Boolean
        Try
            Dim strfullbase As String = Path.GetFullPath(strbase).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim strfullpath As String = Path.GetFullPath(strpath)
            Return strfullpath.StartsWith(strfullbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the default False when the file is absent.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If File.Exists(strfname) = True Then
            checkfor_fileexists = True
        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) = True Then
            File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Streams the HTTP response into a large buffer and writes it to newFile whenever the buffer
    ''' fills, then writes the rest at the end. Any exception is caught and not rethrown, so callers
    ''' learn of a failed download only by the file being missing or short.
    ''' </summary>
    Private Sub GetFile(ByVal filename As String, ByVal newFile As String)
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
        Dim strrequest As Net.HttpWebRequest
        strrequest = Net.HttpWebRequest.Create(filename)
        Dim strresponse As Net.HttpWebResponse = Nothing
        Dim objstream As IO.Stream = Nothing
        Dim stmlocalFile As IO.FileStream = Nothing
        Try
            strresponse = strrequest.GetResponse
            objstream = strresponse.GetResponseStream
            ' A VB array bound is the upper index, so this buffer holds 20,000,001 bytes.
            Dim buffer(20000000) As Byte 'make this 20MB
            Dim bytesReadLength As Integer
            Dim length As Integer
            Dim intbufferlength = buffer.Length
            stmlocalFile = New IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)

            'Read buffer length chunks
            While intbufferlength > 0
                bytesReadLength = objstream.Read(buffer, length, intbufferlength)

                'No buffer remaining
                If bytesReadLength = 0 Then
                    Exit While
                End If

                'increment to next chunk
                length += bytesReadLength
                intbufferlength -= bytesReadLength
                If intbufferlength = 0 Then
                    stmlocalFile.Write(buffer, 0, length)
                    length = 0
                    intbufferlength = buffer.Length
                End If
            End While

            stmlocalFile.Write(buffer, 0, length)

            ' Close the file and stream
            objstream.Close()
            stmlocalFile.Close()
        Catch ex As Exception
        Finally
            ' These run again after the normal-path Close calls, and closing an already closed
            ' stream has no further effect.
            If stmlocalFile IsNot Nothing Then stmlocalFile.Close()
            If objstream IsNot Nothing Then objstream.Close()
            If strresponse IsNot Nothing Then strresponse.Close()
        End Try
    End Sub
    ''' <summary>
    ''' If dtexamconf has several rows, only the last row's values reach the page. A missing column
    ''' makes row() throw, and the exception ends in add_PPEconfto_file's Catch. An instructions
    ''' value of "NA" means the Instructions block is left out.
    ''' </summary>
    Private Sub add_examconfto_htmlfile()
        Dim strclassname, strexamname, subjectname As String
        Dim intmaxmarks, intpassperc, intmaxtime As Integer
        Dim strinstrs As String = ""
        Dim strtablerowadd, strfinaltime As String
        strclassname = ""
        strexamname = ""
        subjectname = ""
        For Each row As DataRow In dtexamconf.Rows
            strexamname = row("examtitle")
            strclassname = row("classtitle")
            subjectname = row("subject")
            intmaxmarks = row("maxmarks")
            intpassperc = row("passperc")
            intmaxtime = row("maxtime")
            strinstrs = row("instructions")
        Next
        strfinaltime = convert_hoursandminutes(intmaxtime)
        strtablerowadd = "<tr>" & vbCrLf &
                "<td align=""center"">" & strexamname & "</td>" & vbCrLf &
                "</tr>"
        objwriter.WriteLine(strtablerowadd)
        strtablerowadd = "<tr>" & vbCrLf &
               "<td align=""center"">" & strclassname & "</td>" & vbCrLf &
               "</tr>"
        objwriter.WriteLine(strtablerowadd)
        strtablerowadd = "<tr>" & vbCrLf &
               "<td align=""center"">" & subjectname & "</td>" & vbCrLf &
               "</tr>"
        objwriter.WriteLine(strtablerowadd)
        strtablerowadd = "<tr>" & vbCrLf &
                "<td align=""right"">" & "Max marks: " & intmaxmarks & "</td>" & vbCrLf &
                "</tr>"
        objwriter.WriteLine(strtablerowadd)
        strtablerowadd = "<tr>" & vbCrLf &
                "<td align=""right"">" & "Time : " & strfinaltime & "</td>" & vbCrLf &
                "</tr>" & vbCrLf &
                "<tr><td><br/></td></tr>"
        objwriter.WriteLine(strtablerowadd)
        If strinstrs <> "NA" Then
            strtablerowadd = "<tr>" & vbCrLf &
                "<td align=""left"">Instructions:</td>" & vbCrLf &
                "</tr>"
            objwriter.WriteLine(strtablerowadd)
            ' CRLF is replaced before lone LF. If the order were reversed, each CRLF would leave a
            ' stray CR in front of its <br />.
            strinstrs = strinstrs.Replace(Environment.NewLine, "<br />").Replace(vbLf, "<br />")
            strtablerowadd = "<tr>" & vbCrLf &
                "<td align=""left"">" & strinstrs & "</td>" & vbCrLf &
                "</tr>" & vbCrLf &
                "<tr><td><br/></td></tr>"
            objwriter.WriteLine(strtablerowadd)
        End If
    End Sub
    ''' <summary>
    ''' Hours and minutes come from a TimeSpan: 45 gives "45 Minutes", 90 gives "1 hrs 30 Mins" and
    ''' 60 gives "1 hrs 0 Mins".
    ''' </summary>
    Private Function convert_hoursandminutes(ByVal intmaxtime As Integer) As String
        Dim timeSpan = System.TimeSpan.FromMinutes(intmaxtime)
        Dim strfinaltime As String
        If timeSpan.Hours = 0 Then
            strfinaltime = timeSpan.Minutes & " Minutes"
        Else
            strfinaltime = timeSpan.Hours & " hrs " & timeSpan.Minutes & " Mins"
        End If
        convert_hoursandminutes = strfinaltime
    End Function
    ''' <summary>
    ''' Works through each section row. A section named "NA" writes nothing. bitsenabled "no" gives
    ''' a flat numbered list through add_questionsto_sections. bitsenabled "yes" gives noofques
    ''' numbered bits, each with its own sub-questions numbered i), ii) and so on. Any other
    ''' bitsenabled value writes nothing for that section.
    ''' </summary>
    Private Sub add_qusto_htmlfile()
        Dim strsecname, strquestion, strsecheading, strbittitle As String
        Dim intsecslno, qid As Integer
        Dim intbitind As Integer
        Dim bitsenabled As String
        Dim quesslno As Integer = 1
        Dim strvalues As String
        Dim strqinnerhtml As String = ""
        Dim strquesheading As String
        Dim straddtdbodycontent As String
        Dim intnoofbits As Integer
        Dim strbitcontent As String = ""

        For Each row As DataRow In dtpapersecconf.Rows
            quesslno = 1
            strqinnerhtml = ""
            strsecname = row("secname")
            bitsenabled = row("bitsenabled")
            intnoofbits = row("noofques")

            If strsecname = "NA" Then
                'header msg implementation
            Else
                'part implementation
                If bitsenabled = "no" Then
                    add_questionsto_sections(strsecname)
                ElseIf bitsenabled = "yes" Then
                    ' With noofques at zero or below, the loop does not run and the section writes
                    ' nothing.
                    For bitcnt = 1 To intnoofbits
                        quesslno = 1
                        strbitcontent = ""
                        strvalues = ""
                        strquestion = ""
                        strbittitle = ""
                        ' Single quotes in the section name are doubled, as DataTable.Select
                        ' expressions require. For section A and bit 2 the filter is secname='A'
                        ' and secslno=2.
                        For Each dr As DataRow In dtpapersecbitconf.Select("secname=" & "'" & strsecname.Replace("'", "''") & "'" & " and secslno=" & bitcnt)
                            qid = dr("qid")
                            strquestion = dr("qname")
                            strquestion = functoret_quesdetformat(qid, strquestion)
                            intsecslno = dr("secslno")
                            intbitind = dr("bitind")
                            strbittitle = dr("bittitle")
                            ' The sub-question counter restarts at 1 for each bit. The ToRoman
                            ' result is lower-cased and followed by ") ".
                            strvalues = ToRoman(quesslno)
                            strvalues = strvalues.ToLower & ") " & strquestion


                            strquestion = "<tr>" & vbCrLf &
                                  "<td>" & strvalues & "</td>" & vbCrLf &
                                  "</tr>" & vbCrLf &
                                  "<tr><td><br/></td></tr>"
                            strbitcontent = strbitcontent + strquestion
                            quesslno += 1
                        Next
                        ' strbittitle holds the last matching row's title. When no rows match it
                        ' stays "", and the heading becomes just "n. ".
                        If strbittitle = "NA" Then
                            strquesheading = bitcnt & ". "
                        Else
                            strquesheading = bitcnt & ". " & strbittitle
                        End If
                        strvalues = ""
                        strquestion = "<tr>" & vbCrLf &
                                  "<td>" & strquesheading & "</td>" & vbCrLf &
                                  "</tr>" & vbCrLf &
                                  "<tr><td><br/></td></tr>"
                        ' The bit heading is built after its sub-questions but placed in front of
                        ' them.
                        straddtdbodycontent = strquestion + strbitcontent
                        strqinnerhtml += straddtdbodycontent
                    Next
                    ' Every bit adds a heading row, so this is true whenever noofques is at least
                    ' 1, even when no questions matched.
                    If strqinnerhtml <> "" Then
                        strsecheading = "<tr>" & vbCrLf &
                        "<td align=""center""><b>Part " & strsecname & "</b></td>" & vbCrLf &
                        "</tr>"
                        objwriter.WriteLine(strsecheading)
                        objwriter.WriteLine(strqinnerhtml)
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Takes the bit rows whose secname equals strsecname, in table order, and numbers them 1., 2.,
    ''' and so on, each followed by two blank rows. The comparison uses the default binary text
    ''' compare, so it is case-sensitive. Nothing is written when no row matches.
    ''' </summary>
    Private Sub add_questionsto_sections(ByVal strsecname As String)
        Dim strques As String
        Dim quesslno As Integer = 1
        Dim strmainslno As String
        Dim intsecslno As Integer
        Dim intbitind As Integer
        Dim strqstomatch As String
        Dim straddtdbodycontent As String = ""
        Dim strvalues As String
        Dim intqid As Integer
        Dim strbittitle As String = ""
        Dim strqbittitle As String = ""
        For Each row As DataRow In dtpapersecbitconf.Rows
            If row("secname") = strsecname Then
                intqid = row("qid")
                strques = row("qname")
                strques = functoret_quesdetformat(intqid, strques)
                intsecslno = row("secslno")
                intbitind = row("bitind")
                strbittitle = row("bittitle")


                strmainslno = quesslno & ". "
                strqstomatch = strmainslno & strques
                strvalues = "<tr>" & vbCrLf &
                        "<td>" & strqstomatch & "</td>" & vbCrLf &
                        "</tr>" & vbCrLf &
                        "<tr><td><br/></td></tr>" & vbCrLf &
                        "<tr><td><br/></td></tr>"
                straddtdbodycontent += strvalues
                quesslno = quesslno + 1
            End If
        Next
        If straddtdbodycontent <> "" Then
            strqbittitle = "<tr>" & vbCrLf &
                        "<td align=""center""><b>Part " & strsecname & "</b></td>" & vbCrLf &
                        "</tr>"
            objwriter.WriteLine(strqbittitle)
            objwriter.WriteLine(straddtdbodycontent)
        End If


    End Sub
    ''' <summary>
    ''' Asks the server for this question's details so that dtques is refilled, then changes the
    ''' text by QType. For S with an exhibit, the text gets an image tag. For HT, the images the
    ''' HTML references are downloaded and doubled quotes are collapsed. For PDF, the text is
    ''' replaced by the tag of a captured page image. Any exhibit other than "NA" is downloaded
    ''' whatever the type. If the request throws inside proto_sendqid_toserver, dtques is empty and
    ''' the text comes back unchanged.
    ''' </summary>
    Private Function functoret_quesdetformat(ByVal intqid As Integer, ByVal strqname As String) As String
        Dim strexhbt As String
        'call the proc pass the qid
        Dim qtype As String
        proto_sendqid_toserver(intqid)
        For Each dr As DataRow In dtques.Rows
            qtype = dr("QType")
            strexhbt = dr("Exhibit")
            If strexhbt <> "NA" Then
                'download image
                proctodownload_examquesfiles(strexhbt)
            End If
            If qtype = "S" Then
                ' Non-short-circuit And is harmless here, since both operands are plain string
                ' comparisons.
                If strexhbt <> "NA" And strexhbt <> "" Then
                    strqname = functoret_imgtag(strexhbt, strqname)
                End If

            End If

            If qtype = "HT" Then
                'pass qname as the parameter to this proc first we need to check whether image is present in html if so
                'download and replace it with image name
                functoret_imagefile(strqname)
                strqname = replace_doublequotes(strqname)
            End If

            If qtype = "PDF" Then
                'pass qname as the parameter to this proc
                'download the pdf to the folder and convert the pdf pages and prepare imagenamepdf and create image namepdf tag and replace
                'it with qname
                proctodownload_examquesfiles(strqname)
                ' This file name must match the one built in proctoadd_pdfquestofile for the same
                ' qid. ShowDialog blocks until frmcaptureimage closes, so the capture is done
                ' before the tag is written.
                Dim procimagename As String = "img" & intqid & "_pdfques.jpg"
                Dim objfrmdrawcap As New frmcaptureimage(strqname, strtempfoldername, procimagename)
                objfrmdrawcap.ShowDialog()
                strqname = proctoadd_pdfquestofile(intqid)
                'replace strqname
            End If
        Next
        functoret_quesdetformat = strqname
    End Function
    ''' <summary>
    ''' Places the question in a paragraph, then a blank paragraph, then the image. For "fig1.png"
    ''' with text Q it gives &lt;p&gt;Q&lt;/p&gt;, a blank &lt;p&gt;, and &lt;p&gt;&lt;img
    ''' src="fig1.png"&gt;&lt;/p&gt;. The src is relative, which is why exhibits are downloaded into
    ''' the same folder as the HTML.
    ''' </summary>
    Private Function functoret_imgtag(ByVal strigname As String, ByVal strques As String) As String

        Dim strimgcomplete As String = "<p>" & strques & "</p>" & vbCrLf &
                                               "<p> <br/> </p>" & "<p><img src=" & """" & strigname & """" & ">" & "</p>"

        functoret_imgtag = strimgcomplete
    End Function
    ''' <summary>
    ''' Gives only the image tag; the original question text is dropped.
    ''' </summary>
    Private Function proctoadd_pdfquestofile(ByVal inttmpqid As Integer) As String
        Dim strqstocomplete As String
        Dim strimgname As String = "img" & inttmpqid & "_pdfques.jpg"
        strqstocomplete = "<p>" & "<img src=" & """" & strimgname & """" & ">" & "</p>"
        proctoadd_pdfquestofile = strqstocomplete

    End Function
    ''' <summary>
    ''' Only downloads the images an HTML question refers to; the string itself is not changed. For
    ''' each case-insensitive "IMG" not at index 0, it finds the first "SRC" after it and takes the
    ''' quoted value. In img src="a.png"&gt;, SRC is at 1-based 5, the start is set to 9, and the
    ''' closing quote is at 0-based 14. Substring(8, 6) gives "a.png with its quote, and removing
    ''' quotes leaves a.png.
    ''' </summary>
    Private Sub functoret_imagefile(ByVal htmlstring As String)
        'check for 'img' string existence in qname

        Dim removetags As String = Trim(htmlstring)
        ' Doubled quotes are collapsed first, so src=""a.png"" scans as src="a.png". Both <p>
        ' cases are removed so paragraph tags do not affect the scan.
        removetags = replace_doublequotes1(removetags)
        removetags = Replace(removetags, "<P>", " ")
        removetags = Replace(removetags, "</P>", " ")

        removetags = Replace(removetags, "<p>", " ")
        removetags = Replace(removetags, "</p>", " ")
        Dim htmlText As String = removetags

        Dim intStartCode As Integer
        Dim intfirstdoublequote, intseconddoublequote As Integer
        Dim strimgname As String = ""
        Dim word As String = "IMG"
        word = Regex.Escape(word)
        For Each m As Match In Regex.Matches(htmlText, word, RegexOptions.IgnoreCase)
            If (m.Index > 0) Then
                Dim content As String = htmlText.Substring(m.Index)
                intStartCode = InStr(content, "SRC", CompareMethod.Text)
                If intStartCode > 0 Then
                    intfirstdoublequote = intStartCode + 4
                    intseconddoublequote = content.IndexOf("""", intfirstdoublequote)
                    If intseconddoublequote > -1 Then
                        strimgname = content.Substring(intfirstdoublequote - 1, intseconddoublequote + 1 - intfirstdoublequote)
                        strimgname = strimgname.Replace("""", "")
                        If strimgname <> "" Then
                            proctodownload_examquesfiles(strimgname)
                        End If
                    End If
                End If


            End If
        Next

    End Sub
    ''' <summary>
    ''' Turns each pair of double quotes into one: src=""x"" becomes src="x". The return type is
    ''' left undeclared, so it is Object under Option Strict Off.
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strdoublequotes As String = """"""
        Dim strreplacedoublequotes As String = """"
        strtmpstring = Replace(strtmpstring, strdoublequotes, strreplacedoublequotes)
        replace_doublequotes1 = strtmpstring

    End Function
    ''' <summary>
    ''' Works the same as replace_doublequotes1 and is used on the text that goes into the page.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strdoublequotes As String = """"""
        Dim strreplacedoublequotes As String = """"
        strtmpstring = Replace(strtmpstring, strdoublequotes, strreplacedoublequotes)
        replace_doublequotes = strtmpstring

    End Function
    ''' <summary>
    ''' POSTs op 5 with the candidate id, exam name, question id and mode to PaperExamScripts.php. A
    ''' reply of "1" or "2" shows a message and returns, "4" downloads Preview.xml and reloads
    ''' dtques, and any other reply changes nothing. The parameter is Int16, so a qid above 32767
    ''' throws OverflowException in the caller's conversion before this method runs.
    ''' </summary>
    Public Sub proto_sendqid_toserver(ByVal shcurqid As Int16)
        Dim strappendstrings As String
        'given by batchpreview.php
        'errmessage=1 - candidate not found 
        'errmessage=2 - no records
        ' errmessage='4' - data is copied


        Dim operationid As String = "5"
        Try

            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                'STEP 1: Create a HttpWebrequest
                'URL to target
                Dim newUri = New Uri(gserverurl + "/" + "PaperExamScripts.php")

                ' Create a new request to the mentioned URL.
                Dim request As Net.HttpWebRequest = Net.WebRequest.Create(newUri)
                strappendstrings = ""
                'op : operation 
                'examname : examname where questions need to be updated

                strappendstrings = "&op=" + operationid + "&candidateid=" & gstrcandid & "&examname=" & gfoldername + "&startqid=" & shcurqid & "&as=" & gstrmode

                ' Encode the string into bytes with UTF8
                Dim data As Byte() = Text.Encoding.UTF8.GetBytes(strappendstrings)
                'change the type to POST
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim reqStream As IO.Stream = request.GetRequestStream()

                ' Write the data
                reqStream.Write(data, 0, data.Length)
                reqStream.Close()

                ' Send the request to the server
                Dim response As Net.WebResponse = request.GetResponse()
                ' Get the stream containing content returned by the server.
                reqStream = response.GetResponseStream()
                ' Open the stream using a StreamReader for easy access.
                Dim responsereader As New IO.StreamReader(reqStream)

                ' Read the content.
                Dim responseFromServer As String = responsereader.ReadToEnd()
                ' On "1" or "2" the streams are closed here because the early Exit Sub skips the
                ' closing lines below.
                If responseFromServer = "1" Then
                    MsgBox("Questions are not found")
                    responsereader.Close()
                    reqStream.Close()
                    response.Close()
                    Exit Sub
                ElseIf responseFromServer = "2" Then
                    MsgBox("No records found in answer table")
                    responsereader.Close()
                    reqStream.Close()
                    response.Close()
                    Exit Sub
                ElseIf responseFromServer = "4" Then
                    procto_download_quesdetfile()
                End If

                responsereader.Close()
                reqStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbOKOnly + vbInformation, "No internet connection")
            End If 'internet connection check
        Catch ex As Exception
            ' Any failure leaves an empty dtques, so functoret_quesdetformat's loop does nothing
            ' for this question.
            dtques = New DataTable()
        End Try

    End Sub
    ''' <summary>
    ''' Fetches Preview.xml from the same per-user directory as the other files, but stores it in
    ''' the application folder itself rather than the exam folder. The old copy is deleted first so
    ''' a failed download is not mistaken for fresh data.
    ''' </summary>
    Private Sub procto_download_quesdetfile()
        Dim ftppath As String
        Dim strfilename As String = ""
        Dim newFile As String = ""
        Dim strexamconfdirname As String

        ftppath = gserverurl
        strexamconfdirname = ""
        If gstrmode = "1" Then
            'candidate mode
            strexamconfdirname = "User" & gstrcandid + "_" + gfoldername
        ElseIf gstrmode = "2" Then
            strexamconfdirname = "User" + gstradminid + "_" + gfoldername
        End If
        strfilename = ftppath + "/" + strexamconfdirname + "/Preview.xml"
        newFile = App_path() & "\" & "Preview.xml"
        Dim strexamimgname As String = App_path() & "/"
        If checkfor_fileexists(newFile) = True Then
            'delete file if exists
            procto_delete_file(newFile)
        End If
        If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then

            GetFile(strfilename, newFile)
            procto_read_from_questionxmlfile()

        End If
    End Sub
    ''' <summary>
    ''' Loads the first table of Preview.xml into dtques, leaving an empty table when the file is
    ''' absent.
    ''' </summary>
    Private Sub procto_read_from_questionxmlfile()
        Dim xmlDoc As DataSet = New DataSet()
        dtques = New DataTable()
        dtques.Rows.Clear()
        If File.Exists(App_path() & "\" & "Preview.xml") = True Then
            xmlDoc.ReadXml(App_path() & "\" & "Preview.xml")
            dtques = xmlDoc.Tables(0)
        End If
    End Sub
    ''' <summary>
    ''' Fetches and reads Questions.csv for the exam, then compares each question's text against
    ''' every other question with a different QId; HT texts are converted to plain text first. It
    ''' returns True at the first match, otherwise the default False. For example, QId 1 "What is
    ''' x?" and QId 2 "what is X?" match because the comparison ignores case.
    ''' </summary>
    Public Function check_duplicate_PPEquesexists(ByVal strexamname As String) As Boolean
        Dim dtquestions As DataTable
        fetch_quscsvfile(strexamname)
        dtquestions = get_quesfrom_csv()
        Dim value As String = ""
        Dim strques As String
        Dim strqtype As String
        Dim inttempqid As Integer

        For Each row As DataRow In dtquestions.Rows
            value = IIf(IsDBNull(row("QId")) = True, "NA", row("QId"))
            inttempqid = CInt(value)

            strqtype = IIf(IsDBNull(row("QType")) = True, "NA", row("QType"))
            strques = IIf(IsDBNull(row("QName")) = True, "NA", row("QName"))
            If strqtype = "HT" Then
                strques = modexportexam.HTMLToText(strques)
            End If
            If checkquesmatches(dtquestions, strques, inttempqid) = True Then
                check_duplicate_PPEquesexists = True
                Exit For
            End If
        Next

    End Function
    ''' <summary>
    ''' POSTs op 1 with the user id and exam name to AuthorImportExport.php, reads the reply without
    ''' examining it, then downloads Questions.csv. The id is the candidate id in mode "1" and the
    ''' admin id in mode "2", and otherwise empty. With no network it shows a message and returns
    ''' without downloading.
    ''' </summary>
    Friend Sub fetch_quscsvfile(ByVal strexname As String)
        Dim candid As String = ""
        Dim respdata As String
        If gstrmode = "1" Then
            candid = gstrcandid
        ElseIf gstrmode = "2" Then
            candid = gstradminid
        End If


        Dim operationid As String = "1"

        Try

            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                'STEP 1: Create a HttpWebrequest
                'URL to target
                Dim newUri = New Uri(gserverurl + "/" + "AuthorImportExport.php")

                ' Create a new request to the mentioned URL.
                Dim request As Net.HttpWebRequest = Net.WebRequest.Create(newUri)
                respdata = ""
                'op : operation 
                'examname : examname where questions need to be updated

                respdata = "&op=" + operationid + "&candidateid=" & candid & "&examname=" & strexname

                ' Encode the string into bytes with UTF8
                Dim data As Byte() = Text.Encoding.UTF8.GetBytes(respdata)
                'change the type to POST
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim reqStream As IO.Stream = request.GetRequestStream()

                ' Write the data
                reqStream.Write(data, 0, data.Length)
                reqStream.Close()

                ' Send the request to the server
                Dim response As Net.WebResponse = request.GetResponse()
                ' Get the stream containing content returned by the server.
                reqStream = response.GetResponseStream()
                ' Open the stream using a StreamReader for easy access.
                Dim responsereader As New IO.StreamReader(reqStream)

                ' Read the content.
                Dim responseFromServer As String = responsereader.ReadToEnd()

                responsereader.Close()
                reqStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbOKOnly + vbInformation, "No internet connection")
                Exit Sub
            End If 'internet connection check
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs after a successful request and also after a caught exception, so an older server
        ' copy may still be fetched.
        procto_download_quescsvfiles(strexname)
    End Sub
    ''' <summary>
    ''' Stores Questions.csv in the application folder, deleting any earlier copy first so
    ''' get_quesfrom_csv does not read stale data after a failed download.
    ''' </summary>
    Private Sub procto_download_quescsvfiles(ByVal strexname As String)
        Dim ftppath As String
        Dim strfilename As String = ""
        Dim newFile As String = ""
        Dim strexamconfdirname As String

        ftppath = gserverurl
        strexamconfdirname = ""
        If gstrmode = "1" Then
            'candidate mode
            strexamconfdirname = "User" & gstrcandid + "_" + strexname
        ElseIf gstrmode = "2" Then
            strexamconfdirname = "User" + gstradminid + "_" + strexname
        End If
        strfilename = ftppath + "/" + strexamconfdirname + "/Questions.csv"
        newFile = App_path() & "\" & "Questions.csv"
        If checkfor_fileexists(newFile) = True Then
            'delete file if exists
            procto_delete_file(newFile)
        End If
        If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(strfilename, newFile)
        End If
    End Sub
    ''' <summary>
    ''' Reads Questions.csv through the Jet text driver: the directory is the data source, the file
    ''' name is the table, and HDR=YES takes column names from the first line. The Jet 4.0 provider
    ''' is available only to 32-bit processes. Fill opens and closes the connection itself.
    ''' </summary>
    Friend Function get_quesfrom_csv() As DataTable
        Dim dtnewques As New DataTable
        Dim excelconnString As String
        Dim ftpfile As String = App_path() & "\" & "Questions.csv"
        Dim fullPath As String = IO.Path.GetFullPath(ftpfile)
        Dim fileName As String = IO.Path.GetFileName(fullPath)
        Dim directoryName As String = IO.Path.GetDirectoryName(fullPath)


        excelconnString = "Provider=Microsoft.jet.OLEDB.4.0;Data Source=" & """" & directoryName & "\" & """" & ";Extended Properties=" & """" & "text;HDR=YES;FMT=Delimited" & """"
        'Create the connection object
        Dim strquery As String = "SELECT * FROM [" & fileName & "]"

        'Create the data adapter object
        Dim sdlfilterdta As New OleDbDataAdapter(strquery, excelconnString)

        'Fill the dataset
        sdlfilterdta.Fill(dtnewques)
        'Release the objects
        sdlfilterdta.Dispose()


        get_quesfrom_csv = dtnewques
    End Function
    ''' <summary>
    ''' This dtques parameter hides the module field of the same name. Rows with the same QId are
    ''' skipped so a question never matches itself, and a null QId counts as 0.
    ''' </summary>
    Private Function checkquesmatches(ByVal dtques As DataTable, ByVal strques As String, ByVal inttempqid As Integer) As Boolean
        Dim value As String
        Dim strfeedbackques As String
        Dim strqtype As String
        Dim qid As Integer
        strfeedbackques = ""
        For Each row As DataRow In dtques.Rows

            value = IIf(IsDBNull(row("QId")) = True, "0", row("QId"))
            qid = CInt(value)
            If inttempqid <> qid Then

                strfeedbackques = IIf(IsDBNull(row("QName")) = True, "NA", row("QName"))
                strqtype = IIf(IsDBNull(row("QType")) = True, "NA", row("QType"))

                If strqtype = "HT" Then
                    strfeedbackques = modexportexam.HTMLToText(strfeedbackques)
                End If


                If strques.Equals(strfeedbackques, StringComparison.OrdinalIgnoreCase) Then
                    checkquesmatches = True
                    Exit For
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns True only when exampapersecconf.xml, exampapersecbitconf.xml and exampaperconf.xml
    ''' all exist in the user's FTP directory. They are checked in that order, and checking stops at
    ''' the first one missing, leaving the default False.
    ''' </summary>
    Public Function check_paperconfigfileexists() As Boolean

        Dim ftppath As String
        Dim strexamconfdirname As String = ""

        ftppath = modexportexam.functoretfinalftppath()

        'candidate mode
        If gstrmode = "1" Then
            strexamconfdirname = "User" & gstrcandid + "_" + gfoldername
        ElseIf gstrmode = "2" Then
            strexamconfdirname = "User" + gstradminid + "_" + gfoldername
        End If
        If CheckIfFtpFileExists(ftppath + "/" + strexamconfdirname + "/exampapersecconf.xml") = True Then
            If CheckIfFtpFileExists(ftppath + "/" + strexamconfdirname + "/exampapersecbitconf.xml") = True Then
                If CheckIfFtpFileExists(ftppath + "/" + strexamconfdirname + "/exampaperconf.xml") = True Then
                    check_paperconfigfileexists = True
                Else
                    check_paperconfigfileexists = False
                End If
            Else
                check_paperconfigfileexists = False
            End If
        End If

    End Function
    ''' <summary>
    ''' Sends an FTP SIZE request with the stored credentials; a reply means the file exists. A
    ''' WebException with no response, file unavailable or not logged in gives False, and other FTP
    ''' status codes also leave the default False. Exceptions other than WebException pass to the
    ''' caller.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        Dim retval As Boolean
        Dim ftploginattempt As Integer = 0
        Dim blnftploginneeded As Boolean = False
        modexportexam.checkfor_ftploginfile()
        If blnftploginneeded = True Then
            Dim objftplog As New frmftplogin
            objftplog.ShowDialog()
            blnftploginneeded = False
            ftploginattempt += 1
        End If

        'set the security protocol
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
        Dim request As System.Net.FtpWebRequest
        request = System.Net.FtpWebRequest.Create(fileUri)
        request.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
        request.Method = System.Net.WebRequestMethods.Ftp.GetFileSize

        Try
            Dim response As System.Net.FtpWebResponse = CType(request.GetResponse(), System.Net.FtpWebResponse)
            response.Close()
            retval = True
        Catch ex As System.Net.WebException
            Dim errresponse As System.Net.FtpWebResponse = CType(ex.Response, System.Net.FtpWebResponse)
            If errresponse Is Nothing Then
                retval = False
            ElseIf errresponse.StatusCode = System.Net.FtpStatusCode.ActionNotTakenFileUnavailable Then
                retval = False
            ElseIf errresponse.StatusCode = System.Net.FtpStatusCode.NotLoggedIn Then
                retval = False
            End If
            If errresponse IsNot Nothing Then errresponse.Close()
        End Try
        Return retval
    End Function
    ''' <summary>
    ''' Appends today's date as dd-MM-yy to the global gstrexamfoldername, so each call adds another
    ''' suffix. Writes one name line to ppe.enc. A new file gets &lt;name&gt;_v&lt;expversnum&gt;.
    ''' An existing file gets the first three '_' parts of its previous line plus the new version,
    ''' so A_B_C_v1 becomes A_B_C_v&lt;expversnum&gt;.
    ''' </summary>
    Public Sub create_textfile_forPPEexamenc(ByVal strfoldername As String)

        Dim strsysdateonly As String
        strsysdateonly = Format(Date.Now, "dd-MM-yy")
        gstrexamfoldername = gstrexamfoldername + "_" + strsysdateonly
        Dim stringexamname As String = ""
        ' The previous name is read before the file is emptied, because the existing-file branch
        ' truncates it.
        Dim lstrprevexamname As String = proctoreadfromfile(strfoldername)
        Dim strexamfolderpath As String = App_path() & "\" & strfoldername
        Dim enctextfile As String = strexamfolderpath + "\ppe.enc"
        Dim objwrite As StreamWriter
        If Not System.IO.File.Exists(enctextfile) Then
            'create the file
            System.IO.File.Create(enctextfile).Dispose()
            objwrite = New StreamWriter(enctextfile, True)
            stringexamname = gstrexamfoldername + "_" + "v" & expversnum
            objwrite.WriteLine(stringexamname)
            objwrite.Close()
        Else
            System.IO.File.WriteAllText(enctextfile, "")
            objwrite = New StreamWriter(enctextfile, True)
            Dim expnamearr As String()
            expnamearr = Split(lstrprevexamname, "_", , CompareMethod.Binary)
            ' With a single part, stringexamname stays "" and an empty line is written.
            If UBound(expnamearr) > 0 Then

                stringexamname = expnamearr(0) & "_" & expnamearr(1) & "_" & expnamearr(2) & "_v" & expversnum
            End If
            objwrite.WriteLine(stringexamname)
            objwrite.Close()
        End If


    End Sub
    ''' <summary>
    ''' Returns ppe.enc's text with CRs and all spaces removed; a trailing LF remains. It returns
    ''' Nothing when the file is missing or empty, because the function value is never assigned
    ''' then.
    ''' </summary>
    Private Function proctoreadfromfile(ByVal strfoldername As String) As String
        Dim filetext As String = ""
        Dim strexpfile As String = ""
        strexpfile = App_path() & "\" & strfoldername
        Dim enctextfile As String = strexpfile + "\ppe.enc"
        Dim fullPath As String = Path.Combine(strexpfile, Path.GetFileName(enctextfile))
        If System.IO.File.Exists(fullPath) Then
            filetext = File.ReadAllText(fullPath)
        End If
        If filetext <> "" Then
            filetext = Replace(filetext, vbCr, "")
            filetext = filetext.Replace(" ", "")
            filetext = Trim_spaces(filetext)
            proctoreadfromfile = filetext

        End If

    End Function
    ''' <summary>
    ''' Collapses runs of spaces to one by splitting on single spaces and dropping empty pieces
    ''' after the first: "a  b" becomes "a b" and " a b" stays " a b". An empty input returns
    ''' Nothing.
    ''' </summary>
    Private Function Trim_spaces(ByVal query As String) As String
        Dim sptterm As String()
        Dim finalstring As String
        If query <> "" Then
            sptterm = Split(query, " ", , CompareMethod.Binary)
            finalstring = sptterm(0)
            For incr As Integer = 1 To UBound(sptterm)
                If sptterm(incr) <> "" Then
                    finalstring = finalstring & " " & sptterm(incr)
                End If
            Next
            Trim_spaces = finalstring
        End If
    End Function
    ''' <summary>
    ''' Replaces ppepass.enc's contents with the base64 form of exportpass. The global itself is
    ''' overwritten with the encoded value, so a second call encodes it again.
    ''' </summary>
    Public Sub create_textfile_PPE_exportpass(ByVal strfoldername As String)
        Dim strexpfile As String = App_path() & "\" & strfoldername

        Dim enctextfile As String = strexpfile + "\ppepass.enc"
        If Not System.IO.File.Exists(enctextfile) Then
            'create the file
            System.IO.File.Create(enctextfile).Dispose()

        Else
            System.IO.File.WriteAllText(enctextfile, "")
        End If
        Dim objstor As New StreamWriter(enctextfile, True)
        'encode the string and write it here
        exportpass = modexportexam.base64Encode(exportpass)

        objstor.WriteLine(exportpass)
        objstor.Close()

    End Sub
    ''' <summary>
    ''' Returns True only when every character has code 48 to 57, the ASCII digits. It checks by
    ''' taking the first character and then dropping it each pass. "123" gives True, while "12a" and
    ''' "-1" give False. An empty string gives False because the loop never runs.
    ''' </summary>
    Public Function condtocheck_numeric(ByVal cmdval As String) As Boolean
        Dim lstrval As String
        Dim intcharcode As Integer
        Dim strfirstchar As String
        Dim blnnumeric As Boolean = False
        lstrval = cmdval
        For i As Integer = 1 To Len(cmdval)
            strfirstchar = Microsoft.VisualBasic.Left(lstrval, 1)
            intcharcode = Asc(strfirstchar)
            If intcharcode >= 48 And intcharcode <= 57 Then
                blnnumeric = True
            Else
                blnnumeric = False
                Exit For
            End If
            lstrval = Right(lstrval, Len(lstrval) - 1)
        Next
        condtocheck_numeric = blnnumeric

    End Function
End Module

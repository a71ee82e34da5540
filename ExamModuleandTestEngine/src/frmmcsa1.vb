Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Net.NetworkInformation

Public Class frmmcsa1
    ''' <summary>
    ''' Image file names picked out of editor HTML, waiting for FTP upload after a save. The last
    ''' slot is always a spare: a new name is written into it, then the array grows by one. That is
    ''' why the upload loop stops at UBound - 1.
    ''' </summary>
    Dim strtmpimgfiles() As String
    ''' <summary>
    ''' Raw "#"-separated list of question ids as returned by fetchtotnumofques. insertqidtable
    ''' turns it into gstrqids.
    ''' </summary>
    Dim strtmpquesids As String
    ''' <summary>
    ''' 1-based position of the displayed question within gstrqids. This is the number before the
    ''' "#" in each entry, not the qid itself. Navigation moves it by one, and lookups match against
    ''' it.
    ''' </summary>
    Dim curqind As Short
    Dim strtmpques() As String
    ''' <summary>
    ''' Raw reply from the last question-fetch request. The reply code is also acted on directly in
    ''' proto_sendqid_toserver.
    ''' </summary>
    Dim strquesdet As String
    ''' <summary>
    ''' Entered-by value from the loaded question row. It is either "Admin#id" / "Author#id", or
    ''' plain text such as "NA". displayques_enterandeditedby resolves it to a name for the label.
    ''' </summary>
    Dim strenteredby As String = ""
    Dim streditedby As String = ""
    ''' <summary>
    ''' Filled by fetch_adminnameforid with the server reply. It is set to "No Record Found" when
    ''' the request throws.
    ''' </summary>
    Dim stradminname As String
    ''' <summary>
    ''' Filled by fetch_authnameforid the same way as stradminname.
    ''' </summary>
    Dim strauthname As String
    ''' <summary>
    ''' Outcome of the most recent FTP upload: "" after success, or the WebException message after a
    ''' failure. Save methods reset it before sending, then read it after their uploads to choose
    ''' the message shown.
    ''' </summary>
    Dim strexmessage As String = ""
    ''' <summary>
    ''' Copy of curqind taken during Previous/Next. butnext_Click uses it to step back one position
    ''' when it runs past the last question.
    ''' </summary>
    Dim IntPrevQuestionId As Short
    ''' <summary>
    ''' Local question table whose columns come from create_datatable. It is used by the XML
    ''' helpers, which write exampaperqus.xml in the application folder.
    ''' </summary>
    Dim dtqus As DataTable
    ''' <summary>
    ''' Rows loaded from the downloaded Question.xml. PopulatequestionandAnswer copies its fields
    ''' into the form. It is recreated empty at the start of each fetch, so a failed fetch leaves it
    ''' with no rows.
    ''' </summary>
    Dim dtques As DataTable
    ''' <summary>
    ''' When the user closes the form, the author paper form is opened and this form disposed.
    ''' Me.Close calls elsewhere in this class also arrive here with UserClosing, so they take the
    ''' same path. Other close reasons just let the close proceed.
    ''' </summary>
    Private Sub frmmcsa1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim blncancel As Boolean = e.Cancel
        Dim reason As CloseReason = e.CloseReason
        Select Case reason
            Case CloseReason.UserClosing
                Dim frmform As New frmauthorpenpaper
                frmform.Show()
                Me.Dispose()
                ' Writes back the Cancel value read on entry, so the close itself is left
                ' unchanged.
                e.Cancel = blncancel
        End Select
    End Sub
    ''' <summary>
    ''' Sets up the form for the mode in gstrevent: "e" edit, "a" add, "I" insert, or "r".
    ''' Categories are fetched before any question is shown, so the category combo already has its
    ''' items when a loaded question sets its text.
    ''' </summary>
    Private Sub frmmcsa1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' gstrqids starts as a single empty slot. insertqidtable refills it as "position#qid"
        ' entries followed by one spare slot.
        ReDim gstrqids(0)
        ReDim strtmpimgfiles(0)
        lblenteredby.Visible = False
        lbleditedby.Visible = False
        cboscore.SelectedIndex = 0
        Dim strds As String
        strds = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strds
        ' fill_category selects the first category. That fires cbocategory_SelectedIndexChanged,
        ' so subcategories are also requested here.
        fetch_category_details_fromserver()
        If gstrevent = "e" Then 'for edit
            ' Edit: build the position/qid table from the server, then point curqind and gintqid
            ' at the first entry. Previous is disabled because there is nothing before position 1.
            insertqidtable()
            fetchqidandindex()
            lblqid.Text = gintqid
            butprevious.Enabled = False
            lblenteredby.Visible = True
            lbleditedby.Visible = True
            PopulatequestionandAnswer()
            txtquestion.SelectionStart = 0
        ElseIf gstrevent = "a" Then 'for add mode
            insertqidtable()
            ' Add: point at the last listed question, then ask the server for the qid the new
            ' question will get.
            fetchqidandindex_foraddandinsert()
            clearcontrols()
            lblqid.Text = fetch_newqidfromserver()
            ' Focus is only moved when the box can take it.
            If txtquestion.Visible = True And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If
        ElseIf gstrevent = "I" Then 'for insert mode
            ' Insert: the qid already held in gintqid is shown. gstrqids is not rebuilt in this
            ' mode.
            clearcontrols()
            lblqid.Text = gintqid
            If txtquestion.Visible = True And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If
        ElseIf gstrevent = "r" Then
            ' "r" shows gintqid without building gstrqids. visibilityofcontrols then hides
            ' Previous/Next and disables Find for this mode.
            lblqid.Text = gintqid
            lblenteredby.Visible = True
            lbleditedby.Visible = True
            PopulatequestionandAnswer()
        End If
        visibilityofcontrols()
        ' In add and insert modes the category and score combos are reset to their first items.
        ' Edit and "r" keep the values taken from the loaded question.
        If gstrevent <> "e" And gstrevent <> "r" Then
            cbocategory.SelectedIndex = 0
            cboscore.SelectedIndex = 0
        End If
    End Sub
    Private Sub read_from_xmlfile()
    End Sub
    ''' <summary>
    ''' Computes the next free qid from dtqus: the largest qid found plus one, counting from 0.
    ''' Example: qids 3, 7 and 5 give 8; an empty table gives 1. dtqus must have been created first,
    ''' or the loop throws.
    ''' </summary>
    Private Sub get_maxqid()
        Dim minValue As Integer
        Dim maxValue As Integer
        Dim intqid As Integer
        minValue = 0
        maxValue = 0
        For Each row As DataRow In dtqus.Rows
            intqid = CInt(row.Item("qid"))
            minValue = Math.Min(minValue, intqid)
            maxValue = Math.Max(maxValue, intqid)
        Next row
        maxValue = maxValue + 1
        lblqid.Text = maxValue
        curqind = maxValue
    End Sub
    ''' <summary>
    ''' Shows the first row of dtqus in the form and makes its qid the current position. With no
    ''' rows nothing changes.
    ''' </summary>
    Private Sub populate_quesdet()
        If dtqus.Rows.Count > 0 Then
            Dim row As DataRow = dtqus.Rows(0)
            lblqid.Text = Convert.ToInt32(row("qid"))
            curqind = Convert.ToInt32(row("qid"))
            txtquestion.Text = row("qname").ToString()
            txtExpln.Text = row("explanation").ToString()
            cboscore.Text = Convert.ToInt32(row("score"))
            cbocategory.Text = row("category").ToString()
        End If
    End Sub
    ''' <summary>
    ''' Asks AuthorExamOperations.php (op 6) for the qid a new question will get. The reply body is
    ''' returned as text. An exception is swallowed and returns "". With no network a message is
    ''' shown and the function returns Nothing, which shows as an empty label.
    ''' </summary>
    Private Function fetch_newqidfromserver() As String
        Dim stroperation As String = "6" 'to check for already answe
        Dim strenteredpass As String = ""
        Try
            ' This test only sees whether any network interface is up. An unreachable server still
            ' ends in the Catch.
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/AuthorExamOperations.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                ' The body begins with "&". Candidate id, exam folder and mode are appended
                ' without URL encoding, unlike the free-text fields in the save methods.
                StrYPosted = "&op=" + stroperation + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&as=" + gstrmode
                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                ' GetResponse throws on HTTP error codes as well as on connection failures. Both
                ' end in the Catch.
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()

                strenteredpass = data

                reader.Close()
                writeStream.Close()
                res.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

        End Try
        fetch_newqidfromserver = strenteredpass
    End Function
    ''' <summary>
    ''' Points curqind and gintqid at the last real entry of gstrqids. The trailing spare slot makes
    ''' that UBound - 1. Example: {"1#12","2#15",""} gives UBound 2, entry "2#15", curqind 2 and
    ''' gintqid 15. With only the spare slot nothing changes.
    ''' </summary>
    Private Sub fetchqidandindex_foraddandinsert()
        Dim strvalues() As String
        Dim intqid As Short
        Dim strtmpval As String
        Dim intind As Integer = 0

        If UBound(gstrqids) > 0 Then
            intind = UBound(gstrqids) - 1
            strtmpval = gstrqids(intind)
            strvalues = Strings.Split(strtmpval, "#")
            ' The qid part is converted to Short by implicit conversion. A non-numeric or
            ' out-of-range value throws here.
            intqid = strvalues(1)
            curqind = strvalues(0)
            gintqid = intqid
        End If
    End Sub
    ''' <summary>
    ''' Empties text boxes placed directly in TableLayoutPanel5, then puts the placeholder prompts
    ''' in the question and explanation boxes. validatedata and the save methods compare against
    ''' these exact prompt strings, so changing them here means changing them there too.
    ''' </summary>
    Private Sub clearcontrols()
        Dim ctl As Control
        Dim txtbx As TextBox
        For Each ctl In TableLayoutPanel5.Controls
            If ctl.GetType Is GetType(TextBox) Then
                txtbx = ctl
                txtbx.Text = ""
            End If
        Next ctl
        txtquestion.Text = "Click here to add question"
        txtExpln.Text = "Click here to add explanation"
    End Sub
    ''' <summary>
    ''' Points curqind and gintqid at the first entry of gstrqids. Example: "1#12" gives curqind 1
    ''' and gintqid 12. It needs at least one real entry before the spare slot.
    ''' </summary>
    Private Sub fetchqidandindex()
        Dim strvalues() As String
        Dim intqid As Short
        Dim strtmpval As String
        If UBound(gstrqids) > 0 Then
            strtmpval = gstrqids(0)
            strvalues = Strings.Split(strtmpval, "#")
            intqid = strvalues(1)
            curqind = strvalues(0)
            gintqid = intqid
        End If
    End Sub
    ''' <summary>
    ''' Loads question gintqid into the form. proto_sendqid_toserver refills dtques, from the
    ''' downloaded Question.xml when the server replies "4". Each row's fields are then copied into
    ''' the controls, and referenced images are downloaded. With no rows only the cleared controls
    ''' and the qid label change.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        ReDim strtmpques(0)
        Dim intqid As Integer
        Dim strtype As String = ""
        intqid = gintqid
        Dim subcattext = ""
        ' The Integer is passed to a Short parameter. Qids above the Short range throw here.
        proto_sendqid_toserver(intqid)
        Dim intgrade As Integer
        Dim strcatid As String = ""
        ' Controls are cleared after the fetch, so any message boxes from the fetch appear while
        ' the old question is still shown.
        clearcontrols()
        For Each row As DataRow In dtques.Rows
            txtquestion.Text = row("QName")

            ' Images are looked for in the raw field text. functoret_imagefile collapses doubled
            ' quotes itself before parsing.
            functoret_imagefile(row("QName"))

            ' Stored text has doubled quotes, as produced by replace_doublequotes before saving.
            ' Collapsing them here restores what the author typed.
            txtquestion.Text = replace_doublequotes1(txtquestion.Text)
            strtype = row("QType")

            txtquestion.Tag = gintqid
            intgrade = Convert.ToInt32(row("Grade"))
            ' Grade values outside 1 to 10 leave the score combo as it was.
            populate_score_combo(intgrade)
            strcatid = row("CatName")
            cbocategory.Text = strcatid
            txtExpln.Text = row("Expln")
            functoret_imagefile(txtExpln.Text)
            txtExpln.Text = replace_doublequotes1(txtExpln.Text)
            subcattext = row("SubCatName")
            strenteredby = row("EnteredBy")
            streditedby = row("LastEditedBy")
            ' Empty or "NA" subcategories leave the subcategory combo as filled by the category
            ' selection.
            If subcattext <> "" And subcattext <> "NA" Then
                cbosubcategory.Text = subcattext
            End If
        Next
        lblqid.Text = gintqid
        displayques_enterandeditedby()
    End Sub

    ''' <summary>
    ''' Sets the score combo from a grade between 1 and 10. Any other value changes nothing. For 6
    ''' the selected index is set before the text.
    ''' </summary>
    Private Sub populate_score_combo(ByVal intscore As Integer)

        If intscore = 1 Then
            cboscore.Text = 1
        ElseIf intscore = 2 Then
            cboscore.Text = 2
        ElseIf intscore = 3 Then
            cboscore.Text = 3
        ElseIf intscore = 4 Then
            cboscore.Text = 4
        ElseIf intscore = 5 Then
            cboscore.Text = 5
        ElseIf intscore = 6 Then
            cboscore.SelectedIndex = 5
            cboscore.Text = 6
        ElseIf intscore = 7 Then
            cboscore.Text = 7
        ElseIf intscore = 8 Then
            cboscore.Text = 8
        ElseIf intscore = 9 Then
            cboscore.Text = 9
        ElseIf intscore = 10 Then
            cboscore.Text = 10
        End If
    End Sub

    ''' <summary>
    ''' Turns the stored entered-by and edited-by values into label text. "Admin#5" looks up admin
    ''' 5, and "Author#12" looks up author 12, each through a server request. A value without "#" is
    ''' shown as it is, with "NA" shown as "None". A first part other than Admin or Author leaves
    ''' the label unchanged.
    ''' </summary>
    Private Sub displayques_enterandeditedby()
        Dim strdet() As String
        Dim intadminid As Integer
        Dim strtext As String
        Dim intauthorid As Integer
        Dim streditdet() As String

        If strenteredby <> "" Then
            strdet = Strings.Split(strenteredby, "#")
            ' UBound above 0 means a "#" was present. "Author#12" splits into {"Author","12"}.
            If UBound(strdet) > 0 Then
                strtext = strdet(0)
                If strtext = "Admin" Then
                    ' The id text is converted implicitly. A non-numeric id throws
                    ' InvalidCastException out of this method.
                    intadminid = strdet(1)
                    fetch_adminnameforid(intadminid)
                    ' "No Record Found" is set by the lookup's Catch. It is shown as "None".
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " & stradminname
                ElseIf strtext = "Author" Then
                    intauthorid = strdet(1)
                    fetch_authnameforid(intauthorid)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " & strauthname
                End If
            Else
                If strenteredby = "NA" Then
                    strenteredby = "None"
                End If
                lblenteredby.Text = "Entered By: " & strenteredby
            End If
        End If

        ' Same decoding for the last editor. Admin editors get the "Last Edited By:" prefix; the
        ' other branches use "Edited By:".
        If streditedby <> "" Then
            streditdet = Strings.Split(streditedby, "#")
            If UBound(streditdet) > 0 Then
                strtext = streditdet(0)
                If strtext = "Admin" Then
                    intadminid = streditdet(1)
                    fetch_adminnameforid(intadminid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lbleditedby.Text = "Last Edited By: " & stradminname
                ElseIf strtext = "Author" Then
                    intauthorid = streditdet(1)
                    fetch_authnameforid(intauthorid)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lbleditedby.Text = "Edited By: " & strauthname
                End If
            Else
                If streditedby = "NA" Then
                    streditedby = "None"
                End If
                lbleditedby.Text = "Edited By: " & streditedby
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up an admin's display name (op 7 on AuthorCreatedb.php) and stores the reply body in
    ''' stradminname. An exception sets "No Record Found". With no network stradminname keeps its
    ''' previous value.
    ''' </summary>
    Private Sub fetch_adminnameforid(ByVal intadminid As Integer)
        Dim stroperation As String = "7" 'to check for already answe
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/AuthorCreatedb.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                StrYPosted = "&op=" + stroperation + "&adminid=" & intadminid
                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()

                stradminname = data

                reader.Close()
                writeStream.Close()
                res.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            stradminname = "No Record Found"
        End Try
    End Sub
    ''' <summary>
    ''' Looks up an author's display name (op 8 on AuthorCreatedb.php) into strauthname. It follows
    ''' the same failure rules as fetch_adminnameforid.
    ''' </summary>
    Private Sub fetch_authnameforid(ByVal intauthid As Integer)
        Dim stroperation As String = "8" 'to check for already answe
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/AuthorCreatedb.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                StrYPosted = "&op=" + stroperation + "&authorid=" & intauthid
                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()

                strauthname = data

                reader.Close()
                writeStream.Close()
                res.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strauthname = "No Record Found"
        End Try
    End Sub
    ''' <summary>
    ''' Requests question shcurqid (op 8 on PaperExamScripts.php). Reply "4" downloads Question.xml
    ''' into dtques, and "1", "2" and "3" are reported in message boxes. Any other reply, or an
    ''' exception (shown as a message), leaves dtques as the empty table created first.
    ''' </summary>
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Short)
        Dim stroperation As String = "8" 'protocol to fetch the q&a  and protocol to fetch from qid,traverse the answers tableanddownloadquestionnimage file
        ' dtques is replaced before the request, so no earlier question's rows can be shown by
        ' mistake.
        dtques = New DataTable
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/PaperExamScripts.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                StrYPosted = "&op=" + stroperation + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&startqid=" & shcurqid & "&as=" + gstrmode

                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()

                strquesdet = data
                reader.Close()
                res.Close()
                If data = "1" Then 'questionid not found
                    MsgBox("QId not found", MsgBoxStyle.Information, "Qid not found")
                    Exit Sub
                ElseIf data = "2" Then 'could not fetch catname
                    MsgBox("could not fetch category name", MsgBoxStyle.Information, "category")
                    Exit Sub
                ElseIf data = "3" Then 'answers not found
                    MsgBox("could not fetch answers", MsgBoxStyle.Information, "answer")
                    Exit Sub
                ElseIf data = "4" Then 'download images
                    ' "4" means the question file is ready on the server. It is downloaded and
                    ' parsed into dtques before returning.
                    procto_download_quesdetfile()
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds gstrqids as "position#qid" entries numbered from 1, with a trailing spare slot.
    ''' Example: reply "12#15#" splits into {"12","15",""} and gives {"1#12","2#15",""}. Empty
    ''' pieces are skipped. A reply with no "#" at all produces no entries.
    ''' </summary>
    Private Sub insertqidtable()
        ReDim gstrqids(0)
        fetchtotnumofques()
        Dim strtmpvals() As String
        Dim i As Integer
        ' shind starts at its default 0, so the first stored position is 1.
        Dim shind As Short
        strtmpvals = Strings.Split(strtmpquesids, "#")
        If UBound(strtmpvals) > 0 Then
            For i = 0 To UBound(strtmpvals)
                If strtmpvals(i) <> "" Then
                    shind = shind + 1
                    gstrqids(UBound(gstrqids)) = shind & "#" & strtmpvals(i)
                    ReDim Preserve gstrqids(UBound(gstrqids) + 1)
                End If
            Next

        End If
    End Sub
    ''' <summary>
    ''' Fetches the qid list for the exam and question type (op 9 on AuthorExamOperations.php) into
    ''' strtmpquesids. Reply "1" means none and stores "". An exception or no network leaves the
    ''' previous value in place.
    ''' </summary>
    Private Sub fetchtotnumofques()
        Dim stroperation As String = "9" 'protocol to fetchtotnumof questions 
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/AuthorExamOperations.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                StrYPosted = "&op=" + stroperation + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&qtype=" + gstrqtype + "&as=" + gstrmode
                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()

                strtmpquesids = data
                If data = "1" Then 'qids not found
                    strtmpquesids = ""
                    Exit Sub
                End If

                reader.Close()
                writeStream.Close()
                res.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub filllevel()
    End Sub
    ''' <summary>
    ''' Sets button visibility for the mode in gstrevent. Edit and "r" relabel Save as "&amp;Edit"
    ''' and offer Delete. Insert mode shows only the separate insert button and disables navigation.
    ''' "r" also hides navigation and Find.
    ''' </summary>
    Private Sub visibilityofcontrols()
        If gstrevent = "e" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
        ElseIf gstrevent = "a" Then
            butdelete.Visible = False
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
        ElseIf gstrevent = "I" Then
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            butprevious.Enabled = False
            butnext.Enabled = False
        ElseIf gstrevent = "r" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
            butnext.Visible = False
            butprevious.Visible = False
            butfind.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Requests the exam's category list (op 4 on AuthorExamOperations.php) and adds it to
    ''' cbocategory. Reply "1" shows a message and returns without filling. Items are appended, so
    ''' callers clear cbocategory before calling again.
    ''' </summary>
    Private Sub fetch_category_details_fromserver()
        Dim stroperation As String = "4" 'to fetch categories entered for a type of question
        Dim strcat As String = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/AuthorExamOperations.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                StrYPosted = "&op=" + stroperation + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&as=" + gstrmode
                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()

                strcat = data
                If data = "1" Then 'category not found
                    MsgBox("No categories found", MsgBoxStyle.Information, "no categories")
                    Exit Sub
                End If
                reader.Close()
                writeStream.Close()
                res.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' This is also reached after a swallowed exception. strcat is then "", and fill_category
        ' leaves the list as it is.
        fill_category(strcat)
    End Sub
    ''' <summary>
    ''' Adds "#"-separated names to cbocategory. When a "#" is present the last piece is treated as
    ''' the empty one after a trailing "#" and skipped. Example: "Math#Science#" adds Math and
    ''' Science; "Math" with no "#" adds Math. Selecting index 0 afterwards fires
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub fill_category(ByVal strcategory As String)
        Dim strcat() As String
        Dim intcnt As Integer = 0
        If strcategory <> "" Then
            strcat = Strings.Split(strcategory, "#")
            If UBound(strcat) > 0 Then
                For intcnt = 0 To UBound(strcat) - 1
                    cbocategory.Items.Add(strcat(intcnt))
                Next
            ElseIf UBound(strcat) = 0 Then
                cbocategory.Items.Add(strcat(0))
            End If
        End If

        If cbocategory.Items.Count > 0 Then
            cbocategory.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Downloads Question.xml from the server folder "User&lt;id&gt;_&lt;exam folder&gt;" into the
    ''' application folder, then parses it into dtques. Mode "1" uses the candidate id and mode "2"
    ''' the admin id. The old local copy is deleted first, so a failed download leaves no file and
    ''' dtques stays empty.
    ''' </summary>
    Private Sub procto_download_quesdetfile()
        Dim answerfilename As String = ""
        Dim AnscpylocCopyPath As String = ""
        Dim fname As String = ""
        Dim fpath As String = ""
        If gstrmode = "1" Then
            fname = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            fname = "User" & gstradminid & "_" & gfoldername
        End If
        answerfilename = gserverurl & "/" & fname & "/Question.xml"
        AnscpylocCopyPath = App_path() & "\Question.xml"
        fpath = App_path() & "/"

        ' GetFile opens with OpenOrCreate, which does not truncate. Deleting first keeps a longer
        ' earlier file from leaving stray bytes after the new content.
        If checkfor_fileexists(AnscpylocCopyPath) Then
            procto_delete_file(AnscpylocCopyPath)
        End If
        'download code
        If NetworkInterface.GetIsNetworkAvailable Then
            If GetFile(answerfilename, AnscpylocCopyPath) = True Then

                procto_read_from_questionxmlfile()
            Else
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the local Question.xml with DataSet.ReadXml and keeps its first table. Column names
    ''' therefore come from the XML elements: PopulatequestionandAnswer expects QName, QType, Grade,
    ''' CatName, Expln, SubCatName, EnteredBy and LastEditedBy. Without the file dtques stays an
    ''' empty table.
    ''' </summary>
    Private Sub procto_read_from_questionxmlfile()
        Dim dsaddress As New DataSet
        dtques = New DataTable
        dtques.Rows.Clear()
        If System.IO.File.Exists(App_path() & "\Question.xml") Then
            dsaddress.ReadXml(App_path() & "\Question.xml")
            dtques = dsaddress.Tables(0)
        End If
    End Sub
    ''' <summary>
    ''' True when the file is present, otherwise the Boolean default False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim FIleExists As Boolean

        If System.IO.File.Exists(strfname) Then
            FIleExists = True
        End If
        Return FIleExists
    End Function
    ''' <summary>
    ''' Deletes the file when present; a missing file is not an error.
    ''' </summary>
    Private Sub procto_delete_file(ByVal strfname As String)

        If System.IO.File.Exists(strfname) Then

            IO.File.Delete(strfname)

        Else

        End If

    End Sub
    ''' <summary>
    ''' Downloads filename over HTTP into newFile and reports success as True. Any exception,
    ''' including HTTP error codes raised by GetResponse, returns False. The body is read into one
    ''' fixed buffer and then written out in a single call.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ' Return True if the file was successfully downloaded.

        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12

        Dim request As HttpWebRequest = WebRequest.Create(filename)
        Try
            Dim response As HttpWebResponse = request.GetResponse
            Dim responseStream As Stream = response.GetResponseStream()
            ' The bound is inclusive, so the buffer holds 20,000,001 bytes. Content past that is
            ' not read.
            Dim bytes(20000000) As Byte
            Dim remaining As Integer = bytes.Length
            Dim pos As Integer = 0

            ' Download the file.
            While remaining > 0
                ' Read can return fewer bytes than asked. The loop keeps filling from pos until
                ' the stream returns 0 or the buffer is full.
                Dim amount As Integer = responseStream.Read(bytes, pos, remaining)
                If amount = 0 Then Exit While
                pos += amount
                remaining -= amount
            End While

            ' Create the output file.
            Dim fs As _
                New System.IO.FileStream(newFile, _
                    IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            fs.Write(bytes, 0, pos)

            ' Close the streams.
            responseStream.Close()
            fs.Close()

            Return True
        Catch ex As Exception

            Return False
        End Try
    End Function
    ''' <summary>
    ''' Finds image references in question or explanation HTML and downloads each image into the
    ''' application folder. For every case-insensitive "IMG" after the first character, the path is
    ''' taken from the quoted value after the next "SRC=". Paragraph tags are turned into spaces
    ''' first.
    ''' </summary>
    Private Sub functoret_imagefile(ByVal htmlstring As String)
        htmlstring = Trim(htmlstring)
        htmlstring = replace_doublequotes1(htmlstring)

        htmlstring = Replace(htmlstring, "<P>", " ")
        htmlstring = Replace(htmlstring, "</P>", " ")
        htmlstring = Replace(htmlstring, "<p>", " ")
        htmlstring = Replace(htmlstring, "</p>", " ")

        Dim strstr As String = htmlstring
        Dim parseStr As String = strstr
        Dim indMain As Integer
        Dim index As Integer
        Dim length As Integer
        Dim outStr As String = ""
        Dim srhstr As String = "IMG"

        srhstr = Regex.Escape(srhstr)
        ' Regex.Escape makes the pattern a literal. IgnoreCase lets it match "img" and "Img" too.
        For Each foundmatch As Match In Regex.Matches(strstr, srhstr, RegexOptions.IgnoreCase)
            If foundmatch.Index > 0 Then
                parseStr = strstr.Substring(foundmatch.Index)
                ' InStr is 1-based and CompareMethod.Text ignores case. Example: in `IMG
                ' src="a.png">` it returns 5.
                indMain = InStr(parseStr, "SRC", CompareMethod.Text)
                If indMain > 0 Then
                    ' The code assumes exactly `SRC="` with no spaces. With indMain 5, index 9
                    ' lies one past the opening quote in 1-based terms.
                    index = indMain + 4 'Reached the position where the path of the image starts
                    ' The search starts at the first path character, so it finds the closing
                    ' quote. In the example that is 14.
                    length = parseStr.IndexOf("""", index) 'Locating the immediate '"'
                    If length > -1 Then
                        ' Substring(8, 6) gives `"a.png`. Only the opening quote is included, and
                        ' it is stripped next to leave a.png.
                        outStr = parseStr.Substring(index - 1, length + 1 - index)
                        outStr = outStr.Replace("""", "")

                        proctodownload_examquesfiles(outStr)
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Doubles every double quote, so a"b becomes a""b. This is applied to question and explanation
    ''' text before it is sent to the server.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim srchstr As String = """" 'here single double quote is searching for double quotes inthe functioncall
        Dim replstr As String = """" & """"
        strtmpstring = Replace(strtmpstring, srchstr, replstr)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Reverses replace_doublequotes: a""b becomes a"b. It is used on text coming back from the
    ''' server or the editor file.
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim srchstr As String = """" & """"
        Dim replstr As String = """"
        strtmpstring = Replace(strtmpstring, srchstr, replstr)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Downloads one referenced image from the user's exam folder on the server into the
    ''' application folder. The local path must resolve inside the application folder, or nothing is
    ''' downloaded. Any existing copy is deleted first for the OpenOrCreate reason described in
    ''' GetFile.
    ''' </summary>
    Private Sub proctodownload_examquesfiles(ByVal strfname As String)
        Dim imagename As String = ""
        Dim imagepath As String = ""
        Dim sourcepath As String = ""
        Dim fname As String = ""
        If gstrmode = "1" Then
            fname = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            fname = "User" & gstradminid & "_" & gfoldername
        End If
        imagename = strfname
        sourcepath = gserverurl + "/" + fname + "/" + imagename
        ' Names such as "..\x.png" or an absolute path give Nothing and skip the download.
        imagepath = functoret_pathinfolder(App_path(), strfname)
        If imagepath Is Nothing Then
            Exit Sub
        End If
        If checkfor_fileexists(imagepath) Then
            procto_delete_file(imagepath)
        End If
        If NetworkInterface.GetIsNetworkAvailable Then
            GetFile(sourcepath, imagepath)
        End If
    End Sub
    ''' <summary>
    ''' Combines strbase and strname and returns the full path only when it stays inside strbase.
    ''' Otherwise, or when strname is empty or the path is invalid, it returns Nothing. Example:
    ''' base C:\App with "img\a.png" gives C:\App\img\a.png, but "..\a.png" resolves to C:\a.png and
    ''' gives Nothing.
    ''' </summary>
    Private Function functoret_pathinfolder(ByVal strbase As String, ByVal strname As String) As String
        Try
            If String.IsNullOrEmpty(strname) Then
                Return Nothing
            End If
            Dim basefull As String = Path.GetFullPath(If(String.IsNullOrEmpty(strbase), ".", strbase))
            ' The trailing separator keeps a sibling such as C:\App2 from passing the StartsWith
            ' test for C:\App.
            basefull = basefull.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            ' Path.Combine returns strname by itself when it is rooted. Such names then fail the
            ' prefix test unless they point into the base folder.
            Dim fullpath As String = Path.GetFullPath(Path.Combine(basefull, strname))
            If fullpath.StartsWith(basefull, StringComparison.OrdinalIgnoreCase) Then
                Return fullpath
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Save (shown as Edit in edit modes) validates first and then adds or updates according to
    ''' gstrevent.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click

        If validatedata() = False Then
            Exit Sub
        End If
        InsertUpdatetables()
    End Sub
    ''' <summary>
    ''' Checks, in order, that the question is neither empty nor the placeholder prompt, then that a
    ''' category is chosen. It stops at the first failure, shows a message and focuses that control.
    ''' </summary>
    Private Function validatedata() As Boolean
        validatedata = True
        If txtquestion.Text = "" Then
            MsgBox("Please Enter the Question", vbInformation, "Question")
            validatedata = False
            txtquestion.Focus()
        ElseIf txtquestion.Text = "Click here to add question" Then
            MsgBox("Please Enter the Question", vbInformation, "Question")
            validatedata = False
            txtquestion.Focus()
        ElseIf cbocategory.Text = "" Then
            MsgBox("select the category", vbInformation, "Category")
            validatedata = False
            cbocategory.Focus()

        Else
        End If
        Return validatedata
    End Function
    ''' <summary>
    ''' Add mode escapes the text, posts the new question, then resets the form for the next one: it
    ''' clears, reloads categories and asks for the next qid. Edit and "r" modes send an update for
    ''' gintqid instead.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Dim strques As String = ""
        Dim strexp As String
        Dim strexhibit As String = ""
        Dim strcat As String = ""
        Dim strsubcategory As String = ""
        strexmessage = ""
        Select Case gstrevent
            Case "a"
                'replacing single quote with double single quotes.....in expln and desc
                If txtExpln.Text = "" Then
                    strexp = "NA"
                ElseIf txtExpln.Text = "Click here to add explanation" Then
                    strexp = "NA"
                Else
                    ' Single quotes are doubled, then double quotes are doubled as in
                    ' replace_doublequotes. Example: It's "x" becomes It''s ""x"".
                    strexp = Replace(txtExpln.Text, "'", "''")
                    Dim srchstr As String = """" 'here single double quote is searching for double quotes inthe functioncall
                    Dim replstr As String = """" & """"
                    strexp = Replace(strexp, srchstr, replstr)

                End If
                'code ends here

                strques = Replace(txtquestion.Text, "'", "''")
                strques = replace_doublequotes(strques)

                strexhibit = "NA"
                strcat = cbocategory.Text
                strsubcategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

                save_question_detailsto_server(strques, strexhibit, strexp, strcat, strsubcategory)
                clearcontrols()
                ' Both combos are cleared before refetching, because fill_category appends.
                ' fill_category's first selection then refills the subcategories.
                cbocategory.Items.Clear()
                cbosubcategory.Items.Clear()
                fetch_category_details_fromserver()
                lblqid.Text = fetch_newqidfromserver()
                Dim intqid As Integer
                ' The new qid text is converted implicitly. A non-numeric server reply throws
                ' here.
                intqid = lblqid.Text
                ' When gblndefserv is True, a new qid above 1000 ends the session with a message.
                ' Close goes through FormClosing and opens the author paper form.
                If gblndefserv = True Then
                    If intqid > 1000 Then
                        MsgBox("Standard edition allows to add upto 1000 questions only")
                        Me.Close()
                    End If
                End If
            Case "e", "r"
                procto_update_questions()
        End Select
    End Sub
    Private Function fetchdifflevel() As String

    End Function
    ''' <summary>
    ''' Posts a new question (op 4 on PaperExamScripts.php). Question, category, explanation and
    ''' subcategory are URL-encoded. Reply "3" means stored, after which the exhibit (unless "NA")
    ''' and the collected images are uploaded. "1" and "2" are failure messages, and any other reply
    ''' shows nothing.
    ''' </summary>
    Private Sub save_question_detailsto_server(ByVal strques As String, ByVal strexhibitpath As String, ByVal strexpln As String, _
                                        ByVal strcat As String, ByVal strsubcategory As String)
        Dim strsubqtype As String
        Dim dlevel As String
        Dim operation As String = "4"
        ' The grade is sent as the score combo's text.
        Dim strmarks As String = cboscore.Text
        strsubqtype = "NA"
        dlevel = "NA"
        strexmessage = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/PaperExamScripts.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                StrYPosted = "as=" + gstrmode + "&op=" + operation + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&qname=" + WebUtility.UrlEncode(strques) + "&qtype=" + gstrqtype + "&subqtype=" + strsubqtype + "&dlevel=" + dlevel + "&exhibit=" + strexhibitpath + "&grade=" + strmarks + "&catid=" + WebUtility.UrlEncode(strcat) + "&expln=" + WebUtility.UrlEncode(strexpln) + "&subcatid=" + WebUtility.UrlEncode(strsubcategory)

                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()
                reader.Close()
                res.Close()
                If data = "1" Then
                    MsgBox("Could not enter question", MsgBoxStyle.Information, "insert question")
                    Exit Sub
                ElseIf data = "2" Then
                    MsgBox("Could not enter one of the answer option", MsgBoxStyle.Information, "insert question")
                    Exit Sub
                ElseIf data = "3" Then
                    If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                        upload_exhibit_toftpserver(strexhibitpath)
                    End If
                    ' Uploads run only after the server confirms the row. A failed upload
                    ' therefore leaves the question saved, and the message says so.
                    procto_upload_imagefiles()
                    If strexmessage = "" Then
                        MsgBox("Question added successfully")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check your ftp login", MsgBoxStyle.Information, "upload image failure")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If


                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Uploads every collected image name by FTP. The loop stops at UBound - 1 to skip the spare
    ''' slot. Each upload sets strexmessage afresh, so after the loop it holds the outcome of the
    ''' last file uploaded.
    ''' </summary>
    Private Sub procto_upload_imagefiles()
        Dim cnt As Integer
        Dim strval As String = ""
        If UBound(strtmpimgfiles) > 0 Then
            For cnt = 0 To UBound(strtmpimgfiles) - 1
                strval = strtmpimgfiles(cnt)
                If strval <> "" Then
                    upload_exhibit_toftpserver(strval)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Uploads a file from the application folder to &lt;FTP path&gt;/User&lt;id&gt;_&lt;exam
    ''' folder&gt;/&lt;name&gt; with the global FTP credentials. On a not-logged-in reply it shows
    ''' the FTP login dialog and retries through regetloc.
    ''' </summary>
    Private Sub upload_exhibit_toftpserver(ByVal strexhibitpath As String)
        Dim exhibitfpath As String
        Dim scpylocCopypath As String
        Dim intcnt As Integer = 0
        Dim blnattempt As Boolean = False
        checkfor_ftploginfile()   'to check for ftp login credentis there or not
' Retry target. blnattempt is True only when arriving from the Catch, so the dialog is not shown
' on the first pass.
regetloc:
        If blnattempt = True Then
            Dim frmftplogin As New frmftplogin
            frmftplogin.ShowDialog()
            blnattempt = False
            ' intcnt counts dialogs shown. Failures with intcnt 0, 1 and 2 each lead to a retry.
            ' The fourth failure reports "Login failed or canceled", so there are at most four
            ' upload attempts and three dialogs.
            intcnt = intcnt + 1

        End If
        Me.Cursor = Cursors.WaitCursor
        Dim chkftppath As String = functoretfinalftppath()
        Dim fname As String = ""
        If gstrmode = "1" Then
            fname = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            fname = "User" & gstradminid & "_" & gfoldername
        End If
        ' The local source and the remote name use the same relative name under different roots.
        scpylocCopypath = My.Application.Info.DirectoryPath & "\" & strexhibitpath

        exhibitfpath = strexhibitpath

        Try

            Dim data As Byte()
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12

            Dim request As System.Net.FtpWebRequest = CType(System.Net.FtpWebRequest.Create(chkftppath & "/" & fname & "/" & exhibitfpath), System.Net.FtpWebRequest)
            ' The credentials are built inside the retry loop, so each attempt uses the current
            ' global values.
            request.Credentials = New System.Net.NetworkCredential(gstrserusername.Normalize, gstrserpasswd.Normalize)

            request.Method = Net.WebRequestMethods.Ftp.UploadFile
            ' Read the file into a byte array.
            data = System.IO.File.ReadAllBytes(scpylocCopypath)

            ' Upload the file.
            Dim ftpStream As System.IO.Stream = request.GetRequestStream()

            ftpStream.Write(data, 0, data.Length)
            ftpStream.Close()
            ftpStream.Dispose()

            strexmessage = ""

            Me.Cursor = Cursors.Default


        Catch ex As System.Net.WebException
            strexmessage = ex.Message
            ' Only a not-logged-in FTP status retries. Other WebExceptions leave the message in
            ' strexmessage and return. Non-web exceptions, such as a missing local file, leave
            ' this method.
            If TypeOf ex.Response Is FtpWebResponse AndAlso CType(ex.Response, FtpWebResponse).StatusCode = FtpStatusCode.NotLoggedIn Then
                ' gblnftplogincancel stops retries once set.
                If intcnt < 3 And gblnftplogincancel = False Then
                    blnattempt = True


                    GoTo regetloc

                Else
                    MsgBox("Login failed or canceled")
                    ' The cancel flag is cleared so the next upload starts with retries allowed.
                    gblnftplogincancel = False
                    blnattempt = False
                    Me.Cursor = Cursors.Default

                    Exit Sub
                End If

            End If
        End Try

    End Sub
    ''' <summary>
    ''' Builds the edit-mode values the same way as add mode and sends them for gintqid. The
    ''' subcategory falls back to "NA" when blank.
    ''' </summary>
    Private Sub procto_update_questions()
        Dim difflevel As String

        Dim strques As String = ""
        Dim strexp As String
        Dim strexhibit As String = ""
        Dim strcat As String = ""
        Dim strsubcategory As String = ""
        Dim strdesc As String = ""
        strexmessage = ""
        difflevel = fetchdifflevel()

        strdesc = difflevel


        'replacing single quote with double single quotes....questions and  expln
        If txtExpln.Text = "" Then
            strexp = "NA"
        ElseIf txtExpln.Text = "Click here to add explanation" Then
            strexp = "NA"
        Else
            strexp = Replace(txtExpln.Text, "'", "''")
            strexp = replace_doublequotes(strexp)
        End If

        strques = Replace(txtquestion.Text, "'", "''")
        strques = replace_doublequotes(strques)
        strexhibit = "NA"
        strcat = cbocategory.Text
        strsubcategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

        update_quesdettoserver(strques, strexhibit, strexp, strcat, strsubcategory)

    End Sub
    ''' <summary>
    ''' Posts an update for question gintqid (op 9 on PaperExamScripts.php) with the same fields and
    ''' encoding as the add request. Reply "3" means updated and triggers the uploads. "1", "2" and
    ''' "4" are failure messages, and an exception is shown in a message box.
    ''' </summary>
    Private Sub update_quesdettoserver(ByVal strques As String, ByVal strexhibitpath As String, ByVal strexpln As String, _
                                        ByVal strcat As String, ByVal strsubcategory As String)
        Dim strsubqtype As String
        Dim dlevel As String
        Dim operation As String = "9"
        Dim strmarks As String = cboscore.Text
        strsubqtype = "NA"
        dlevel = "NA"
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/PaperExamScripts.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                StrYPosted = "as=" + gstrmode + "&op=" + operation + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&qname=" + WebUtility.UrlEncode(strques) + "&qtype=" + gstrqtype + "&subqtype=" + strsubqtype + "&dlevel=" + dlevel + "&exhibit=" + strexhibitpath + "&grade=" + strmarks + "&catid=" + WebUtility.UrlEncode(strcat) + "&expln=" + WebUtility.UrlEncode(strexpln) + "&startqid=" & gintqid & "&subcatid=" + WebUtility.UrlEncode(strsubcategory)

                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()
                reader.Close()
                res.Close()
                If data = "1" Then
                    MsgBox("Could not update question", MsgBoxStyle.Information, "update question")
                    Exit Sub
                ElseIf data = "2" Then
                    MsgBox("Could not enter one of the answer option", MsgBoxStyle.Information, "update question")
                    Exit Sub
                ElseIf data = "3" Then
                    If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                        upload_exhibit_toftpserver(strexhibitpath)
                    End If
                    procto_upload_imagefiles()
                    If strexmessage = "" Then
                        MsgBox("Updated successfully", MsgBoxStyle.Information, "update question")
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion updated could not upload image/audio/video file,please check your ftp login", MsgBoxStyle.Information, "upload failure")
                        Exit Sub

                    End If

                ElseIf data = "4" Then
                    MsgBox("Category not found")
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Posts a question to be placed at qid gintqid (op 14 on AuthorExamOperations.php). The fields
    ''' are the same as the add request. Replies and uploads follow the same pattern as the update
    ''' request, but an exception here is swallowed without a message.
    ''' </summary>
    Private Sub Insert_question_detailsto_server(ByVal strques As String, ByVal strexhibitpath As String, ByVal strexpln As String, _
                                        ByVal strcat As String, ByVal strsubcategory As String)
        Dim stroperation As String = "14"

        Dim dblgrade As String = cboscore.Text
        Dim strsubqtype As String = "NA"
        Dim strdlevel As String = "NA"
        strexmessage = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/AuthorExamOperations.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                StrYPosted = "as=" + gstrmode + "&op=" + stroperation + "&candidateid=" + gstrcandid + "&startqid=" & gintqid & "&examname=" + gfoldername + "&qname=" + WebUtility.UrlEncode(strques) + "&qtype=" + gstrqtype + "&exhibit=" + strexhibitpath + "&grade=" + dblgrade + "&catid=" + WebUtility.UrlEncode(strcat) + "&expln=" + WebUtility.UrlEncode(strexpln) + "&subcatid=" + WebUtility.UrlEncode(strsubcategory) + "&subqtype=" + strsubqtype + "&dlevel=" + strdlevel

                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()
                reader.Close()
                res.Close()
                If data = "1" Then 'could not insert question
                    MsgBox("Could not enter question", MsgBoxStyle.Information, "insert question")
                    Exit Sub
                ElseIf data = "2" Then 'could not insert answer
                    MsgBox("Could not enter one of the answer option", MsgBoxStyle.Information, "insert question")
                    Exit Sub
                ElseIf data = "3" Then
                    If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                        upload_exhibit_toftpserver(strexhibitpath)
                    End If
                    procto_upload_imagefiles()
                    If strexmessage = "" Then
                        MsgBox("Inserted successfully", MsgBoxStyle.Information, "insert question")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Question Inserted,could not upload imageaudio/video file,please check your FTP login", MsgBoxStyle.Information, "upload failure")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                ElseIf data = "4" Then
                    MsgBox("Category not found", MsgBoxStyle.Information, "category not found")
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Leaves browsing in add mode and starts a blank new question. It fetches the next qid, shows
    ''' Save, clears the fields and reloads categories.
    ''' </summary>
    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click

        lblqid.Text = fetch_newqidfromserver()
        butsave.Visible = True
        butaddnew.Visible = False
        butinsert.Visible = False
        clearcontrols()
        ' fill_category appends, so the old items are removed first.
        cbocategory.Items.Clear()
        filllevel()
        fetch_category_details_fromserver()
        txtquestion.Focus()
    End Sub

    ''' <summary>
    ''' Offers an insert at the current qid. Yes sends that qid to the server (op 11), then switches
    ''' this form to insert-mode buttons with blank fields. No opens frminsert and disposes this
    ''' form. Cancel does nothing else.
    ''' </summary>
    Private Sub butinsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butinsert.Click
        Dim strmssg As String
        ' The mode becomes "I" before the prompt. The click handlers for the question and
        ' explanation boxes use insert-mode behaviour even after Cancel.
        gstrevent = "I"
        strmssg = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf & "Click yes for inserting this particular question type" & vbCrLf & "Click no for inserting for other question type", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)

        If strmssg = vbYes Then
            ' The label must hold a number in Short range, or CShort throws.
            gintqid = CShort(lblqid.Text)
            proctosend_qidfor_insert()
            clearcontrols()
            cbocategory.Items.Clear()
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            filllevel()
            fetch_category_details_fromserver()
            txtquestion.Focus()
        ElseIf strmssg = vbNo Then
            gintqid = CShort(lblqid.Text)
            Dim frminsert As New frminsert
            frminsert.Show()
            Me.Dispose()
        ElseIf strmssg = vbCancel Then
            'left blank intentionally
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Sends gintqid for an insert (op 11 on PaperExamScripts.php). "1" and "2" are failure
    ''' messages and "3" returns silently. Exceptions are swallowed, so the caller carries on either
    ''' way.
    ''' </summary>
    Private Sub proctosend_qidfor_insert()
        Dim stroperation As String = "11" 'to fetch lastpart of questionforinsert question
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/PaperExamScripts.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                StrYPosted = "&op=" + stroperation + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&startqid=" & gintqid & "&as=" + gstrmode

                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()
                reader.Close()
                res.Close()
                If data = "1" Then 'could not reorder question table
                    MsgBox("Could not reorder question table", MsgBoxStyle.Information, "no question id")
                    Exit Sub
                ElseIf data = "2" Then 'could not reorder answer table
                    MsgBox("Could not reorder answer table", MsgBoxStyle.Information, "no question id")
                    Exit Sub

                ElseIf data = "3" Then 'deleted from both question and answers
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub butins_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butins.Click
        procto_insert_question()
    End Sub
    ''' <summary>
    ''' Validates and escapes the form and sends it for insertion at the qid shown in the label. A
    ''' blank subcategory is sent as "NA".
    ''' </summary>
    Private Sub procto_insert_question()
        Dim strques As String = ""
        Dim strexp As String
        Dim strexhibit As String = ""
        Dim strcat As String = ""
        Dim strsubcat As String = ""
        strexmessage = ""
        If validatedata() = False Then
            Exit Sub
        End If

        gintqid = CShort(lblqid.Text)

        'replacing single quote with double single quotes.....in expln and desc
        If txtExpln.Text = "" Then
            strexp = "NA"
        ElseIf txtExpln.Text = "Click here to add explanation" Then
            strexp = "NA"
        Else
            strexp = Replace(txtExpln.Text, "'", "''")
        End If
        ' This also runs on "NA", which has no quotes and comes out unchanged.
        strexp = replace_doublequotes(strexp)
        'code ends here

        strques = Replace(txtquestion.Text, "'", "''")
        strques = replace_doublequotes(strques)

        strexhibit = "NA"
        strcat = cbocategory.Text
        strsubcat = "NA"
        Dim strsubcategory As String = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)
        Insert_question_detailsto_server(strques, strexhibit, strexp, strcat, strsubcategory)

    End Sub
    ''' <summary>
    ''' Deletes the shown question after confirmation (op 10), then reloads categories and the
    ''' server's total. If questions remain, gstrqids is rebuilt and a question is shown. Val gives
    ''' 0 for an empty or non-numeric label, which counts as nothing to delete.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        gintqid = Val(lblqid.Text)
        If gintqid <> 0 Then
            Dim response As New DialogResult
            response = MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation")
            If response = DialogResult.Yes Then
                proctosend_qidfor_delete()
                clearcontrols()
                lblqid.Text = ""
                cbocategory.Items.Clear()
                cbosubcategory.Items.Clear()
                fetch_category_details_fromserver()
                Dim intques As Integer
                ' fetch_totalques returns 0 on any failure, which disables navigation.
                intques = fetch_totalques()
                If intques = 0 Then
                    butnext.Enabled = False
                    butprevious.Enabled = False
                Else
                    insertqidtable()
                    ' If a question in the rebuilt list carries the deleted qid, it is shown.
                    ' Otherwise the question now at the old position curqind is shown, if that
                    ' position still exists.
                    If check_questidexists() = True Then
                        PopulatequestionandAnswer()
                    Else
                        If check_curqindexists() = True Then
                            PopulatequestionandAnswer()
                        End If
                    End If
                End If
            Else
                Exit Sub
            End If
        Else
            MsgBox("No question found for deleting")
        End If
    End Sub
    ''' <summary>
    ''' Looks up gintqid in gstrqids and, on a hit, sets curqind to its position and returns True.
    ''' Example: {"1#12","2#15",""} with gintqid 15 sets curqind to 2. A miss leaves curqind
    ''' unchanged.
    ''' </summary>
    Private Function check_questidexists() As Boolean
        Dim chexists As Boolean = False
        Dim x As Integer
        Dim strvals() As String
        Dim intqid As Integer
        For x = 0 To UBound(gstrqids) - 1
            strvals = Strings.Split(gstrqids(x), "#")
            intqid = strvals(1)
            If intqid = gintqid Then
                curqind = strvals(0)
                chexists = True
                Exit For
            End If
        Next
        Return chexists
    End Function
    ''' <summary>
    ''' Looks up position curqind in gstrqids. gintqid is assigned from each entry visited, so a hit
    ''' leaves it as the matching qid. A miss leaves it as the last entry's qid. With only the spare
    ''' slot the loop does not run and returns False.
    ''' </summary>
    Private Function check_curqindexists() As Boolean
        Dim chexists As Boolean = False
        Dim x As Integer
        Dim strvals() As String
        Dim intqid As Integer
        For x = 0 To UBound(gstrqids) - 1
            strvals = Strings.Split(gstrqids(x), "#")
            intqid = strvals(0)
            gintqid = strvals(1)
            If intqid = curqind Then
                chexists = True
                Exit For
            End If
        Next
        Return chexists
    End Function
    ''' <summary>
    ''' Asks AuthorExamPreview.php (op 2) for the number of questions. The reply is converted to
    ''' Integer. A non-numeric reply throws during conversion and is caught, and the function
    ''' returns its default 0, which is also the result with no network.
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim stroperation As String = "2" 'to fetch totalno of questions
        Dim strtotques As Integer = 0
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/AuthorExamPreview.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                StrYPosted = "&op=" + stroperation + "&candidateid=" + gstrcandid + "&examname=" + gfoldername
                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()
                strtotques = data
                fetch_totalques = strtotques
                reader.Close()
                writeStream.Close()
                res.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Asks PaperExamScripts.php (op 10) to delete question gintqid. Replies "1" to "4" show the
    ''' step that failed and "5" confirms the deletion. Exceptions are swallowed, and the caller
    ''' refreshes the form either way.
    ''' </summary>
    Private Sub proctosend_qidfor_delete()
        Dim stroperation As String = "10" 'to send qid to server for deletion
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/PaperExamScripts.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                StrYPosted = "&op=" + stroperation + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&startqid=" & gintqid & "&as=" + gstrmode

                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()
                reader.Close()
                res.Close()
                If data = "1" Then 'could not delete data from questions table
                    MsgBox("Could not delete data from Questions table", MsgBoxStyle.Information, "delete question")
                    Exit Sub
                ElseIf data = "2" Then 'could not reorder question table
                    MsgBox("Could not reorder Questions table", MsgBoxStyle.Information, "delete question")
                    Exit Sub

                ElseIf data = "3" Then 'could not delete data from answers table
                    MsgBox("Could not delete data from answers table", MsgBoxStyle.Information, "delete question")
                    Exit Sub

                ElseIf data = "4" Then 'could not reorder answers table 
                    MsgBox("Could not reorder answers table", MsgBoxStyle.Information, "delete question")
                    Exit Sub
                ElseIf data = "5" Then 'deleted from both question and answers
                    MsgBox("Question deleted successfully", MsgBoxStyle.Information, "delete question")
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Steps back one position. It searches gstrqids for curqind - 1 and shows that question when
    ''' found. Example: at position 1, position 0 is not found, so Previous is disabled, curqind
    ''' goes back to 1 and the loop's second pass shows question 1 again.
    ''' </summary>
    Private Sub butprevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butprevious.Click
        Dim blnfound As Boolean
        Dim x As Integer
        Dim intind As Integer
        Dim strvals() As String
        Dim intqid As Integer
        Dim inttotques As Integer = fetch_totalques()
        ' The total comes from the server on every click. "No Records" needs both the position and
        ' the total to be 0.
        If curqind = 0 And inttotques = 0 Then
            MsgBox("No Records")
        Else
            clearinnavmode()
            curqind = curqind - 1

            Do While True
                If butnext.Enabled = False Then
                    butnext.Enabled = True
                End If
                ' In add mode, navigating switches the buttons to browsing: Save is hidden, and
                ' Add New and Insert are shown.
                If gstrevent = "a" Then
                    butsave.Visible = False
                    butnext.Enabled = True
                    butaddnew.Visible = True
                    butins.Visible = False
                    butinsert.Visible = True
                End If
                IntPrevQuestionId = curqind  'used for storing the qid
                ' gintqid is overwritten on every pass, so it ends as the qid of the matching
                ' entry. PopulatequestionandAnswer then loads that qid.
                For x = 0 To UBound(gstrqids) - 1
                    strvals = Strings.Split(gstrqids(x), "#")
                    intind = strvals(0)
                    intqid = strvals(1)
                    gintqid = intqid
                    If curqind = intind Then
                        blnfound = True
                        Exit For
                    End If
                Next
                If blnfound = True Then
                    PopulatequestionandAnswer()
                    Exit Do
                Else
                    ' A negative position ends the loop without showing anything and leaves
                    ' curqind negative.
                    If curqind < 0 Then
                        Exit Do
                    Else
                        IntPrevQuestionId = curqind  'used for storing the qid
                        butprevious.Enabled = False
                        MsgBox("You are at the First Question", MsgBoxStyle.Information, "Exam Questions")
                        curqind = curqind + 1
                    End If
                End If
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Makes the text boxes placed directly in panelques editable again before another question is
    ''' loaded.
    ''' </summary>
    Private Sub clearinnavmode()
        Dim ctl As Control
        Dim txtbx As TextBox
        For Each ctl In panelques.Controls
            If ctl.GetType Is GetType(TextBox) Then
                txtbx = ctl
                txtbx.ReadOnly = False
            End If
        Next ctl
    End Sub
    ''' <summary>
    ''' Steps forward one position. Running past the end disables Next and returns to the last
    ''' position. Example: with 5 entries at position 5, position 6 is not found, curqind becomes 6
    ''' - 1 = 5, and the next pass shows question 5 again.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butnext.Click
        Dim blnfound As Boolean
        Dim x As Integer
        Dim intind As Integer
        Dim strvals() As String
        Dim intqid As Integer
        Dim inttotques As Integer = fetch_totalques()
        If curqind = 0 And inttotques = 0 Then
            MsgBox("No Records")
        Else
            curqind = curqind + 1
            Do While True
                If butprevious.Enabled = False Then
                    butprevious.Enabled = True
                End If
                IntPrevQuestionId = curqind  'used for storing the qid
                For x = 0 To UBound(gstrqids) - 1
                    strvals = Strings.Split(gstrqids(x), "#")
                    intind = strvals(0)
                    intqid = strvals(1)
                    gintqid = intqid
                    If curqind = intind Then
                        blnfound = True
                        Exit For
                    End If
                Next
                If blnfound = True Then
                    PopulatequestionandAnswer()
                    Exit Do
                Else
                    If curqind > 0 Then
                        IntPrevQuestionId = curqind  'used for storing the qid
                        butnext.Enabled = False
                        MsgBox("You are at the Last Question", MsgBoxStyle.Information, "Exam Questions")
                        ' IntPrevQuestionId holds the missed position here, so this is one step
                        ' back from it.
                        curqind = IntPrevQuestionId - 1
                    Else
                        Exit Do
                    End If
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Collects image names from the editor output file, from markup of the form IMG src=name&gt;.
    ''' Quotes are removed first. The name runs from 8 characters after the match, the length of
    ''' "IMG src=", up to the next "&gt;". New names are added to strtmpimgfiles.
    ''' </summary>
    Private Sub functoret_imagfile()
        Dim strcont As String = "IMG src="
        strcont = Regex.Escape(strcont)
        Dim strstring As String
        Dim fpath As String = App_path() & "\" & "htmleditortxt.txt"
        Dim str As String = ""
        If System.IO.File.Exists(fpath) Then
            Dim fs As System.IO.FileStream
            Dim sr As System.IO.StreamReader
            fs = New System.IO.FileStream(fpath, IO.FileMode.Open, IO.FileAccess.Read)
            sr = New System.IO.StreamReader(fs)

            Do While sr.Peek <> -1
                str = sr.ReadLine
                str = Trim(str)
                str = replace_doublequotes1(str)

                If str <> "" Then
                    strstring = Replace(str, """", "")
                    For Each foundmatch As Match In Regex.Matches(strstring, strcont, RegexOptions.IgnoreCase)
                        If foundmatch.Index > 0 Then
                            ' Example: in `<IMG src=pic.png>` the match is at 1, so the name
                            ' starts at 9 and runs to the ">" at 16, giving pic.png.
                            Dim index As Integer = foundmatch.Index + 8
                            Dim lgth As Integer = strstring.IndexOf(">", foundmatch.Index)
                            Dim tmpimagval As String = strstring.Substring(index, lgth - index)

                            'Adding the images to array to upload to the ftp server.......for multitenant
                            If checkimage_exists(tmpimagval) = False Then
                                strtmpimgfiles(UBound(strtmpimgfiles)) = tmpimagval
                                ReDim Preserve strtmpimgfiles(UBound(strtmpimgfiles) + 1)
                            End If
                            'ending here
                        End If

                    Next

                End If
            Loop

            sr.Close()

        End If

    End Sub
    ''' <summary>
    ''' Reports whether a name is already in strtmpimgfiles. The spare last slot is included in the
    ''' search. VB string comparison treats Nothing as "", so an empty name is reported as present
    ''' and is never added.
    ''' </summary>
    Private Function checkimage_exists(ByVal strtmpimgname As String) As Boolean
        Dim blnexists As Boolean = False
        Dim i As Integer

        For i = 0 To UBound(strtmpimgfiles)
            If strtmpimgname = strtmpimgfiles(i) Then

                blnexists = True
                Exit For
            End If
        Next
        Return blnexists
    End Function
    ''' <summary>
    ''' Close goes through FormClosing with UserClosing, which opens the author paper form.
    ''' </summary>
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Shows the question with the typed qid. Navigation is re-enabled first. The previous qid and
    ''' position are put back when the qid is not in gstrqids.
    ''' </summary>
    Private Sub butfind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butfind.Click
        Dim intqid As Short
        If butprevious.Enabled = False Then
            butprevious.Enabled = True
        End If
        If butnext.Enabled = False Then
            butnext.Enabled = True
        End If
        If txtfind.Text = "" Then
            MsgBox("Please enter the question id ", MsgBoxStyle.Information, "enter qid")
            txtfind.Focus()

        ElseIf IsNumeric(txtfind.Text) = False OrElse Short.TryParse(txtfind.Text, intqid) = False Then
            MsgBox("Enter the valid input", MsgBoxStyle.Information, "invalid input")
            txtfind.Text = ""
            txtfind.Focus()

        Else
            Dim intprevqid As Integer = gintqid, intprevind As Short = curqind
            intqid = CShort(txtfind.Text)
            gintqid = intqid
            If check_questidexists() = True Then
                PopulatequestionandAnswer()
            Else
                gintqid = intprevqid
                curqind = intprevind
                MsgBox("This question is not found", MsgBoxStyle.Information, "no question")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every key press is marked handled, so typing cannot change the category. It can only be
    ''' picked from the list.
    ''' </summary>
    Private Sub cbocategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbocategory.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Delete is blocked as well, since it arrives as a KeyDown rather than a character.
    ''' </summary>
    Private Sub cbocategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbocategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same blocking for subcategory: the list is the only way to choose.
    ''' </summary>
    Private Sub cbosubcategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosubcategory.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cbosubcategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbosubcategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Programmatic index changes also land here, as in Load and fill_category, so each one
    ''' triggers a server request.
    ''' </summary>
    Private Sub cbocategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbocategory.SelectedIndexChanged
        procto_listsubcategory()
    End Sub

    ''' <summary>
    ''' Requests the subcategories of the selected category (op 20 on AuthorExamOperations.php). The
    ''' category name is appended without URL encoding. Reply "1" clears the subcategory combo.
    ''' Otherwise fill_subcategory replaces its contents.
    ''' </summary>
    Private Sub procto_listsubcategory()
        Dim stroperation As String = "20" 'to fetch subcategory if exists for this particular category and question type inserted
        Dim strcat As String = ""
        Dim strcategory As String = cbocategory.Text
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Your code for execute if connected
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Ssl3 Or Net.SecurityProtocolType.Tls Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls12
                Dim readStream As Stream = Nothing
                Dim writeStream As Stream = Nothing
                Dim uri As New Uri(gserverurl + "/AuthorExamOperations.php")
                Dim request As HttpWebRequest = WebRequest.Create(uri)
                Dim StrYPosted As String = ""
                StrYPosted = "&op=" + stroperation + "&candidateid=" + gstrcandid + "&examname=" + gfoldername + "&as=" + gstrmode + "&category=" + strcategory
                Dim encoding As New System.Text.UTF8Encoding
                Dim bytes As Byte() = encoding.GetBytes(StrYPosted)

                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                Dim newStream As System.IO.Stream = request.GetRequestStream()

                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                Dim res As WebResponse = request.GetResponse()
                writeStream = res.GetResponseStream()
                Dim reader As New StreamReader(writeStream)
                Dim data As String = reader.ReadToEnd()

                strcat = data
                If data = "1" Then 'subcategory not found then clear 
                    cbosubcategory.Text = ""
                    cbosubcategory.Items.Clear()
                    Exit Sub
                End If
                reader.Close()
                writeStream.Close()
                res.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' After a swallowed exception strcat is "", so the combo is cleared and left empty.
        fill_subcategory(strcat)
    End Sub
    ''' <summary>
    ''' Replaces cbosubcategory's contents with "#"-separated names. It uses the same trailing-"#"
    ''' rule as fill_category and selects the first item when there is one.
    ''' </summary>
    Private Sub fill_subcategory(ByVal strcategory As String)
        cbosubcategory.Text = ""
        cbosubcategory.Items.Clear()
        Dim strcat() As String
        Dim intcnt As Integer = 0
        If strcategory <> "" Then
            strcat = Strings.Split(strcategory, "#")
            If UBound(strcat) > 0 Then
                For intcnt = 0 To UBound(strcat) - 1
                    cbosubcategory.Items.Add(strcat(intcnt))
                Next
            ElseIf UBound(strcat) = 0 Then
                cbosubcategory.Items.Add(strcat(0))
            End If
            If cbosubcategory.Items.Count > 0 Then
                cbosubcategory.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edits the question in frmhtmleditor, exchanging the result through htmleditortxt.txt in the
    ''' application folder. Add and insert modes pass "aq" and ask before changing existing text.
    ''' Edit and "r" pass "eq". Image names in the result are collected for upload on save.
    ''' </summary>
    Private Sub txtquestion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtquestion.Click
        Dim strediton As String = ""
        Dim finalstr As String = ""
        Dim strcontext As String = ""
        Dim fpath As String = App_path() & "\" & "htmleditortxt.txt"
        If System.IO.File.Exists(fpath) Then
            ' The old exchange file is removed first, so a missing file afterwards means the
            ' editor saved nothing.
            System.IO.File.Delete(fpath)
        End If
        If gstrevent = "a" Or gstrevent = "I" Then
            strediton = "aq"
            If txtquestion.Text <> "" And txtquestion.Text <> "Click here to add question" Then
                Dim result = MsgBox("Do you want to edit this question?", MsgBoxStyle.YesNo)
                If result = MsgBoxResult.No Then
                    Exit Sub
                Else
                    strcontext = txtquestion.Text
                End If

            Else
                txtquestion.Text = ""
                strcontext = "aq"
            End If

        ElseIf gstrevent = "e" Or gstrevent = "r" Then
            strediton = "eq"
            strcontext = txtquestion.Text
        End If
        Dim frmediter As New frmhtmleditor(strcontext, strediton)
        frmediter.ShowDialog()

        If System.IO.File.Exists(fpath) Then
            finalstr = System.IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\" & "htmleditortxt.txt")
        End If

        If strediton = "eq" Then
            ' In edit mode, no output restores the original text, and an empty paragraph brings
            ' back the placeholder prompt.
            If finalstr = "" Then
                txtquestion.Text = strcontext
            ElseIf finalstr = "<P></P>" Then
                txtquestion.Text = "Click here to add question"
            Else
                txtquestion.Text = finalstr
            End If
            functoextractimage_fromhtmlfile()
        ElseIf strediton = "aq" Then
            ' In add mode, anything other than real content leaves the placeholder, which
            ' validatedata rejects.
            If finalstr <> "" And finalstr <> "<P></P>" Then
                txtquestion.Text = finalstr
                functoextractimage_fromhtmlfile()
            Else
                txtquestion.Text = "Click here to add question"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Collects image names from the editor output file into strtmpimgfiles. Each line goes through
    ''' the same "IMG ... SRC=" parsing as functoret_imagefile, so a tag split across lines is not
    ''' found. Names already listed are skipped.
    ''' </summary>
    Private Function functoextractimage_fromhtmlfile()
        Dim lgth As Integer
        Dim index As Integer
        Dim imagetext As String
        Dim strstring As String
        Dim strstr As String = ""
        Dim strcont As String = "IMG"
        strcont = Regex.Escape(strcont)
        Dim fpath As String = App_path() & "\" & "htmleditortxt.txt"
        If System.IO.File.Exists(fpath) Then
            Dim fs As System.IO.FileStream
            Dim sr As System.IO.StreamReader
            fs = New System.IO.FileStream(fpath, IO.FileMode.Open, IO.FileAccess.Read)
            sr = New System.IO.StreamReader(fs)

            Do While sr.Peek <> -1
                strstring = ""
                strstr = sr.ReadLine
                strstr = Trim(strstr)
                strstr = replace_doublequotes1(strstr)
                strstr = Replace(strstr, "<P>", " ")
                strstr = Replace(strstr, "</P>", " ")
                strstr = Replace(strstr, "<p>", " ")
                strstr = Replace(strstr, "</p>", " ")
                If strstr <> "" Then
                    imagetext = strstr
                    Dim indmain As Integer
                    ' Find  all matches
                    Dim strstrmain As String
                    For Each foundmatch As Match In Regex.Matches(imagetext, strcont, RegexOptions.IgnoreCase)
                        If foundmatch.Index > 0 Then

                            strstrmain = imagetext.Substring(foundmatch.Index)
                            strstrmain = Trim(strstrmain)
                            indmain = InStr(strstrmain, "SRC", CompareMethod.Text)
                            If indmain > 0 Then
                                index = indmain + 4 'Reached the position where the path of the image starts
                                lgth = strstrmain.IndexOf("""", index) 'Locating the immediate '"'
                                If lgth > -1 Then
                                    ' Same arithmetic as in functoret_imagefile: from the opening
                                    ' quote up to the closing one, with the quote then removed.
                                    strstring = strstrmain.Substring(index - 1, lgth + 1 - index)
                                    strstring = strstring.Replace("""", "")

                                    'Adding the images to array to upload to the ftp server.......for multitenant
                                    If checkimage_exists(strstring) = False Then
                                        strtmpimgfiles(UBound(strtmpimgfiles)) = strstring
                                        ReDim Preserve strtmpimgfiles(UBound(strtmpimgfiles) + 1)
                                    End If

                                    'ending here
                                End If

                            End If
                        End If
                    Next
                End If
            Loop
            sr.Close()

        End If
    End Function

    ''' <summary>
    ''' Score can only be chosen from the list; typed characters are discarded.
    ''' </summary>
    Private Sub cboscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboscore.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Delete is blocked as well, keeping the chosen score in place.
    ''' </summary>
    Private Sub cboscore_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboscore.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the dtqus row whose qid matches the label with the form's values, then writes
    ''' dtqus to exampaperqus.xml. Score is stored in an Int32 column, so a non-numeric score
    ''' throws.
    ''' </summary>
    Private Sub update_xmlfile()
        Dim i As Integer = Val(lblqid.Text)
        For Each row As DataRow In dtqus.Rows
            If row("qid") = i Then
                row("qid") = Val(lblqid.Text)
                row("qname") = txtquestion.Text
                row("explanation") = txtExpln.Text
                row("score") = cboscore.Text
                row("category") = cbocategory.Text
                row("subcategory") = "NA"
                row("qtype") = gstrqtype
            End If
        Next
        dtqus.WriteXml(App_path() & "\" & "exampaperqus.xml")
        MsgBox("Updated")
    End Sub
    ''' <summary>
    ''' Adds the form as a new dtqus row and writes the whole table to exampaperqus.xml.
    ''' </summary>
    Private Sub saveto_xmlfile()
        add_qusto_datatable()
        dtqus.WriteXml(App_path() & "\" & "exampaperqus.xml")
    End Sub
    ''' <summary>
    ''' Builds a row from the form. qid is unique, so adding a qid already in dtqus throws a
    ''' ConstraintException.
    ''' </summary>
    Private Sub add_qusto_datatable()

        Dim dr As DataRow = dtqus.NewRow

        dr("qid") = Val(lblqid.Text)
        dr("qname") = txtquestion.Text
        dr("explanation") = txtExpln.Text
        dr("score") = cboscore.Text
        dr("category") = cbocategory.Text
        dr("subcategory") = "NA"
        dr("qtype") = gstrqtype

        dtqus.Rows.Add(dr)
    End Sub
    ''' <summary>
    ''' Defines dtqus: qid (Int32, unique, read-only), qname, explanation, score (Int32), category,
    ''' subcategory and qtype. The XML helpers and display_ques use these column names.
    ''' </summary>
    Private Sub create_datatable()
        dtqus = New DataTable("Questions")
        Dim newcolumn As New DataColumn
        newcolumn.DataType = System.Type.GetType("System.Int32")
        newcolumn.ColumnName = "qid"
        newcolumn.Caption = "QID"
        newcolumn.ReadOnly = True
        newcolumn.Unique = True
        dtqus.Columns.Add(newcolumn)

        newcolumn = New DataColumn()
        newcolumn.DataType = System.Type.GetType("System.String")
        newcolumn.ColumnName = "qname"
        newcolumn.Caption = "Question"
        dtqus.Columns.Add(newcolumn)

        newcolumn = New DataColumn()
        newcolumn.DataType = System.Type.GetType("System.String")
        newcolumn.ColumnName = "explanation"
        newcolumn.AutoIncrement = False
        newcolumn.Caption = "Explanation"
        newcolumn.ReadOnly = False
        newcolumn.Unique = False
        dtqus.Columns.Add(newcolumn)

        newcolumn = New DataColumn()
        newcolumn.DataType = System.Type.GetType("System.Int32")
        newcolumn.ColumnName = "score"
        newcolumn.Caption = "Score"
        dtqus.Columns.Add(newcolumn)

        newcolumn = New DataColumn()
        newcolumn.DataType = System.Type.GetType("System.String")
        newcolumn.ColumnName = "category"
        newcolumn.AutoIncrement = False
        newcolumn.Caption = "Category"
        newcolumn.ReadOnly = False
        newcolumn.Unique = False
        dtqus.Columns.Add(newcolumn)

        newcolumn = New DataColumn()
        newcolumn.DataType = System.Type.GetType("System.String")
        newcolumn.ColumnName = "subcategory"
        newcolumn.AutoIncrement = False
        newcolumn.Caption = "Subcategory"
        newcolumn.ReadOnly = False
        newcolumn.Unique = False
        dtqus.Columns.Add(newcolumn)

        newcolumn = New DataColumn()
        newcolumn.DataType = System.Type.GetType("System.String")
        newcolumn.ColumnName = "qtype"
        newcolumn.AutoIncrement = False
        newcolumn.Caption = "QType"
        newcolumn.ReadOnly = False
        newcolumn.Unique = False
        dtqus.Columns.Add(newcolumn)
    End Sub

    ''' <summary>
    ''' Explanation counterpart of txtquestion_Click. It uses the same editor exchange file, modes
    ''' and result handling, with the explanation prompt as placeholder.
    ''' </summary>
    Private Sub txtExpln_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpln.Click
        Dim strediton As String = ""
        Dim finalstr As String = ""
        Dim strcontext As String = ""
        Dim fpath As String = App_path() & "\" & "htmleditortxt.txt"
        If System.IO.File.Exists(fpath) Then
            System.IO.File.Delete(fpath)
        End If
        If gstrevent = "a" Or gstrevent = "I" Then
            strediton = "aq"
            If txtExpln.Text <> "" And txtExpln.Text <> "Click here to add explanation" Then
                Dim result = MsgBox("Do you want to edit this explanation?", MsgBoxStyle.YesNo)
                If result = MsgBoxResult.No Then
                    Exit Sub
                Else
                    strcontext = txtExpln.Text
                End If

            Else
                txtExpln.Text = ""
                strcontext = "aq"
            End If

        ElseIf gstrevent = "e" Or gstrevent = "r" Then
            strediton = "eq"
            strcontext = txtExpln.Text
        End If
        Dim frmediter As New frmhtmleditor(strcontext, strediton)
        frmediter.ShowDialog()

        If System.IO.File.Exists(fpath) Then
            finalstr = System.IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\" & "htmleditortxt.txt")
        End If

        If strediton = "eq" Then
            If finalstr = "" Then
                txtExpln.Text = strcontext
            ElseIf finalstr = "<P></P>" Then
                txtExpln.Text = "Click here to add explanation"
            Else
                txtExpln.Text = finalstr
            End If
            functoextractimage_fromhtmlfile()
        ElseIf strediton = "aq" Then
            If finalstr <> "" And finalstr <> "<P></P>" Then
                txtExpln.Text = finalstr
                functoextractimage_fromhtmlfile()
            Else
                txtExpln.Text = "Click here to add explanation"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows row intind of dtqus. intind must be between 0 and Count - 1, or Rows() throws.
    ''' </summary>
    Private Sub display_ques(ByVal intind As Integer)
        If dtqus.Rows.Count > 0 Then
            Dim row As DataRow = dtqus.Rows(intind)
            lblqid.Text = Convert.ToInt32(row("qid"))
            txtquestion.Text = row("qname").ToString()
            txtExpln.Text = row("explanation").ToString()
            cboscore.Text = Convert.ToInt32(row("score"))
            cbocategory.Text = row("category").ToString()
        End If
    End Sub
End Class

Imports System.IO
Imports System.Net
''' <summary>
''' Windows form for authoring one question type of an exam kept on a remote server. It lists,
''' shows, adds, inserts, edits and deletes questions through form-encoded POSTs, downloads a
''' question as Question.xml and its exhibit over HTTP, and uploads exhibits over FTP. The global
''' gstrevent picks the mode ("e", "a", "I" or "r") at load and again when saving. Navigation runs
''' over gstrqids, an array of "position#qid" strings rebuilt from the server, with curqind as the
''' 1-based position shown and gintqid as the id shown.
''' </summary>
Public Class frmmcsa2
    ''' <summary>
    ''' 1-based position of the shown question, taken from the left half of a gstrqids entry rather
    ''' than from its array index; Next and Previous step it by one.
    ''' </summary>
    Dim curqind As Int16
    ''' <summary>
    ''' Holds curqind during the Next and Previous loops; butnext_Click steps back from it by one
    ''' when it runs past the last question.
    ''' </summary>
    Dim IntPrevQuestionId As Int16
    ''' <summary>
    ''' Raw reply of the question fetch; "1" to "4" are the codes proto_sendqid_toserver acts on.
    ''' </summary>
    Dim strquesdet As String
    ''' <summary>
    ''' '#'-separated question ids stored by fetchtotnumofques, or "" when the server answers "1";
    ''' insertqidtable turns it into gstrqids.
    ''' </summary>
    Dim strtmpquesids As String
    Dim strtmpans() As String
    Dim strtmpques() As String
    Private intansopt As Integer
    Dim strtmpimgfiles() As String
    ''' <summary>
    ''' Last FTP error from upload_exhibit_toftpserver; the save, insert and update methods test it
    ''' for "" to choose between the success message and the upload-failure message.
    ''' </summary>
    Dim strexmessage As String = ""
    ''' <summary>
    ''' Raw EnteredBy and LastEditedBy values of the loaded row, either "Admin#id", "Author#id" or
    ''' plain text; Next and Previous blank both before loading another question.
    ''' </summary>
    Dim strenteredby As String
    Dim streditedby As String
    ''' <summary>
    ''' Names returned by the author and admin lookups, or "No Record Found" when a lookup throws;
    ''' displayques_enterandeditedby reads them right after each lookup.
    ''' </summary>
    Dim strauthname As String
    Dim stradminname As String
    ''' <summary>
    ''' Rows read from the downloaded Question.xml. PopulatequestionandAnswer sets it to Nothing
    ''' before each fetch, so a failed fetch leaves an empty form rather than the previous question.
    ''' </summary>
    Dim dtques As DataTable

    ''' <summary>
    ''' Only a close started by the user reopens frmauthorpenpaper; closes started by code or by the
    ''' system skip it. The form disposes itself right after showing the other form.
    ''' </summary>
    Private Sub frmmcsa2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = e.Cancel, CloseReason As CloseReason = e.CloseReason
        If CloseReason = CloseReason.UserClosing Then
            Dim frmcrqs As New frmauthorpenpaper
            frmcrqs.Show()
            MyBase.Dispose()
            e.Cancel = Cancel
        End If
    End Sub

    ''' <summary>
    ''' Prepares the form for the mode in gstrevent. Categories load first in every mode, because
    ''' filling them selects the first category and so also loads its subcategories before a
    ''' question's own category is applied. visibilityofcontrols runs last so the buttons match the
    ''' mode.
    ''' </summary>
    Private Sub frmmcsa2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both arrays start with one empty slot; insertqidtable and the lookups over gstrqids rely
        ' on the filled entries ending one slot before UBound.
        ReDim Modcon.gstrqids(0)
        ReDim strtmpimgfiles(0)
        lblenteredby.Visible = False
        lbleditedby.Visible = False
        Dim strserver As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strserver
        fetch_category_details_fromserver()    'get categories
        ' Builds the position table, starts at its first entry and shows that question. Previous
        ' starts disabled because nothing lies before position 1.
        If gstrevent = "e" Then
            insertqidtable()                   'table questions
            fetchqidandindex()                 'get curind and gintqid
            lblqid.Text = gintqid              'store the qid from server
            butprevious.Enabled = False
            lblenteredby.Visible = True
            lbleditedby.Visible = True
            PopulatequestionandAnswer()        'populate the question and answers based on the qid from the server

            txtquestion.SelectionStart = 0

        ElseIf gstrevent = "a" Then
            ' Places curqind at the last existing question so Previous walks back from the end. It
            ' then clears the form and asks the server for the id the new question will get.
            insertqidtable()
            fetchqidandindex_foraddandinsert()
            clearcontrols()                    'clear the controls
            lblqid.Text = fetch_newqidfromserver()
            If txtquestion.Visible = True And txtquestion.Enabled = True Then txtquestion.Focus()
            butexhibit.Text = "Add Exhibit"
        ElseIf gstrevent = "I" Then
            clearcontrols()
            lblqid.Text = gintqid
            If txtquestion.Visible = True And txtquestion.Enabled = True Then txtquestion.Focus()
        ElseIf gstrevent = "r" Then
            lblqid.Text = gintqid
            lblenteredby.Visible = True
            lbleditedby.Visible = True
            PopulatequestionandAnswer()        'populate the question and answers based on the qid from the server
        End If
        visibilityofcontrols()
    End Sub

    ''' <summary>
    ''' Asks AuthorExamOperations.php (op 4) for the exam's categories and hands the reply to
    ''' fill_category. A reply of "1", or no network, returns before fill_category runs. After an
    ''' exception the message is shown and fill_category still runs, with the reply if it was
    ''' already read or with "", which adds nothing. The combo is not cleared here, so callers that
    ''' reload categories clear cbocategory.Items first.
    ''' </summary>
    Private Sub fetch_category_details_fromserver()
        Dim straction As String
        Dim strcategory As String
        straction = "4"
        strcategory = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ' Sets the process-wide protocol list for ServicePointManager before the request;
                ' every request method in this form repeats this step.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/AuthorExamOperations.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                ' Most requests to the exam scripts carry these same keys: operation number,
                ' candidate id, exam folder name and the mode in gstrmode.
                strdata = "&op=" & straction & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim res As String = reader.ReadToEnd()
                strcategory = res
                ' "1" is the server's answer for no categories; returning here skips
                ' fill_category, so the combo keeps the items it already has.
                If res = "1" Then
                    MsgBox("No categories found", vbInformation, "No categories")
                    Exit Sub
                End If
                reader.Close()
                objResponseStream.Close()
                webres.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch exp As Exception
            MsgBox(exp.Message)

        End Try
        ' Runs after the Try block, so it also runs after a caught exception.
        fill_category(strcategory)

    End Sub


    ''' <summary>
    ''' Splits the reply on '#' and appends the pieces to cbocategory. With more than one piece, the
    ''' piece after the last '#' is skipped, so "Math#Physics#" splits into "Math", "Physics" and ""
    ''' and adds two items. A reply with no '#' is added whole as a single item.
    ''' </summary>
    Private Sub fill_category(ByVal strcategory As String)
        Dim strarrcategory() As String
        Dim intctr As Integer
        intctr = 0
        If strcategory <> "" Then
            strarrcategory = Split(strcategory, "#")
            If UBound(strarrcategory) > 0 Then
                For intctr = 0 To UBound(strarrcategory) - 1
                    cbocategory.Items.Add(strarrcategory(intctr))
                Next
            Else
                If UBound(strarrcategory) = 0 Then
                    cbocategory.Items.Add(strarrcategory(0))
                End If
            End If
        End If

        ' Selecting index 0 raises SelectedIndexChanged when the index actually changes, which
        ' loads the first category's subcategories through procto_listsubcategory.
        If cbocategory.Items.Count > 0 Then cbocategory.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Returns the server's reply to op 6 unchanged as the id for the next new question. It returns
    ''' Nothing when there is no network (after a message) and "" after an exception. Callers put
    ''' the result in lblqid, whose text is later read with Val or CShort.
    ''' </summary>
    Private Function fetch_newqidfromserver() As String
        Dim straction As String
        straction = "6"
        Dim strqid As String
        strqid = ""

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/AuthorExamOperations.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                strdata = "&op=" & straction & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim strreply As String = reader.ReadToEnd()
                strqid = strreply
                reader.Close()
                objResponseStream.Close()
                webres.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If

        Catch exp As Exception
            MsgBox(exp.Message)

        End Try
        Return strqid
    End Function
    ''' <summary>
    ''' Rebuilds gstrqids from strtmpquesids. Each non-empty id gets a 1-based position, and the
    ''' array always ends with one empty slot, so the filled entries run from 0 to UBound-1.
    ''' Example: "12#15#20#" yields "1#12", "2#15", "3#20" and an empty fourth slot. A reply without
    ''' any '#' splits into one piece, fails the UBound test and adds nothing.
    ''' </summary>
    Private Sub insertqidtable()
        ReDim gstrqids(0)
        fetchtotnumofques()

        Dim strarrquesids() As String
        strarrquesids = Split(strtmpquesids, "#")
        Dim intc As Integer
        ' intk is local and starts at 0 on each call, so positions always restart at 1 after a
        ' rebuild.
        Dim intk As Int16
        If UBound(strarrquesids) > 0 Then
            For intc = 0 To UBound(strarrquesids)
                If strarrquesids(intc) <> "" Then
                    intk = intk + 1
                    gstrqids(UBound(gstrqids)) = intk & "#" & strarrquesids(intc)
                    ReDim Preserve gstrqids(UBound(gstrqids) + 1)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Points curqind and gintqid at the first entry of gstrqids. Example: "1#12" gives curqind 1
    ''' and gintqid 12. With an empty table (UBound 0) both keep their old values.
    ''' </summary>
    Private Sub fetchqidandindex()
        If UBound(gstrqids) > 0 Then

            Dim strarry() As String
            Dim intqid As Int16
            Dim strtmpqid As String = gstrqids(0)
            strarry = Split(strtmpqid, "#")

            intqid = strarry(1)

            curqind = strarry(0)
            gintqid = intqid
        End If
    End Sub

    ''' <summary>
    ''' Like fetchqidandindex but reads the last filled entry at UBound-1, because the slot at
    ''' UBound is always empty. With "1#12", "2#15" and "" it picks "2#15".
    ''' </summary>
    Private Sub fetchqidandindex_foraddandinsert()
        Dim intlastind As Integer = 0
        If UBound(gstrqids) > 0 Then

            intlastind = UBound(gstrqids) - 1

            Dim strarry() As String
            Dim intqid As Int16
            Dim strtmpqid As String = gstrqids(intlastind)
            strarry = Split(strtmpqid, "#")

            intqid = strarry(1)

            curqind = strarry(0)
            gintqid = intqid
        End If
    End Sub
    ''' <summary>
    ''' Loads question gintqid into the form. proto_sendqid_toserver fetches it and, on reply "4",
    ''' fills dtques from Question.xml. The form is cleared only after the fetch and then filled
    ''' from the rows; when there are several rows the last row's values remain. Downloading the
    ''' exhibit and looking up the author names come last and add further server calls.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        ReDim strtmpans(0)
        ReDim strtmpques(0)
        Dim strtmpqname As String = ""
        Dim strexhibitpath As String = ""
        Dim strcat As String
        Dim strsubcategory As String = ""
        Dim intscore As Integer
        Dim intqid As Integer
        intqid = gintqid
        dtques = Nothing
        proto_sendqid_toserver(intqid)
        clearcontrols()

        If dtques IsNot Nothing AndAlso dtques.Rows.Count > 0 Then
            For Each dr As DataRow In dtques.Rows
                txtquestion.Text = dr("QName")
                ' Collapses each pair of double quotes to one, the reverse of what
                ' replace_doublequotes does before saving; for example say ""hi"" becomes say
                ' "hi".
                txtquestion.Text = replace_doublequotes1(txtquestion.Text)

                strtmpqname = dr("QType")

                ' Records which question id the text belongs to; clearcontrols resets the tag to
                ' "".
                txtquestion.Tag = gintqid
                strexhibitpath = dr("Exhibit")

                ' Grade must convert to an integer here; populate_score_combo only shows 1 to 10,
                ' and any other value leaves the index 0 that clearcontrols set.
                intscore = Convert.ToInt32(dr("Grade"))
                populate_score_combo(intscore)

                strcat = dr("CatName")
                ' The category is set before the subcategory. fill_subcategory empties the
                ' subcategory text, so a list reload caused by this change cannot wipe the value
                ' set further down.
                cbocategory.Text = strcat

                txtExpln.Text = dr("Expln")
                txtExpln.Text = replace_doublequotes1(txtExpln.Text)

                strsubcategory = dr("SubCatName")
                strenteredby = dr("EnteredBy")
                streditedby = dr("LastEditedBy")

                ' An empty or "NA" subcategory leaves whatever the subcategory combo already
                ' shows.
                If strsubcategory <> "" And strsubcategory <> "NA" Then
                    cbosubcategory.Text = strsubcategory
                End If

            Next

            lblqid.Text = gintqid

            ' "NA" marks a question without an exhibit; any other value is treated as a file name
            ' inside the exam's server folder and downloaded next to the application.
            If strexhibitpath = "NA" Then
                txtExhibitPath.Text = ""
                butexhibit.Text = "Add Exhibit"
            Else
                butexhibit.Text = "Remove Exhibit"
                txtExhibitPath.Text = strexhibitpath
                procto_download_imagefile(strexhibitpath)

            End If
            displayques_enterandeditedby()

        End If
    End Sub

    ''' <summary>
    ''' Shows a grade of 1 to 10 in cboscore by setting its text; grade 6 also selects index 5
    ''' first. Any other grade changes nothing, so the combo keeps the index 0 set by clearcontrols.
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
    ''' Fills the Entered By and Edited By labels from strenteredby and streditedby. A value such as
    ''' "Admin#5" or "Author#7" is split on '#', and the id is turned into a name by a server
    ''' lookup, with a failed lookup shown as "None". A value without '#' is shown as it stands,
    ''' with "NA" shown as "None". An empty value, or a '#' value whose first part is neither role,
    ''' leaves the label unchanged.
    ''' </summary>
    Private Sub displayques_enterandeditedby()
        Dim strarrenteredby() As String
        Dim strarreditedby() As String
        Dim stradminid As Integer
        Dim strauthid As Integer
        Dim strresult As String

        If strenteredby <> "" Then
            strarrenteredby = Split(strenteredby, "#")
            If UBound(strarrenteredby) > 0 Then
                strresult = strarrenteredby(0)
                If strresult = "Admin" Then
                    stradminid = strarrenteredby(1)
                    fetch_adminnameforid(stradminid)
                    If stradminname = "No Record Found" Then stradminname = "None"
                    lblenteredby.Text = "Entered By: " & stradminname
                ElseIf strresult = "Author" Then
                    strauthid = strarrenteredby(1)
                    fetch_authnameforid(strauthid)
                    If strauthname = "No Record Found" Then strauthname = "None"
                    lblenteredby.Text = "Entered By: " & strauthname
                End If
            Else
                If strenteredby = "NA" Then strenteredby = "None"
                lblenteredby.Text = "Entered By: " & strenteredby
            End If

        End If

        If streditedby <> "" Then
            strarreditedby = Split(streditedby, "#")
            If UBound(strarreditedby) > 0 Then
                strresult = strarreditedby(0)
                If strresult = "Admin" Then
                    stradminid = strarreditedby(1)
                    fetch_adminnameforid(stradminid)
                    If stradminname = "No Record Found" Then stradminname = "None"
                    lbleditedby.Text = "Last Edited By: " & stradminname
                ElseIf strresult = "Author" Then
                    strauthid = strarreditedby(1)
                    fetch_authnameforid(strauthid)
                    If strauthname = "No Record Found" Then strauthname = "None"
                    lbleditedby.Text = "Edited By: " & strauthname
                End If
            Else
                If streditedby = "NA" Then streditedby = "None"
                lbleditedby.Text = "Edited By: " & streditedby
            End If
        End If

    End Sub

    ''' <summary>
    ''' Looks up an admin's name (op 7 on AuthorCreatedb.php) and leaves it in stradminname. Any
    ''' exception sets "No Record Found", which the caller shows as "None". With no network a
    ''' message is shown and stradminname keeps its previous value.
    ''' </summary>
    Private Sub fetch_adminnameforid(ByVal intadminid As Integer)

        Dim straction As String = "7"

        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/AuthorCreatedb.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                strdata = "&op=" & straction & "&adminid=" & intadminid
                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim res As String = reader.ReadToEnd()
                stradminname = res
                reader.Close()
                objResponseStream.Close()
                webres.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch exp As Exception
            stradminname = "No Record Found"
        End Try

    End Sub
    ''' <summary>
    ''' Same pattern as fetch_adminnameforid, but for an author id (op 8); the result goes to
    ''' strauthname.
    ''' </summary>
    Private Sub fetch_authnameforid(ByVal intauthid As Integer)
        Dim straction As String = "8"
        Try

            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/AuthorCreatedb.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                strdata = "&op=" & straction & "&authorid=" & intauthid
                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim res As String = reader.ReadToEnd()
                strauthname = res
                reader.Close()
                objResponseStream.Close()
                webres.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch exp As Exception
            strauthname = "No Record Found"
        End Try

    End Sub
    ''' <summary>
    ''' Empties the TextBoxes and unchecks the CheckBoxes placed directly in TableLayoutPanel5.
    ''' Because GetType Is matches the exact type, derived controls, controls nested in other
    ''' containers and the combos are left as they are. The score returns to its first entry and the
    ''' exhibit button to "Add Exhibit".
    ''' </summary>
    Private Sub clearcontrols()
        For Each ctrl As Control In TableLayoutPanel5.Controls
            If ctrl.GetType Is GetType(TextBox) Then
                Dim txt As TextBox = CType(ctrl, TextBox)
                txt.Text = ""
                txt.Tag = ""
            ElseIf ctrl.GetType Is GetType(CheckBox) Then
                Dim chk As CheckBox = CType(ctrl, CheckBox)
                chk.CheckState = CheckState.Unchecked
            End If
        Next
        cboscore.SelectedIndex = 0
        butexhibit.Text = "Add Exhibit"

    End Sub
    ''' <summary>
    ''' Asks PaperExamScripts.php (op 8) for question shcurqid and keeps the raw reply in
    ''' strquesdet. Replies "1" to "3" are shown as errors. Reply "4" is followed by downloading
    ''' Question.xml and reading it into dtques. Any other reply, no network or an exception leaves
    ''' dtques as the caller set it.
    ''' </summary>
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Int16)
        Dim straction As String
        straction = "8"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/PaperExamScripts.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                strdata = "&op=" & straction & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & shcurqid & "&as=" & gstrmode
                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim res As String = reader.ReadToEnd()
                strquesdet = res
                reader.Close()
                objResponseStream.Close()
                webres.Close()
                If res = "1" Then
                    MsgBox("QId not found", vbInformation, "No Qid")
                    Exit Sub
                ElseIf res = "2" Then
                    MsgBox("could not fetch category name", vbInformation, "No categories")
                    Exit Sub
                ElseIf res = "3" Then
                    MsgBox("could not fetch answers", vbInformation, "No answers")
                    Exit Sub
                ElseIf res = "4" Then
                    procto_download_quesdetfile()
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch exp As Exception
            MsgBox(exp.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Stores the '#'-separated ids of this exam's questions of type gstrqtype (op 9) in
    ''' strtmpquesids. The reply "1" becomes "", which gives insertqidtable an empty table. With no
    ''' network or after an exception, strtmpquesids keeps its previous value.
    ''' </summary>
    Private Sub fetchtotnumofques()

        Dim straction As String
        straction = "9"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/AuthorExamOperations.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                strdata = "&op=" & straction & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qtype=" & gstrqtype & "&as=" & gstrmode
                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim res As String = reader.ReadToEnd()
                strtmpquesids = res
                If res = "1" Then
                    strtmpquesids = ""
                    Exit Sub
                End If
                reader.Close()
                objResponseStream.Close()
                webres.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch exp As Exception
            MsgBox(exp.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Doubles every double quote, so a"b becomes a""b; applied to the question and explanation
    ''' text before it is sent.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strtosearch As String = Chr(34)
        Dim strtoreplace As String = Chr(34) & Chr(34)
        strtmpstring = Replace(strtmpstring, strtosearch, strtoreplace)
        Return strtmpstring
    End Function

    ''' <summary>
    ''' Reverse of replace_doublequotes: each pair of double quotes becomes one, so a""b becomes
    ''' a"b, and a lone quote is left as it is.
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strtosearch As String = Chr(34) & Chr(34)
        Dim strtoreplace As String = Chr(34)
        strtmpstring = Replace(strtmpstring, strtosearch, strtoreplace)
        Return strtmpstring
    End Function
    ''' <summary>
    ''' Downloads Question.xml from the exam's server folder into App_path() and reads it into
    ''' dtques. The folder is "User", then the candidate id in mode "1" or the admin id in mode "2",
    ''' then "_" and the exam folder name, for example User42_Algebra. Any other mode leaves the
    ''' folder name empty.
    ''' </summary>
    Private Sub procto_download_quesdetfile()
        Dim strdownpath As String = ""
        Dim strdestpath As String = ""
        Dim strfoldername As String = ""
        If gstrmode = "1" Then
            strfoldername = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfoldername = "User" & gstradminid & "_" & gfoldername
        End If
        strdownpath = gserverurl & "/" & strfoldername & "/" & "Question.xml"

        strdestpath = App_path() & "\" & "Question.xml"

        ' The old local copy is removed first; see the note on the FileStream in GetFile.
        If checkfor_fileexists(strdestpath) Then
            procto_delete_file(strdestpath)
        End If
        ' Without a network, or when the download fails, dtques is not touched.
        If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then

            Dim res As Boolean = False
            res = GetFile(strdownpath, strdestpath)
            If res = True Then
                procto_read_from_questionxmlfile()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces dtques with the first table of a DataSet read from Question.xml. DTDs are
    ''' prohibited and no resolver is set, so the reader neither processes a document type
    ''' declaration nor fetches external resources. If the file is missing, dtques is an empty table
    ''' and the caller shows nothing. A file that parses into no tables makes Tables(0) throw, and
    ''' the caller's handler reports it.
    ''' </summary>
    Private Sub procto_read_from_questionxmlfile()
        Dim ds As New DataSet
        dtques = New DataTable
        dtques.Rows.Clear()
        If File.Exists(App_path() & "\" & "Question.xml") Then
            Dim xmlsettings As New System.Xml.XmlReaderSettings()
            xmlsettings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            xmlsettings.XmlResolver = Nothing
            Using xmlrdr As System.Xml.XmlReader = System.Xml.XmlReader.Create(App_path() & "\" & "Question.xml", xmlsettings)
                ds.ReadXml(xmlrdr)
            End Using
            dtques = ds.Tables(0)
        End If

    End Sub
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim blnfileexists As Boolean
        If File.Exists(strfname) Then
            blnfileexists = True
        End If
        Return blnfileexists
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Downloads a URL to a local file and returns True on success or False on any exception. The
    ''' response is read into one buffer of 20,000,001 bytes (upper bound 20000000) until the buffer
    ''' fills or the stream ends, and then the bytes read are written. Nothing past the buffer is
    ''' read. The file and the response are closed in Finally on both paths.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean

        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
        Dim req As HttpWebRequest = HttpWebRequest.Create(filename)
        Dim res As HttpWebResponse = Nothing
        Dim file As FileStream = Nothing
        Try
            res = req.GetResponse()
            Dim stream As Stream = res.GetResponseStream()
            Dim chunk(20000000) As Byte
            Dim length As Integer = chunk.Length
            Dim offset As Integer = 0
            Do While length > 0
                Dim read As Integer = stream.Read(chunk, offset, length)
                If read = 0 Then Exit Do
                offset += read
                length -= read
            Loop

            ' OpenOrCreate does not shorten an existing file, so stale bytes past the written
            ' length would remain; for that reason both download callers delete the destination
            ' first.
            file = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            file.Write(chunk, 0, offset)

            stream.Close()
            Return True
        Catch ex As Exception
            Return False
        Finally
            If file IsNot Nothing Then file.Close()
            If res IsNot Nothing Then res.Close()
        End Try
    End Function

    ''' <summary>
    ''' Downloads the exhibit named in the question from the exam's server folder, named as in
    ''' procto_download_quesdetfile, to the same relative name under App_path(). If the destination
    ''' does not resolve inside that folder, nothing is downloaded. The result of GetFile is
    ''' ignored.
    ''' </summary>
    Private Sub procto_download_imagefile(ByVal strexhibitpath As String)
        Dim strdownpath As String = ""
        Dim strdestpath As String = ""
        Dim strfoldername As String = ""
        If gstrmode = "1" Then
            strfoldername = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strfoldername = "User" & gstradminid & "_" & gfoldername
        End If
        strdownpath = gserverurl & "/" & strfoldername & "/" & strexhibitpath

        strdestpath = App_path() & "\" & strexhibitpath

        ' Keeps names such as "..\x.jpg" or absolute paths from writing outside the application
        ' folder.
        If Not is_path_inside_folder(App_path() & "\", strdestpath) Then
            Exit Sub
        End If

        If checkfor_fileexists(strdestpath) Then
            procto_delete_file(strdestpath)
        End If
        If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then

            GetFile(strdownpath, strdestpath)

        End If

    End Sub

    ''' <summary>
    ''' Returns True only when strpath, once resolved, lies strictly below strbasefolder. Both are
    ''' made absolute with GetFullPath, the base gets a trailing separator so that "C:\AppX\a.jpg"
    ''' cannot match a base of "C:\App", and the path must be longer than the base and start with
    ''' it, ignoring case. With base C:\App, "C:\App\img.jpg" passes, "C:\App\..\img.jpg" resolves
    ''' to C:\img.jpg and fails, and "C:\App\" itself fails the length test. An exception from
    ''' GetFullPath returns False.
    ''' </summary>
    Private Function is_path_inside_folder(ByVal strbasefolder As String, ByVal strpath As String) As Boolean
        Try
            Dim strfullbase As String = Path.GetFullPath(strbasefolder)
            If Not strfullbase.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                strfullbase = strfullbase & Path.DirectorySeparatorChar
            End If
            Dim strfullpath As String = Path.GetFullPath(strpath)
            Return strfullpath.Length > strfullbase.Length AndAlso strfullpath.StartsWith(strfullbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets the buttons each mode uses. In "e" and "r", Save is labelled Edit and Delete shows. In
    ''' "a", Delete, Add New and both insert buttons are hidden. In "I", only butins is shown among
    ''' the save buttons and navigation is disabled. "r" also hides Next and Previous and disables
    ''' Find. Buttons a mode does not name keep their current state.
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
    ''' butprevious_Click makes this button visible in add mode. Clicking it returns to entering a
    ''' new question: it fetches the next new id, shows Save, hides Add New and Insert, clears the
    ''' form and reloads categories. The items are cleared before the reload because fill_category
    ''' only appends.
    ''' </summary>
    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click

        lblqid.Text = fetch_newqidfromserver()

        butsave.Visible = True
        butaddnew.Visible = False
        butinsert.Visible = False

        clearcontrols()
        cbocategory.Items.Clear()
        fetch_category_details_fromserver()
        txtquestion.Focus()
    End Sub

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the shown question after confirmation and then refreshes. The id comes from lblqid,
    ''' where Val turns an empty label into 0, meaning nothing to delete. After deleting, the
    ''' position table is rebuilt and the form shows the same id if it is still listed, otherwise
    ''' whatever question now sits at curqind. Example: with "1#10", "2#11", "3#12" and 11 deleted
    ''' at position 2, a rebuilt table of "1#10", "2#12" shows 12. If neither matches, the form
    ''' stays empty.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        gintqid = Val(lblqid.Text)
        If gintqid <> 0 Then

            If MsgBox("Are you sure to Delete ?", vbYesNo, "Confirmation") = vbYes Then
                proctosend_qidfor_delete()

                clearcontrols()
                lblqid.Text = ""
                cbocategory.Items.Clear()
                cbosubcategory.Items.Clear()
                fetch_category_details_fromserver()
                Dim inttotques As Integer = fetch_totalques()
                ' With no questions left there is nothing to step to, so both navigation buttons
                ' are disabled.
                If inttotques = 0 Then
                    butnext.Enabled = False
                    butprevious.Enabled = False
                Else
                    insertqidtable()
                    If check_questidexists() = True Then
                        PopulatequestionandAnswer()
                    Else
                        If check_curqindexists() = True Then
                            PopulatequestionandAnswer()
                        End If
                    End If
                End If
            End If
        Else

            MsgBox("No question found for deleting")
        End If

    End Sub
    ''' <summary>
    ''' Returns True when some entry's position equals curqind. gintqid is overwritten on every
    ''' pass, so on success it holds the matched entry's id and on failure the id of the last entry
    ''' checked.
    ''' </summary>
    Private Function check_curqindexists() As Boolean
        Dim blnret As Boolean = False
        Dim intctr As Integer
        For intctr = 0 To UBound(gstrqids) - 1
            Dim strtmpstrarr() As String
            strtmpstrarr = Split(gstrqids(intctr), "#")
            Dim intind As Integer
            intind = strtmpstrarr(0)
            gintqid = strtmpstrarr(1)

            If intind = curqind Then
                blnret = True
                Exit For
            End If
        Next

        Return blnret
    End Function

    ''' <summary>
    ''' Returns True when some entry's id equals gintqid, and then moves curqind to that entry's
    ''' position; on failure curqind is untouched. Only entries 0 to UBound-1 are checked, which
    ''' skips the empty last slot.
    ''' </summary>
    Private Function check_questidexists() As Boolean
        Dim blnret As Boolean = False
        Dim intctr As Integer
        For intctr = 0 To UBound(gstrqids) - 1
            Dim strtmpstrarr() As String
            strtmpstrarr = Split(gstrqids(intctr), "#")
            Dim intind As Integer
            intind = strtmpstrarr(1)

            If intind = gintqid Then
                curqind = strtmpstrarr(0)
                blnret = True
                Exit For
            End If
        Next

        Return blnret
    End Function

    ''' <summary>
    ''' Returns the question count from AuthorExamPreview.php (op 2). The reply is converted to
    ''' Integer on assignment. No network, a non-numeric reply or any other exception leaves the
    ''' function's default result of 0. Next and Previous use the count only to detect an empty
    ''' exam.
    ''' </summary>
    Private Function fetch_totalques() As Integer

        Dim straction As String
        straction = "2"
        Dim intrecs As Integer = 0
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/AuthorExamPreview.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                strdata = "&op=" & straction & "&candidateid=" & gstrcandid & "&examname=" & gfoldername

                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim res As String = reader.ReadToEnd()
                intrecs = res
                fetch_totalques = intrecs
                reader.Close()
                objResponseStream.Close()
                webres.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If

        Catch exp As Exception
            MsgBox(exp.Message)

        End Try

    End Function

    ''' <summary>
    ''' Asks PaperExamScripts.php (op 10) to delete question gintqid and shows the outcome. Replies
    ''' "1" to "4" name the step that failed, "5" reports success, and any other reply shows
    ''' nothing. The caller refreshes the form whatever the result.
    ''' </summary>
    Private Sub proctosend_qidfor_delete()
        Dim straction As String
        straction = "10"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/PaperExamScripts.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                strdata = "&op=" & straction & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & gintqid & "&as=" & gstrmode
                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim res As String = reader.ReadToEnd()
                reader.Close()
                objResponseStream.Close()
                webres.Close()
                If res = "1" Then
                    MsgBox("Could not delete data from Questions table", vbInformation, "Delete questions")
                    Exit Sub
                ElseIf res = "2" Then
                    MsgBox("Could not reorder Questions table", vbInformation, "Delete questions")
                    Exit Sub
                ElseIf res = "3" Then
                    MsgBox("Could not delete data from answers table", vbInformation, "Delete questions")
                    Exit Sub
                ElseIf res = "4" Then
                    MsgBox("Could not reorder answers table", vbInformation, "Delete questions")
                    Exit Sub
                ElseIf res = "5" Then
                    MsgBox("Question deleted successfully", vbInformation, "Delete questions")
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch exp As Exception
            MsgBox(exp.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the question id typed in txtfind, after re-enabling Next and Previous. The text
    ''' must be numeric and, once rounded, within Int16 range because it is stored in an Int16:
    ''' "40000" is refused and "12.6" becomes 13. The id must appear in gstrqids; otherwise gintqid
    ''' and curqind are restored, so Next and Previous continue from the question still shown.
    ''' </summary>
    Private Sub butfind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butfind.Click
        If Not butprevious.Enabled Then butprevious.Enabled = True
        If Not butnext.Enabled Then butnext.Enabled = True
        If txtfind.Text = "" Then

            MsgBox("Please enter the question id ", vbInformation, "enter qid")

            txtfind.Focus()
        Else
            If Not IsNumeric(txtfind.Text) OrElse Math.Abs(Math.Round(CDbl(txtfind.Text))) > Short.MaxValue Then
                MsgBox("Enter the valid input", vbInformation, "invalid input")

                txtfind.Text = ""
                txtfind.Focus()
            Else
                Dim intfindid As Int16
                Dim intprevqid As Integer = gintqid, intprevind As Int16 = curqind
                intfindid = txtfind.Text
                gintqid = intfindid
                If check_questidexists() = True Then
                    PopulatequestionandAnswer()
                Else
                    gintqid = intprevqid
                    curqind = intprevind

                    MsgBox("This question is not found", vbInformation, "No question")

                End If
            End If
        End If

    End Sub

    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butins.Click
        procto_insert_question()
    End Sub
    ''' <summary>
    ''' Validates the form and sends it as a new question with the id in lblqid, the id shown when
    ''' insert mode began. Empty fields and the explanation placeholder are sent as "NA". In the
    ''' question and the explanation, single quotes are doubled first and double quotes after.
    ''' </summary>
    Private Sub procto_insert_question()
        Dim strques As String = ""
        Dim strexhibitpath As String = ""
        Dim strexpln As String
        Dim strcat As String = ""
        Dim strsubcategory As String = ""
        strexmessage = ""
        If validatedata() = False Then Exit Sub

        gintqid = CShort(lblqid.Text)

        strexhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)

        ' The placeholder text counts as having no explanation.
        If txtExpln.Text = "" Then
            strexpln = "NA"
        ElseIf txtExpln.Text = "Click here to add explanation" Then
            strexpln = "NA"
        Else
            strexpln = Replace(txtExpln.Text, "'", "''")
        End If
        strexpln = replace_doublequotes(strexpln)

        strques = Replace(txtquestion.Text, "'", "''")
        strques = replace_doublequotes(strques)

        strcat = cbocategory.Text
        strsubcategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

        Insert_question_detailsto_server(strques, strexhibitpath, strexpln, strcat, strsubcategory)

    End Sub

    ''' <summary>
    ''' Posts the question with op 14 to AuthorExamOperations.php, with startqid gintqid as its id.
    ''' The question and explanation are percent-encoded with Uri.EscapeDataString, so an '&amp;' or
    ''' '=' in them cannot split the body. Sub-type and difficulty are always sent as "NA".
    ''' </summary>
    Private Sub Insert_question_detailsto_server(ByVal strques As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)

        Dim straction As String
        straction = "14"
        Dim strsubquestype As String = "NA"
        Dim strdiflevel As String = "NA"
        Dim intscore As String
        intscore = cboscore.Text
        strexmessage = ""

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/AuthorExamOperations.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                strdata = "as=" & gstrmode & "&op=" & straction & "&candidateid=" & gstrcandid & "&startqid=" & gintqid _
                & "&examname=" & gfoldername & "&qname=" & Uri.EscapeDataString(strques) _
                & "&qtype=" & gstrqtype & "&exhibit=" & strexhibitpath & "&grade=" & intscore & "&catid=" & strcat _
                & "&expln=" & Uri.EscapeDataString(strexpln) & "&subcatid=" & strsubcategory & "&subqtype=" & strsubquestype & "&dlevel=" & strdiflevel

                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim res As String = reader.ReadToEnd()
                reader.Close()
                objResponseStream.Close()
                webres.Close()
                ' Only reply "3" means the question was stored, and only then are the exhibit
                ' files uploaded; strexmessage afterwards decides which message is shown.
                If res = "1" Then
                    MsgBox("Could not enter question", vbInformation, "insert question")
                    Exit Sub
                ElseIf res = "2" Then
                    MsgBox("Could not enter one of the answer option", vbInformation, "insert question")

                    Exit Sub
                ElseIf res = "3" Then
                    proctoupload_qusaudandexhibit(strexhibitpath)

                    If strexmessage = "" Then
                        MsgBox("Inserted successfully")
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Question inserted, could not upload exhibit/audio/video file", vbInformation, "upload exhibit failure")
                        Exit Sub
                    End If

                ElseIf res = "4" Then
                    MsgBox("Category not found", vbInformation, "insert question")
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch exp As Exception
            MsgBox(exp.Message)

        End Try

    End Sub
    ''' <summary>
    ''' Uploads the files named in the exhibit field. A value containing '#' is split into an
    ''' exhibit name and an audio name, so "pic.jpg#NA" uploads only pic.jpg. Without '#' the whole
    ''' value is one file name. Empty and "NA" names are skipped. Each upload resets strexmessage,
    ''' so after two uploads it reflects only the second.
    ''' </summary>
    Private Sub proctoupload_qusaudandexhibit(ByVal strexhibitpath As String)

        Dim strarrfiles() As String
        Dim strtmpexhibitfile As String = ""

        strarrfiles = Split(strexhibitpath, "#")

        If UBound(strarrfiles) > 0 Then
            strtmpexhibitfile = strarrfiles(0)
            Dim strtmpaudiofile As String = strarrfiles(1)

            If strtmpexhibitfile <> "" And strtmpexhibitfile <> "NA" Then
                upload_exhibit_toftpserver(strtmpexhibitfile)
            End If
            If strtmpaudiofile <> "" And strtmpaudiofile <> "NA" Then
                upload_exhibit_toftpserver(strtmpaudiofile)
            End If
        Else
            If strexhibitpath <> "" And strexhibitpath <> "NA" Then
                upload_exhibit_toftpserver(strexhibitpath)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uploads one file from the application directory to the exam's folder on the FTP server given
    ''' by functoretfinalftppath, using the stored FTP user and password. On a "not logged in" reply
    ''' it shows frmftplogin and retries. The first failure has count 0 and each dialog adds 1; once
    ''' the count reaches 3, or the login is cancelled, it gives up. That allows at most three
    ''' dialogs and four attempts.
    ''' </summary>
    Private Sub upload_exhibit_toftpserver(ByVal strexhibitpath As String)

        Dim intlogincount As Integer = 0
        Dim blnisvalid As Boolean = False
        strexmessage = ""
        checkfor_ftploginfile()
        ' The loop body runs once unless a login failure sets blnisvalid and continues; every
        ' other path reaches Exit While.
        While True
            ' blnisvalid marks that the previous attempt failed to log in, so the login dialog is
            ' shown before the next try.
            If blnisvalid = True Then
                'validate login info for FTP again
                Dim frmftp As New frmftplogin
                frmftp.ShowDialog()

                blnisvalid = False
                intlogincount = intlogincount + 1

            End If

            Me.Cursor = Cursors.WaitCursor
            Dim ftpPath As String = functoretfinalftppath()

            Dim strfoldername As String = ""
            ' Folder naming matches the downloads, so uploaded files land where
            ' procto_download_imagefile looks for them.
            If gstrmode = "1" Then
                strfoldername = "User" & gstrcandid & "_" & gfoldername
            ElseIf gstrmode = "2" Then
                strfoldername = "User" & gstradminid & "_" & gfoldername
            End If
            Dim strsourcepath As String = My.Application.Info.DirectoryPath & "\" & strexhibitpath
            Dim strdestfilename As String = strexhibitpath
            Try
                ' Get the object used to communicate with the server.

                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim request As FtpWebRequest = CType(FtpWebRequest.Create(ftpPath & "/" & strfoldername & "/" & strdestfilename), FtpWebRequest)
                ' Normalize applies Unicode normalization form C to the stored credentials before
                ' they are sent.
                request.Credentials = New NetworkCredential(gstrserusername.Normalize(), gstrserpasswd.Normalize())
                request.Method = WebRequestMethods.Ftp.UploadFile

                ' Copy the contents of the file to the request stream.

                Dim stringData() As Byte = File.ReadAllBytes(strsourcepath)
                Dim requestStream As Stream = request.GetRequestStream()

                requestStream.Write(stringData, 0, stringData.Length)
                requestStream.Close()
                requestStream.Dispose()
                strexmessage = ""
                Me.Cursor = Cursors.Default
            Catch e As WebException
                strexmessage = e.Message
                If TypeOf e.Response Is FtpWebResponse AndAlso CType(e.Response, FtpWebResponse).StatusCode = FtpStatusCode.NotLoggedIn Then
                    If intlogincount < 3 And gblnftplogincancel = False Then
                        blnisvalid = True
                        Continue While
                    Else
                        MsgBox("Login failed or canceled")
                        blnisvalid = False
                        ' Clears the cancel flag so the next upload starts with login retries
                        ' allowed again.
                        gblnftplogincancel = False
                        Me.Cursor = Cursors.Default
                        Exit While
                    End If
                End If
            End Try
            Exit While
        End While
    End Sub

    ''' <summary>
    ''' Returns False and focuses the faulty field when the question or the category is empty. When
    ''' gblndefserv is set, an id above 1000 in lblqid is also refused; Val reads an empty label as
    ''' 0, which passes.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim errmsg As String = ""
        validatedata = True
        If txtquestion.Text = "" Then
            MsgBox("Please Enter the Question", vbInformation, "Question")
            validatedata = False
            txtquestion.Focus()
            Exit Function
        ElseIf cbocategory.Text = "" Then
            MsgBox("select the category", vbInformation, "Category")
            validatedata = False
            cbocategory.Focus()
            Exit Function
        End If
        If gblndefserv Then
            If Val(lblqid.Text) > 1000 Then
                MsgBox("Standard edition allows to add upto 1000 questions only", MsgBoxStyle.Information, "insert question")
                validatedata = False
                Exit Function
            End If
        End If

    End Function


    ''' <summary>
    ''' Starts inserting a question at the shown question's id. gstrevent becomes "I" before the
    ''' user answers, so it stays "I" even after Cancel. Yes sends gintqid to the server with op 11,
    ''' then clears the form and leaves only butins for saving the new question. No opens frminsert
    ''' for other question types and disposes this form.
    ''' </summary>
    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butinsert.Click
        Dim res As String
        strexmessage = ""
        gstrevent = "I"
        res = MsgBox("Do you want to perform insert operation for this question type or other question types?" & Chr(13) & Chr(10) & "Click yes for inserting this particular question type" & Chr(13) & Chr(10) & "Click no for inserting for other question type", _
                 vbQuestion + vbYesNoCancel)
        If res = vbYes Then
            gintqid = CShort(lblqid.Text)
            proctosend_qidfor_insert()
            clearcontrols()
            ' fill_category only appends, so the old items are removed before the reload below.
            cbocategory.Items.Clear()
            'create the question row and then navigate to add mode
            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            fetch_category_details_fromserver()
            txtquestion.Focus()
        ElseIf res = vbNo Then
            gintqid = CShort(lblqid.Text)
            Dim frmins As New frminsert()

            frmins.Show()

            MyBase.Dispose()
        ElseIf res = vbCancel Then
        End If

    End Sub

    ''' <summary>
    ''' Sends op 11 with startqid gintqid to AuthorExamOperations.php. Replies "1" and "2" show the
    ''' reorder errors named in their messages, and "3" returns quietly. The caller clears the form
    ''' and continues whatever the reply.
    ''' </summary>
    Private Sub proctosend_qidfor_insert()
        Dim straction As String
        straction = "11"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/AuthorExamOperations.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                strdata = "&op=" & straction & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & gintqid & "&as=" & gstrmode
                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim res As String = reader.ReadToEnd()
                reader.Close()
                objResponseStream.Close()
                webres.Close()
                If res = "1" Then
                    MsgBox("Could not reorder question table", vbInformation, "insert question")
                    Exit Sub
                ElseIf res = "2" Then
                    MsgBox("Could not reorder answer table", vbInformation, "insert question")

                    Exit Sub
                ElseIf res = "3" Then

                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch exp As Exception
            MsgBox(exp.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Moves to position curqind+1. If no entry has that position, the user is told this is the
    ''' last question, Next is disabled, curqind drops back by one and the loop runs again to reload
    ''' the question at that position. Example: with three questions and 3 shown, Next tries 4,
    ''' finds none, returns to 3 and shows it again.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butnext.Click

        Dim intqid As Integer
        Dim intind As Integer

        Dim strarry() As String
        Dim inttotrecs As Integer

        inttotrecs = fetch_totalques()
        streditedby = ""
        strenteredby = ""
        ' Both must be zero to stop here; with a positive count and curqind 0, Next starts from
        ' position 1.
        If curqind = 0 And inttotrecs = 0 Then
            MsgBox("No Records")

        Else
            curqind = curqind + 1
            While True
                If Not butprevious.Enabled Then butprevious.Enabled = True
                IntPrevQuestionId = curqind
                Dim blnret As Boolean = False
                Dim intctr As Integer
                For intctr = 0 To UBound(gstrqids) - 1

                    strarry = Split(gstrqids(intctr), "#")

                    intind = strarry(0)
                    intqid = strarry(1)

                    ' gintqid is set on every pass, so once the loop stops it holds the matched
                    ' entry's id, which PopulatequestionandAnswer loads.
                    gintqid = intqid
                    If curqind = intind Then
                        blnret = True
                        Exit For
                    End If
                Next

                If blnret Then
                    PopulatequestionandAnswer()
                    Exit While
                Else

                    ' Stops without loading anything only when curqind is 0 or below.
                    If curqind <= 0 Then
                        Exit While
                    Else
                        IntPrevQuestionId = curqind
                        butnext.Enabled = False
                        MsgBox("You are at the Last Question", vbInformation, "Exam Questions")
                        curqind = IntPrevQuestionId - 1

                    End If

                End If

            End While
        End If
    End Sub


    ''' <summary>
    ''' The button's text is its state: "Add Exhibit" picks an image file and "Remove Exhibit"
    ''' clears the name. Only the bare file name is kept in txtExhibitPath, and the file is copied
    ''' into App_path(). Removing only blanks the field, so the next save sends "NA"; the copied
    ''' file stays where it is.
    ''' </summary>
    Private Sub butexhibit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexhibit.Click
        Dim openDialog1 As New OpenFileDialog
        Dim strfilename As String = ""
        If butexhibit.Text = "Add Exhibit" Then

            openDialog1.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;" & _
                         "|Bitmaps (*.bmp;*.dib)|*.bmp;*.dib" & _
                         "|GIF Images (*.gif)|*.gif" & _
                         "|PNG Images (*.png)|*.png" & _
                         "|JPEG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"
            openDialog1.DefaultExt = ".jpg"
            openDialog1.InitialDirectory = App_path()
            If openDialog1.ShowDialog = DialogResult.OK Then
                strfilename = openDialog1.FileName
                txtExhibitPath.Text = openDialog1.FileName

                txtExhibitPath.Text = System.IO.Path.GetFileName(strfilename)

                Dim strfile As String = System.IO.Path.GetFileName(strfilename)
                ' validate_imagefile checks the bare name; if it refuses, the field is cleared and
                ' the button stays on Add.
                Dim isvalidimagefile As Boolean = validate_imagefile(strfile)
                If isvalidimagefile = False Then
                    MsgBox("Select valid image file, only alphanumeric character,space,hyphen and underscore allowed in image file name")
                    butexhibit.Text = "Add Exhibit"
                    txtExhibitPath.Text = ""
                    Exit Sub
                Else
                    copy_thefiles(strfilename, strfile)
                End If
                butexhibit.Text = "Remove Exhibit"
            Else
                butexhibit.Text = "Add Exhibit"
                Exit Sub
            End If


        ElseIf butexhibit.Text = "Remove Exhibit" Then
            txtExhibitPath.Text = ""
            butexhibit.Text = "Add Exhibit"

        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen file into App_path() under its bare name, unless a file of that name is
    ''' already there; in that case the existing file is kept and nothing is copied.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim destfilepath As String

        destfilepath = App_path() & "\" & strfilename1
        If Not File.Exists(App_path() & "\" & strfilename1) Then File.Copy(strfilename, destfilepath)
    End Sub


    ''' <summary>
    ''' Moves to position curqind-1, mirroring butnext_Click. In add mode it also switches to
    ''' viewing an existing question: Save and butins hide, while Add New and Insert show. When
    ''' position 0 has no entry, the user is told this is the first question, Previous is disabled
    ''' and curqind goes back up by one, so the loop reloads position 1.
    ''' </summary>
    Private Sub butprevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butprevious.Click
        streditedby = ""
        strenteredby = ""

        Dim intqid As Integer
        Dim intind As Integer

        Dim strarry() As String
        Dim inttotrecs As Integer
        inttotrecs = fetch_totalques()
        If curqind = 0 And inttotrecs = 0 Then
            MsgBox("No Records", vbInformation, "exam question")
            Exit Sub
        End If
        ' Makes the question panel's TextBoxes editable before the next question loads.
        clearinnavmode()
        curqind = curqind - 1
        While True
            If Not butnext.Enabled Then butnext.Enabled = True

            If gstrevent = "a" Then
                butsave.Visible = False
                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True
            End If
            IntPrevQuestionId = curqind
            Dim blnret As Boolean = False
            Dim intctr As Integer
            For intctr = 0 To UBound(gstrqids) - 1

                strarry = Split(gstrqids(intctr), "#")

                intind = strarry(0)
                intqid = strarry(1)

                gintqid = intqid
                If curqind = intind Then
                    blnret = True
                    Exit For
                End If
            Next

            If blnret Then
                PopulatequestionandAnswer()
                Exit While
            Else

                ' Stops without loading anything only when curqind is below 0; position 0 always
                ' leads back to 1.
                If curqind < 0 Then
                    Exit While
                Else
                    IntPrevQuestionId = curqind
                    butprevious.Enabled = False
                    MsgBox("You are at the First Question", vbInformation, "Exam Questions")
                    curqind = curqind + 1

                End If

            End If

        End While
    End Sub

    ''' <summary>
    ''' Turns off ReadOnly on every TextBox directly inside panelques; other control types are
    ''' untouched.
    ''' </summary>
    Private Sub clearinnavmode()
        For Each ctrl As Control In panelques.Controls
            If ctrl.GetType Is GetType(TextBox) Then
                Dim txt As TextBox = CType(ctrl, TextBox)
                txt.ReadOnly = False
            End If
        Next

    End Sub

    ''' <summary>
    ''' Validation runs first; InsertUpdatetables then chooses between adding and updating from
    ''' gstrevent.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        If validatedata() = False Then Exit Sub
        InsertUpdatetables()

    End Sub

    ''' <summary>
    ''' In add mode it saves a new question, then resets the form, reloads categories and fetches
    ''' the next new id; with gblndefserv set, an id above 1000 closes the form. In "e" and "r" it
    ''' updates the shown question. Mode "I" has no case here because visibilityofcontrols hides
    ''' Save in that mode and butins saves instead.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Dim strquestion As String = ""
        Dim strExhibit As String = ""
        Dim strexpln As String
        Dim strcat As String = ""
        Dim strsubcategory As String = ""
        Dim intquesid As Integer = 0
        strexmessage = ""

        Select Case gstrevent
            Case Is = "a"
                strExhibit = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)

                If txtExpln.Text = "" Then

                    strexpln = "NA"
                ElseIf txtExpln.Text = "Click here to add explanation" Then

                    strexpln = "NA"
                Else

                    strexpln = Replace(txtExpln.Text, "'", "''")

                    ' Same doubling as replace_doublequotes, done inline.
                    Dim strsearstr As String = Chr(34)
                    Dim strrepstr As String = Chr(34) & Chr(34)
                    strexpln = Replace(strexpln, strsearstr, strrepstr)

                End If
                strquestion = Replace(txtquestion.Text, "'", "''")
                strquestion = replace_doublequotes(strquestion)


                strcat = cbocategory.Text

                strsubcategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

                save_question_detailsto_server(strquestion, strExhibit, strexpln, strcat, strsubcategory)
                clearcontrols()
                cbocategory.Items.Clear()
                cbosubcategory.Items.Clear()
                fetch_category_details_fromserver()
                lblqid.Text = fetch_newqidfromserver()
                intquesid = lblqid.Text
                If gblndefserv Then
                    If intquesid > 1000 Then
                        MsgBox("Standard edition allows to add upto 1000 questions only", MsgBoxStyle.OkOnly)
                        Me.Close()
                    End If
                End If

            Case Is = "e", "r"

                procto_update_questions()


        End Select


    End Sub

    ''' <summary>
    ''' Posts a new question with op 4 to PaperExamScripts.php. Unlike the insert and update
    ''' requests, it sends no id. Reply "3" means stored; the exhibit is then uploaded and the
    ''' cursor reset. Replies "1" and "2" are shown as errors, and any other reply shows nothing.
    ''' </summary>
    Private Sub save_question_detailsto_server(ByVal strques As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)


        Dim strsubquestype As String = "NA"
        Dim straction As String
        straction = "4"
        Dim intscore As String
        intscore = cboscore.Text
        Dim strdiflevel As String = "NA"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/PaperExamScripts.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                strdata = "as=" & gstrmode & "&op=" & straction & "&candidateid=" & gstrcandid _
                & "&examname=" & gfoldername & "&qname=" & Uri.EscapeDataString(strques) _
                & "&qtype=" & gstrqtype & "&exhibit=" & strexhibitpath & "&grade=" & intscore & "&catid=" & strcat _
                & "&expln=" & Uri.EscapeDataString(strexpln) & "&subcatid=" & strsubcategory & "&subqtype=" & strsubquestype & "&dlevel=" & strdiflevel
                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim res As String = reader.ReadToEnd()
                reader.Close()
                objResponseStream.Close()
                webres.Close()
                If res = "1" Then
                    MsgBox("Could not enter question", vbInformation, "insert question")

                    Exit Sub
                ElseIf res = "2" Then
                    MsgBox("Could not enter one of the answer option", vbInformation, "insert question")

                    Exit Sub
                ElseIf res = "3" Then
                    proctoupload_qusaudandexhibit(strexhibitpath)

                    If strexmessage = "" Then
                        MsgBox("Question added successfully", vbInformation, "insert question")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check your ftp login", vbInformation, "upload exhibit failure")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch exp As Exception
            MsgBox(exp.Message)
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Builds the same fields as procto_insert_question and passes them to update_quesdettoserver;
    ''' here the explanation's double quotes are doubled only when real text is present. Validation
    ''' is not repeated because butsave_Click validates before this runs.
    ''' </summary>
    Private Sub procto_update_questions()
        Dim strques As String = ""
        Dim strexhibitpath As String = ""
        Dim strexpln As String
        Dim strcat As String = ""
        Dim strsubcategory As String = ""
        strexmessage = ""

        strexhibitpath = IIf(Trim(txtExhibitPath.Text) = "", "NA", txtExhibitPath.Text)

        If txtExpln.Text = "" Then
            strexpln = "NA"
        ElseIf txtExpln.Text = "Click here to add explanation" Then
            strexpln = "NA"
        Else
            strexpln = Replace(txtExpln.Text, "'", "''")
            strexpln = replace_doublequotes(strexpln)
        End If

        strques = Replace(txtquestion.Text, "'", "''")
        strques = replace_doublequotes(strques)

        strcat = cbocategory.Text

        strsubcategory = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)

        update_quesdettoserver(strques, strexhibitpath, strexpln, strcat, strsubcategory)

    End Sub
    ''' <summary>
    ''' Posts the form as the new content of question gintqid with op 9 to PaperExamScripts.php.
    ''' Reply "3" means updated and triggers the exhibit upload; "1", "2" and "4" are shown as
    ''' errors. gintqid must still name the shown question, which Find, Next, Previous and delete
    ''' keep in step.
    ''' </summary>
    Private Sub update_quesdettoserver(ByVal strques As String, ByVal strexhibitpath As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)

        Dim straction As String
        straction = "9"
        Dim intscore As String
        intscore = cboscore.Text
        Dim strsubquestype As String = "NA"
        Dim strdiflevel As String = "NA"
        strexmessage = ""

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/PaperExamScripts.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                strdata = "as=" & gstrmode & "&op=" & straction & "&candidateid=" & gstrcandid & "&examname=" & gfoldername _
                & "&qname=" & Uri.EscapeDataString(strques) & "&qtype=" & gstrqtype & "&exhibit=" & strexhibitpath & "&grade=" & intscore _
                & "&catid=" & strcat & "&expln=" & Uri.EscapeDataString(strexpln) & "&startqid=" & gintqid _
                & "&subcatid=" & strsubcategory & "&subqtype=" & strsubquestype & "&dlevel=" & strdiflevel
                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim res As String = reader.ReadToEnd()
                reader.Close()
                objResponseStream.Close()
                webres.Close()
                If res = "1" Then
                    MsgBox("Could not update question", vbInformation, "update question")

                    Exit Sub
                ElseIf res = "2" Then
                    MsgBox("Could not enter one of the answer option", vbInformation, "update question")

                    Exit Sub
                ElseIf res = "3" Then
                    proctoupload_qusaudandexhibit(strexhibitpath)

                    If strexmessage = "" Then
                        MsgBox("Updated successfully")

                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion updated could not upload image/audio/video file,please check your ftp login", MsgBoxStyle.Information, "upload exhibit failure")
                        Exit Sub
                    End If

                ElseIf res = "4" Then
                    MsgBox("Category not found", vbInformation, "no categories")
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch exp As Exception
            MsgBox(exp.Message)
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Any change of category, including the one fill_category makes, reloads the subcategory list
    ''' from the server.
    ''' </summary>
    Private Sub cbocategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbocategory.SelectedIndexChanged
        procto_listsubcategory()
    End Sub

    ''' <summary>
    ''' Fetches the subcategories of the selected category (op 20) and fills cbosubcategory. A reply
    ''' of "1" clears the combo and returns, and no network returns with the combo untouched. After
    ''' an exception, fill_subcategory runs with whatever reply was read, and "" clears the combo.
    ''' </summary>
    Private Sub procto_listsubcategory()
        Dim strcategory As String = ""
        Dim strtmpcategory As String = cbocategory.Text
        Dim straction As String = "20"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Ssl3 Or System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
                Dim WebReq As HttpWebRequest
                Dim objResponseStream As Stream = Nothing
                Dim webres As WebResponse
                Dim uriString As Uri

                uriString = New Uri(gserverurl & "/AuthorExamOperations.php")
                WebReq = CType(HttpWebRequest.Create(uriString), HttpWebRequest)
                Dim strdata As String = ""
                strdata = "&op=" & straction & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&category=" & strtmpcategory
                Dim arrdata() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)

                WebReq.Method = "POST"

                WebReq.ContentType = "application/x-www-form-urlencoded"
                objResponseStream = WebReq.GetRequestStream()
                objResponseStream.Write(arrdata, 0, arrdata.Length)
                objResponseStream.Close()

                webres = WebReq.GetResponse()
                objResponseStream = webres.GetResponseStream()

                Dim reader As StreamReader = New StreamReader(objResponseStream)
                Dim res As String = reader.ReadToEnd()
                strcategory = res
                If res = "1" Then

                    cbosubcategory.Text = ""
                    cbosubcategory.Items.Clear()
                    Exit Sub
                End If
                reader.Close()
                objResponseStream.Close()
                webres.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch exp As Exception
            MsgBox(exp.Message)

        End Try
        fill_subcategory(strcategory)
    End Sub

    ''' <summary>
    ''' Uses the same '#' splitting as fill_category, but empties the combo first, so a reload never
    ''' duplicates items; the first item is selected when any were added.
    ''' </summary>
    Private Sub fill_subcategory(ByVal strcategory As String)
        cbosubcategory.Text = ""
        cbosubcategory.Items.Clear()
        Dim strarrsubcategory() As String
        Dim intctr As Integer
        intctr = 0
        If strcategory <> "" Then
            strarrsubcategory = Split(strcategory, "#")
            If UBound(strarrsubcategory) > 0 Then
                For intctr = 0 To UBound(strarrsubcategory) - 1
                    cbosubcategory.Items.Add(strarrsubcategory(intctr))
                Next
            Else
                If UBound(strarrsubcategory) = 0 Then
                    cbosubcategory.Items.Add(strarrsubcategory(0))
                End If
            End If
            If cbosubcategory.Items.Count > 0 Then cbosubcategory.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Both branches mark the key as handled, so no typed character, Backspace included, reaches
    ''' the combo; a category can only be chosen from the list.
    ''' </summary>
    Private Sub cbocategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbocategory.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Delete arrives as KeyDown rather than KeyPress, so it is blocked here as well.
    ''' </summary>
    Private Sub cbocategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbocategory.KeyDown
        If e.KeyCode = Keys.Delete Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Blocks every typed character, so a subcategory can only be picked from the list.
    ''' </summary>
    Private Sub cbosubcategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosubcategory.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub cbosubcategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbosubcategory.KeyDown
        If e.KeyCode = Keys.Delete Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Blocks every typed character, so the score can only be one of the listed grades.
    ''' </summary>
    Private Sub cboscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboscore.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub cboscore_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboscore.KeyDown
        If e.KeyCode = Keys.Delete Then e.Handled = True
    End Sub


End Class

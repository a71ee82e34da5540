Imports System.Net
Imports System.IO
Imports System.IO.Path
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Xml
Imports System.Net.WebClient
''' <summary>
''' Windows form for authoring questions whose question and explanation are PDF files. It talks to
''' server scripts with form-encoded POST requests, downloads files over HTTP into the application
''' folder and uploads them over FTP. Navigation runs on the shared gstrqids table of "position#qid"
''' entries together with curqind and gintqid, and gstrevent picks which buttons show and whether
''' saving adds or updates.
''' </summary>
Public Class frmpdf1

    ''' <summary>
    ''' curqind is the 1-based position of the shown question within gstrqids, and the Next,
    ''' Previous, Find and Delete handlers move it. IntPrevQuestionId records the position the
    ''' navigation handlers last tried.
    ''' </summary>
    Dim curqind, IntPrevQuestionId As Short
    Dim intTotalQuest As Integer
    ''' <summary>
    ''' strtmpquesids receives the raw '#'-separated question id list from fetchtotnumofques and is
    ''' emptied when the server replies "1". strquesdet keeps the raw reply of the last question
    ''' fetch.
    ''' </summary>
    Dim strquesdet, strtmpquesids As String
    Dim strtmpques() As String
    ''' <summary>
    ''' Empty after a successful FTP upload and holding the WebException message after a failed one.
    ''' The save, insert and update routines check it after uploading to choose their message.
    ''' </summary>
    Dim strexmessage As String
    ''' <summary>
    ''' Raw EnteredBy and LastEditedBy column values, either "Admin#&lt;id&gt;", "Author#&lt;id&gt;"
    ''' or plain text, which displayques_enterandeditedby turns into label text.
    ''' </summary>
    Dim strenteredby As String = ""
    Dim streditedby As String = ""
    ''' <summary>
    ''' Set from the reply of fetch_authnameforid and fetch_adminnameforid, or "No Record Found"
    ''' when the request throws. When the network is unavailable they keep their previous values.
    ''' </summary>
    Dim strauthname, stradminname As String
    ''' <summary>
    ''' Holds the rows read from the downloaded Question.xml. proto_sendqid_toserver replaces it
    ''' with an empty table before every fetch, so a failed fetch leaves it empty rather than
    ''' holding the previous question.
    ''' </summary>
    Dim dtques As DataTable

    ''' <summary>
    ''' When the user closes the form, it opens frmauthorpenpaper and disposes this form. Closes for
    ''' any other reason pass through untouched.
    ''' </summary>
    Private Sub frmpdf1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        ' Keeping the incoming Cancel value and writing it back means this handler never cancels
        ' or un-cancels the close itself.
        Dim blnCancel As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing

                Dim frm As New frmauthorpenpaper
                frm.Show()
                Me.Dispose()

                e.Cancel = blnCancel
        End Select
    End Sub

    ''' <summary>
    ''' Resets the index table, shows the server name and loads the categories before any question
    ''' is populated, so a question's category text can match a loaded item. It then branches on
    ''' gstrevent, and visibilityofcontrols runs last because it overrides the button states set in
    ''' the branches.
    ''' </summary>
    Private Sub frmpdf1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A single empty slot marks an empty table: every loop over gstrqids stops at UBound - 1.
        ReDim gstrqids(0)
        lbleditedby.Visible = False
        lblenteredby.Visible = False
        Dim strservername As String
        strservername = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strservername
        ' Index 0 is the default score for a blank question; populate_score_combo replaces it when
        ' an existing question is shown.
        cboscore.SelectedIndex = 0
        fetch_category_details_fromserver()

        ' Mode "e" builds the index table from the server, takes its first entry and shows it.
        ' Previous is disabled because the first question is already on screen.
        If gstrevent = "e" Then
            insertqidtable()
            fetchqidandindex()
            lblqid.Text = gintqid
            butprevious.Enabled = False
            lbleditedby.Visible = True
            lblenteredby.Visible = True
            PopulatequestionandAnswer()
            txtquestion.SelectionStart = 0
        ElseIf gstrevent = "a" Then
            insertqidtable()
            fetchqidandindex_foraddandinsert()
            clearcontrols()
            lblqid.Text = fetch_newqidfromserver()
            If txtquestion.Visible = True And txtquestion.Enabled = True Then
                txtquestion.Focus()

            End If

        ElseIf gstrevent = "I" Then
            clearcontrols()
            lblqid.Text = gintqid
            If txtquestion.Visible = True And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If

        ElseIf gstrevent = "r" Then
            lblqid.Text = gintqid
            lbleditedby.Visible = True
            lblenteredby.Visible = True
            PopulatequestionandAnswer()
        End If
        visibilityofcontrols()
    End Sub

    ''' <summary>
    ''' Sets button visibility per mode. "e" and "r" relabel the save button as Edit because
    ''' InsertUpdatetables routes both modes to an update instead of an add.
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
    ''' Posts op 6 to AuthorExamOperations.php and returns the raw reply, which callers put straight
    ''' into lblqid. It returns "" when the request throws. When the network is unavailable it shows
    ''' a message and returns Nothing.
    ''' </summary>
    Private Function fetch_newqidfromserver() As String
        Dim strop As String = "6"
        Dim strresponse As String = ""
        Try
            If My.Computer.Network.IsAvailable = True Then
                ' SecurityProtocol is a process-wide setting, and every request in this form
                ' assigns it again before connecting.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim objresponse As WebResponse
                Dim ServerStream As System.IO.Stream = Nothing
                Dim objStreamReader As System.IO.StreamReader
                Dim uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim request = DirectCast(HttpWebRequest.Create(uri), HttpWebRequest)
                Dim strresultbuildinexam As String = ""
                ' The body starts with '&', so the server receives an empty first pair before op.
                ' Every request in this form builds its body the same way.
                strresultbuildinexam = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                Dim postDataBuildinexam As Byte() = System.Text.Encoding.UTF8.GetBytes(strresultbuildinexam)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ServerStream = request.GetRequestStream()
                ServerStream.Write(postDataBuildinexam, 0, postDataBuildinexam.Length)
                ServerStream.Close()
                objresponse = request.GetResponse()
                ServerStream = objresponse.GetResponseStream()
                objStreamReader = New System.IO.StreamReader(ServerStream)
                Dim strserverresponse As String = objStreamReader.ReadToEnd()
                strresponse = strserverresponse
                objStreamReader.Close()
                ServerStream.Close()
                objresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

        End Try
        Return strresponse

    End Function

    ''' <summary>
    ''' Points curqind and gintqid at the last real entry of gstrqids. insertqidtable always leaves
    ''' an empty slot at the end, which is why it reads index UBound - 1. Example: ids "12#15#" give
    ''' {"1#12","2#15",""}, so curqind becomes 2 and gintqid becomes 15.
    ''' </summary>
    Private Sub fetchqidandindex_foraddandinsert()
        Dim intuboundofqid As Integer = 0
        Dim strqid As String
        ' With an empty table (UBound 0), curqind and gintqid keep their previous values.
        If UBound(gstrqids) > 0 Then

            intuboundofqid = UBound(gstrqids) - 1
            strqid = gstrqids(intuboundofqid)
            Dim strtempques() As String = Split(strqid, "#")
            Dim shtqidd As Short = strtempques(1)
            curqind = CShort(strtempques(0))
            gintqid = shtqidd
        End If

    End Sub

    ''' <summary>
    ''' Posts op 4 and feeds the '#'-separated reply to fill_category. A reply of "1" shows "No
    ''' categories found" and leaves the combo unfilled. If the request throws, strcategories is
    ''' still "" unless the reply was already read, so fill_category adds nothing.
    ''' </summary>
    Private Sub fetch_category_details_fromserver()
        Dim strop As String = "4"
        Dim strcategories As String = ""
        Try
            If My.Computer.Network.IsAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim objresponse As WebResponse
                Dim ServerStream As System.IO.Stream = Nothing
                Dim objStreamReader As System.IO.StreamReader
                Dim uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim request = DirectCast(HttpWebRequest.Create(uri), HttpWebRequest)
                Dim strresultbuildinexam As String = ""
                strresultbuildinexam = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode
                Dim postDataBuildinexam As Byte() = System.Text.Encoding.UTF8.GetBytes(strresultbuildinexam)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ServerStream = request.GetRequestStream()
                ServerStream.Write(postDataBuildinexam, 0, postDataBuildinexam.Length)
                ServerStream.Close()
                objresponse = request.GetResponse()
                ServerStream = objresponse.GetResponseStream()
                objStreamReader = New System.IO.StreamReader(ServerStream)
                Dim strserverresponse As String = objStreamReader.ReadToEnd()
                strcategories = strserverresponse
                If strserverresponse = "1" Then
                    MsgBox("No categories found", vbInformation, "categories not found")
                    Exit Sub
                End If
                objStreamReader.Close()
                ServerStream.Close()
                objresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' fill_category appends to the existing items, so callers that reload the categories clear
        ' cbocategory.Items first to avoid duplicates.
        fill_category(strcategories)


    End Sub

    ''' <summary>
    ''' Adds the '#'-separated names to cbocategory. When the text contains a '#', the last piece is
    ''' always dropped because the server list ends with '#'. Example: "Math#Science#" splits to
    ''' {"Math","Science",""} and adds two items. A single name with no '#' is added whole.
    ''' </summary>
    Private Sub fill_category(ByVal strcategory As String)

        Dim intcnt As Integer = 0
        If strcategory <> "" Then
            Dim strsp() As String = Split(strcategory, "#")
            If UBound(strsp) > 0 Then

                Dim intuboundofques As Integer = UBound(strsp) - 1

                intcnt = 0
                While intcnt <= intuboundofques
                    cbocategory.Items.Add(strsp(intcnt))
                    intcnt = intcnt + 1
                End While
            ElseIf UBound(strsp) = 0 Then
                cbocategory.Items.Add(strsp(0))
            End If
        End If
        If cbocategory.Items.Count > 0 Then
            ' Changing the selected index raises SelectedIndexChanged, which calls
            ' procto_listsubcategory and loads that category's subcategories from the server.
            cbocategory.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds gstrqids as "position#qid" entries, numbering only the non-empty ids from 1 and
    ''' adding a trailing empty slot after each one. Example: a reply of "12#15#" yields
    ''' {"1#12","2#15",""}.
    ''' </summary>
    Private Sub insertqidtable()

        ReDim gstrqids(0)
        fetchtotnumofques()
        Dim strtmpque() As String = Split(strtmpquesids, "#")
        Dim intcnt As Integer
        Dim shtquesid As Short
        ' A reply without any '#' (empty, or a single id with no separator) leaves the table
        ' empty.
        If UBound(strtmpque) > 0 Then
            For intcnt = 0 To UBound(strtmpque)
                If strtmpque(intcnt) <> "" Then
                    shtquesid = shtquesid + 1
                    ' Writes into the current last slot and then grows the array by one, which
                    ' keeps an empty slot at the end.
                    gstrqids(UBound(gstrqids)) = CStr(shtquesid) & "#" & strtmpque(intcnt)
                    ReDim Preserve gstrqids(UBound(gstrqids) + 1)
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Posts op 9 with the question type and keeps the raw id list in strtmpquesids. "1" means no
    ''' questions and empties the list. When offline, or when the request throws before the reply is
    ''' read, strtmpquesids keeps its previous value.
    ''' </summary>
    Private Sub fetchtotnumofques()
        Dim strop As String = "9"
        Try
            If My.Computer.Network.IsAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim objresponse As WebResponse
                Dim ServerStream As System.IO.Stream = Nothing
                Dim objStreamReader As System.IO.StreamReader
                Dim uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim request = DirectCast(HttpWebRequest.Create(uri), HttpWebRequest)
                Dim strresultbuildinexam As String = ""
                strresultbuildinexam = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qtype=" & gstrqtype & "&as=" & gstrmode
                Dim postDataBuildinexam As Byte() = System.Text.Encoding.UTF8.GetBytes(strresultbuildinexam)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ServerStream = request.GetRequestStream()
                ServerStream.Write(postDataBuildinexam, 0, postDataBuildinexam.Length)
                ServerStream.Close()
                objresponse = request.GetResponse()
                ServerStream = objresponse.GetResponseStream()
                objStreamReader = New System.IO.StreamReader(ServerStream)
                Dim strserverresponse As String = objStreamReader.ReadToEnd()
                strtmpquesids = strserverresponse
                If strserverresponse = "1" Then
                    strtmpquesids = ""

                    Exit Sub
                End If

                objStreamReader.Close()
                ServerStream.Close()
                objresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Points curqind and gintqid at the first table entry. For example, "1#12" gives curqind 1 and
    ''' gintqid 12. An empty table leaves both unchanged.
    ''' </summary>
    Private Sub fetchqidandindex()
        If UBound(gstrqids) > 0 Then
            Dim strqid As String = gstrqids(0)
            Dim strtempques() As String = Split(strqid, "#")
            Dim shtqidd As Short = strtempques(1)
            curqind = CShort(strtempques(0))
            gintqid = shtqidd
        End If
    End Sub

    ''' <summary>
    ''' Fetches the question gintqid into dtques through proto_sendqid_toserver, clears the form,
    ''' then copies each row into the controls. If several rows arrive, the last one wins. The PDF
    ''' files named in QName and Expln are downloaded into the application folder so they can be
    ''' opened and uploaded again later.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        ReDim strtmpques(0)
        Dim intqid As Integer
        Dim strqtype As String = ""
        intqid = gintqid
        Dim intscore As Integer
        Dim stransname As String = ""
        Dim strcat As String = ""
        proto_sendqid_toserver(CShort(intqid))
        clearcontrols()
        ' If the fetch failed, dtques is the fresh empty table, so nothing is copied and the
        ' controls keep their placeholder texts.
        For Each drrow As DataRow In dtques.Rows
            txtquestion.Text = drrow("QName")
            ' QName holds a file name, not the question text; it is downloaded from the user's
            ' exam folder on the server.
            procto_download_imagefile(txtquestion.Text)
            strqtype = drrow("QType")
            txtquestion.Tag = gintqid
            intscore = Convert.ToInt32(drrow("Grade"))
            populate_score_combo(intscore)
            strcat = drrow("CatName")
            ' The category is set before the subcategory. When the text matches an item and
            ' changes the selection, the change handler reloads the subcategory list, and the
            ' subcategory text is applied after that.
            cbocategory.Text = strcat
            txtExpln.Text = drrow("Expln")
            procto_download_imagefile(txtExpln.Text)
            stransname = drrow("SubCatName")
            strenteredby = drrow("EnteredBy")
            streditedby = drrow("LastEditedBy")
            ' "" and "NA" both mean no subcategory, so the subcategory combo keeps whatever the
            ' category change loaded.
            If stransname <> "" And stransname <> "NA" Then
                cbosubcategory.Text = stransname
            End If
        Next
        lblqid.Text = gintqid
        ' Turns the stored "Admin#id" or "Author#id" values into names on the two labels.
        displayques_enterandeditedby()
    End Sub

    ''' <summary>
    ''' Shows grades 1 to 10 in cboscore. Any other grade leaves the combo as it was, which after
    ''' Load is index 0. Grade 6 also sets SelectedIndex 5 before the text.
    ''' </summary>
    Private Sub populate_score_combo(ByVal intscore As Integer)
        If intscore = 1 Then
            cboscore.Text = CStr(1)
        ElseIf intscore = 2 Then
            cboscore.Text = CStr(2)
        ElseIf intscore = 3 Then
            cboscore.Text = CStr(3)
        ElseIf intscore = 4 Then
            cboscore.Text = CStr(4)
        ElseIf intscore = 5 Then
            cboscore.Text = CStr(5)
        ElseIf intscore = 6 Then
            cboscore.SelectedIndex = 5
            cboscore.Text = CStr(6)

        ElseIf intscore = 7 Then
            cboscore.Text = CStr(7)
        ElseIf intscore = 8 Then
            cboscore.Text = CStr(8)
        ElseIf intscore = 9 Then
            cboscore.Text = CStr(9)
        ElseIf intscore = 10 Then
            cboscore.Text = CStr(10)
        End If
    End Sub


    ''' <summary>
    ''' Blanks only the TextBoxes directly inside TableLayoutPanel3, then restores the two
    ''' placeholder texts. validatedata, the save routines and the click handlers compare against
    ''' these exact strings, so they must stay identical everywhere.
    ''' </summary>
    Private Sub clearcontrols()
        Dim c As Control
        Dim txtbox As TextBox
        For Each c In TableLayoutPanel3.Controls
            If c.GetType Is GetType(TextBox) Then
                txtbox = CType(c, TextBox)
                txtbox.Text = ""
            End If
        Next
        txtquestion.Text = "Click here to browse question"
        txtExpln.Text = "Click here to browse explanation"

    End Sub

    ''' <summary>
    ''' Each value of the form "Admin#&lt;id&gt;" is resolved through the op 7 lookup and each
    ''' "Author#&lt;id&gt;" through the op 8 lookup. Any other prefix before '#' leaves the label
    ''' unchanged. A value with no '#' is shown as is, with "NA" shown as "None". An empty value
    ''' leaves its label untouched. Example: "Author#5" calls fetch_authnameforid(5) and shows
    ''' "Entered By: &lt;name&gt;".
    ''' </summary>
    Private Sub displayques_enterandeditedby()
        Dim strentered() As String
        Dim stredited() As String
        If strenteredby <> "" Then
            strentered = Split(strenteredby, "#")
            Dim intenterid, intediterid As Integer
            Dim strtemp As String
            If UBound(strentered) > 0 Then
                strtemp = strentered(0)
                If strtemp = "Admin" Then
                    ' CInt throws if the text after '#' is not numeric.
                    intenterid = CInt(strentered(1))
                    fetch_adminnameforid(intenterid)
                    ' "No Record Found" comes from the lookup's catch block, or from the server
                    ' sending that text, and is shown as "None".
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " & stradminname


                ElseIf strtemp = "Author" Then
                    intediterid = CInt(strentered(1))
                    fetch_authnameforid(intediterid)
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
        If streditedby <> "" Then
            stredited = Split(streditedby, "#")
            Dim intenterid, intediterid As Integer
            Dim strtemp As String
            If UBound(stredited) > 0 Then
                strtemp = stredited(0)
                If strtemp = "Admin" Then
                    intenterid = CInt(stredited(1))
                    fetch_adminnameforid(intenterid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    ' The admin branch labels the editor "Last Edited By:" while the author and
                    ' plain branches use "Edited By:".
                    lbleditedby.Text = "Last Edited By: " & stradminname


                ElseIf strtemp = "Author" Then
                    intediterid = CInt(stredited(1))
                    fetch_authnameforid(intediterid)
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
    ''' Posts op 7 with the admin id to AuthorCreatedb.php and stores the raw reply in stradminname.
    ''' If the request throws, it stores "No Record Found". When offline it only shows a message, so
    ''' the label will show whatever name was stored before.
    ''' </summary>
    Private Sub fetch_adminnameforid(ByVal intadminid As Integer)
        Dim strop As String = "7"
        Try
            If My.Computer.Network.IsAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim objresponse As WebResponse
                Dim ServerStream As System.IO.Stream = Nothing
                Dim objStreamReader As System.IO.StreamReader
                Dim uri = New Uri(gserverurl & "/AuthorCreatedb.php")
                Dim request = DirectCast(HttpWebRequest.Create(uri), HttpWebRequest)
                Dim strresultcheck As String = ""
                strresultcheck = "&op=" & strop & "&adminid=" & intadminid
                Dim postDatacheck As Byte() = System.Text.Encoding.UTF8.GetBytes(strresultcheck)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ServerStream = request.GetRequestStream()
                ServerStream.Write(postDatacheck, 0, postDatacheck.Length)
                ServerStream.Close()
                objresponse = request.GetResponse()
                ServerStream = objresponse.GetResponseStream()
                objStreamReader = New System.IO.StreamReader(ServerStream)
                Dim strserverresponse As String = objStreamReader.ReadToEnd()
                stradminname = strserverresponse
                objStreamReader.Close()
                ServerStream.Close()
                objresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            stradminname = "No Record Found"
        End Try

    End Sub

    ''' <summary>
    ''' Same as fetch_adminnameforid, but with op 8 and the author id, storing into strauthname.
    ''' </summary>
    Private Sub fetch_authnameforid(ByVal intauthid As Integer)
        Dim strop As String = "8"
        Try
            If My.Computer.Network.IsAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim objresponse As WebResponse
                Dim ServerStream As System.IO.Stream = Nothing
                Dim objStreamReader As System.IO.StreamReader
                Dim uri = New Uri(gserverurl & "/AuthorCreatedb.php")
                Dim request = DirectCast(HttpWebRequest.Create(uri), HttpWebRequest)
                Dim strresultcheck As String = ""
                strresultcheck = "&op=" & strop & "&authorid=" & intauthid
                Dim postDatacheck As Byte() = System.Text.Encoding.UTF8.GetBytes(strresultcheck)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ServerStream = request.GetRequestStream()
                ServerStream.Write(postDatacheck, 0, postDatacheck.Length)
                ServerStream.Close()
                objresponse = request.GetResponse()
                ServerStream = objresponse.GetResponseStream()
                objStreamReader = New System.IO.StreamReader(ServerStream)
                Dim strserverresponse As String = objStreamReader.ReadToEnd()
                strauthname = strserverresponse
                objStreamReader.Close()
                ServerStream.Close()
                objresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strauthname = "No Record Found"
        End Try

    End Sub

    ''' <summary>
    ''' Posts op 8 with startqid to PaperExamScripts.php. The reply is a status code. "4" means the
    ''' question data can be fetched, so Question.xml is downloaded into dtques. Codes 1 to 3 show a
    ''' message. Any other reply, an exception or no network leave dtques as the empty table created
    ''' first.
    ''' </summary>
    Private Sub proto_sendqid_toserver(ByVal shcurqid As Short)
        Dim strop As String = "8"
        dtques = New DataTable
        Try
            If My.Computer.Network.IsAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim objresponse As WebResponse
                Dim ServerStream As System.IO.Stream = Nothing
                Dim objStreamReader As System.IO.StreamReader
                Dim uri = New Uri(gserverurl & "/PaperExamScripts.php")
                Dim request = DirectCast(HttpWebRequest.Create(uri), HttpWebRequest)
                Dim strresultbuildinexam As String = ""
                strresultbuildinexam = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & CStr(shcurqid) & "&as=" & gstrmode
                Dim postDataBuildinexam As Byte() = System.Text.Encoding.UTF8.GetBytes(strresultbuildinexam)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ServerStream = request.GetRequestStream()
                ServerStream.Write(postDataBuildinexam, 0, postDataBuildinexam.Length)
                ServerStream.Close()
                objresponse = request.GetResponse()
                ServerStream = objresponse.GetResponseStream()
                objStreamReader = New System.IO.StreamReader(ServerStream)
                Dim strserverresponse As String = objStreamReader.ReadToEnd()
                objStreamReader.Close()
                ServerStream.Close()
                objresponse.Close()
                strquesdet = strserverresponse
                If strserverresponse = "1" Then
                    MsgBox("QId not found", vbInformation, "Qid not found")
                    Exit Sub
                ElseIf strserverresponse = "2" Then
                    MsgBox("could not fetch category name", vbInformation, "category not found")
                    Exit Sub
                ElseIf strserverresponse = "3" Then
                    MsgBox("could not fetch answers", vbInformation, "answers not found")
                    Exit Sub
                ElseIf strserverresponse = "4" Then
                    ' Only this branch fills dtques; every other path leaves
                    ' PopulatequestionandAnswer with no rows to show.
                    procto_download_quesdetfile()

                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Downloads Question.xml from the server folder User&lt;id&gt;_&lt;exam&gt;. The id is the
    ''' candidate id in mode "1" and the admin id in mode "2". Any other mode leaves the folder
    ''' segment empty. The local copy is deleted first, so if the download fails nothing is read and
    ''' dtques stays empty instead of holding an older file.
    ''' </summary>
    Private Sub procto_download_quesdetfile()
        Dim strfromfile As String = ""
        Dim strtofile As String = ""
        Dim strcand As String = ""
        If gstrmode = "1" Then
            strcand = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strcand = "User" & gstradminid & "_" & gfoldername
        End If

        strfromfile = gserverurl & "/" & strcand & "/" & "Question.xml"
        strtofile = App_path() & "\Question.xml"
        If checkfor_fileexists(strtofile) = True Then
            procto_delete_file(strtofile)
        End If

        If My.Computer.Network.IsAvailable = True Then
            If GetFile(strfromfile, strtofile) = True Then
                procto_read_from_questionxmlfile()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Loads the first table of Question.xml into dtques. If the file is absent, dtques stays an
    ''' empty table.
    ''' </summary>
    Private Sub procto_read_from_questionxmlfile()
        Dim ds As New DataSet
        dtques = New DataTable
        dtques.Rows.Clear()
        If File.Exists(App_path() & "\Question.xml") Then
            ds.ReadXml(App_path() & "\Question.xml")
            dtques = ds.Tables(0)
        End If
    End Sub

    ''' <summary>
    ''' Downloads the named question or explanation file from the user's server folder into the
    ''' application folder, built the same way as in procto_download_quesdetfile. The local copy is
    ''' deleted first and the GetFile result is ignored, so a failed download leaves no local file.
    ''' </summary>
    Private Sub procto_download_imagefile(ByVal strexhibitpath As String)

        Dim strfromfile As String = ""
        Dim strtofile As String = ""
        Dim strcand As String = ""
        If gstrmode = "1" Then
            strcand = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strcand = "User" & gstradminid & "_" & gfoldername
        End If

        strfromfile = gserverurl & "/" & strcand & "/" & strexhibitpath
        strtofile = App_path() & "\" & strexhibitpath
        ' Skips the download when the name resolves outside the application folder. For example,
        ' "..\a.pdf" resolves to the parent folder and is skipped.
        If is_path_within_folder(App_path(), strtofile) = False Then
            Exit Sub
        End If
        If checkfor_fileexists(strtofile) = True Then
            procto_delete_file(strtofile)
        End If

        If My.Computer.Network.IsAvailable = True Then
            GetFile(strfromfile, strtofile)
        End If

    End Sub

    ''' <summary>
    ''' Both paths are made absolute before comparing. A trailing separator is added to the base so
    ''' that "C:\App" does not match "C:\AppData\x". Any exception, such as invalid path characters,
    ''' gives False.
    ''' </summary>
    Private Function is_path_within_folder(ByVal strbase As String, ByVal strpath As String) As Boolean
        Try
            Dim strfullbase As String = Path.GetFullPath(strbase & "\")
            Return Path.GetFullPath(strpath).StartsWith(strfullbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        Dim blnexists As Boolean
        If File.Exists(strfname) Then
            blnexists = True
        End If
        Return blnexists
    End Function

    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub


    ''' <summary>
    ''' Downloads a URL into a local file and returns True, or returns False on any exception. This
    ''' includes HTTP error statuses, because GetResponse throws a WebException for them.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean

        ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
        Dim objrequest As HttpWebRequest = DirectCast(WebRequest.Create(filename), HttpWebRequest)

        Try
            Dim objresponse As HttpWebResponse = objrequest.GetResponse
            Dim objnetworkStream As System.IO.Stream = objresponse.GetResponseStream()
            ' Read the first 20000000 bytes from the stream.
            Dim buffer(20000000) As Byte
            ' Keep track of the bytes read overall and during each iteration.
            Dim totalbytesread As Integer = buffer.Length
            Dim numbytesread As Integer = 0

            ' Reading at offset numbytesread with count totalbytesread keeps offset plus count
            ' equal to the buffer length. The loop ends when the stream returns 0 bytes or the
            ' buffer is full.
            While (totalbytesread > 0)
                Dim bytesreadthistime As Integer = objnetworkStream.Read(buffer, numbytesread, totalbytesread)
                If bytesreadthistime = 0 Then
                    Exit While
                End If
                numbytesread += bytesreadthistime
                totalbytesread -= bytesreadthistime
            End While
            ' OpenOrCreate does not truncate an existing file, so a longer old file would keep its
            ' tail. Both callers delete the target before calling.
            Dim objoutputStream As New System.IO.FileStream(newFile, FileMode.OpenOrCreate, System.IO.FileAccess.Write)
            objoutputStream.Write(buffer, 0, numbytesread)

            objnetworkStream.Close()
            objoutputStream.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Both branches set Handled, so every typed character is suppressed and the category can only
    ''' be picked from the list.
    ''' </summary>
    Private Sub cbocategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbocategory.KeyPress
        If e.KeyChar = Chr(CInt(Keys.Back)) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Delete does not raise KeyPress, so it is suppressed here to keep the combo text from being
    ''' edited.
    ''' </summary>
    Private Sub cbocategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbocategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Blocks typing in the subcategory combo the same way as the category combo.
    ''' </summary>
    Private Sub cbosubcategory_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosubcategory.KeyPress
        If e.KeyChar = Chr(CInt(Keys.Back)) Then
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
    ''' Blocks typing in the score combo, so only the listed grades 1 to 10 can be chosen.
    ''' </summary>
    Private Sub cboscore_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboscore.KeyPress
        If e.KeyChar = Chr(CInt(Keys.Back)) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboscore_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboscore.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Posts op 20 with the selected category and passes the '#'-separated reply to
    ''' fill_subcategory. "1" means no subcategories and clears the combo. If the request throws,
    ''' fill_subcategory gets "" and clears the combo. When offline, the combo keeps its old items.
    ''' </summary>
    Private Sub procto_listsubcategory()
        Dim strsubcategories As String = ""
        Dim strcategory As String = cbocategory.Text
        Dim strop As String = "20"
        Try

            If My.Computer.Network.IsAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim objresponse As WebResponse
                Dim ServerStream As System.IO.Stream = Nothing
                Dim objStreamReader As System.IO.StreamReader
                Dim uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim request = DirectCast(HttpWebRequest.Create(uri), HttpWebRequest)
                Dim strresultbuildinexam As String = ""
                strresultbuildinexam = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&category=" & strcategory
                Dim postDataBuildinexam As Byte() = System.Text.Encoding.UTF8.GetBytes(strresultbuildinexam)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ServerStream = request.GetRequestStream()
                ServerStream.Write(postDataBuildinexam, 0, postDataBuildinexam.Length)
                ServerStream.Close()
                objresponse = request.GetResponse()
                ServerStream = objresponse.GetResponseStream()
                objStreamReader = New System.IO.StreamReader(ServerStream)
                Dim strserverresponse As String = objStreamReader.ReadToEnd()
                strsubcategories = strserverresponse
                If strserverresponse = "1" Then
                    cbosubcategory.Text = ""
                    cbosubcategory.Items.Clear()
                    Exit Sub

                End If

                objStreamReader.Close()
                ServerStream.Close()
                objresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
        End Try
        fill_subcategory(strsubcategories)
    End Sub

    ''' <summary>
    ''' Always clears the subcategory combo first, then adds names with the same trailing-piece rule
    ''' as fill_category. The first item is selected only when the reply was non-empty.
    ''' </summary>
    Private Sub fill_subcategory(ByVal strcategory As String)

        cbosubcategory.Text = ""
        cbosubcategory.Items.Clear()
        Dim intcnt As Integer = 0
        If strcategory <> "" Then
            Dim strsp() As String = Split(strcategory, "#")
            If UBound(strsp) > 0 Then

                Dim intuboundofques As Integer = UBound(strsp) - 1
                intcnt = 0
                While intcnt <= intuboundofques
                    cbosubcategory.Items.Add(strsp(intcnt))
                    intcnt = intcnt + 1
                End While
            ElseIf UBound(strsp) = 0 Then
                cbosubcategory.Items.Add(strsp(0))
            End If
            If cbosubcategory.Items.Count > 0 Then
                cbosubcategory.SelectedIndex = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Starts a new question: gets a new id from the server, shows Save, clears the form and
    ''' reloads the categories. Items are cleared first because fill_category appends.
    ''' </summary>
    Private Sub butaddnew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butaddnew.Click

        lblqid.Text = fetch_newqidfromserver()
        butsave.Visible = True
        butaddnew.Visible = False
        butinsert.Visible = False
        clearcontrols()
        cbocategory.Items.Clear()
        fetch_category_details_fromserver()
        txtquestion.Focus()
    End Sub

    ''' <summary>
    ''' Deletes the question whose id is in lblqid, then rebuilds the index table and shows a
    ''' question to replace it. Val turns an empty or non-numeric label into 0, which is reported as
    ''' no question.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butdelete.Click
        gintqid = Val(lblqid.Text)
        If gintqid <> 0 Then
            If MsgBox("Are you sure to Delete ?", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                proctosend_qidfor_delete()
                clearcontrols()
                lblqid.Text = ""
                cbocategory.Items.Clear()
                cbosubcategory.Items.Clear()
                fetch_category_details_fromserver()
                ' The server count decides whether anything is left; with 0 questions, navigation
                ' is disabled and the form stays blank.
                Dim intcount As Integer = fetch_totalques()
                If intcount = 0 Then
                    butnext.Enabled = False
                    butprevious.Enabled = False
                Else
                    insertqidtable()
                    ' First looks for the same id. If it is gone, it shows whatever now sits at
                    ' the old position. Example: {"1#12","2#15","3#20"} with 15 deleted at
                    ' position 2 becomes {"1#12","2#20"}, and position 2 shows question 20. If the
                    ' last question was deleted, nothing is shown.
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
    ''' Searches the table for position curqind. gintqid is overwritten on every pass, so on a match
    ''' it holds that entry's id. On a miss it holds the last entry's id, or is unchanged if the
    ''' table is empty.
    ''' </summary>
    Private Function check_curqindexists() As Boolean
        Dim blnfoundinserverarray As Boolean = False
        Dim intcounter As Integer
        For intcounter = 0 To UBound(gstrqids) - 1
            Dim strtemp() As String = Split(gstrqids(intcounter), "#")
            Dim curqid As Integer = strtemp(0)
            gintqid = strtemp(1)
            If curqid = curqind Then
                blnfoundinserverarray = True
                Exit For
            End If
        Next
        Return blnfoundinserverarray
    End Function

    ''' <summary>
    ''' Searches the table for the id in gintqid and, on a match, sets curqind to its position. On a
    ''' miss, curqind is unchanged.
    ''' </summary>
    Private Function check_questidexists() As Boolean
        Dim blnfoundinserverarray As Boolean = False
        Dim intcounter As Integer
        For intcounter = 0 To UBound(gstrqids) - 1
            Dim strtemp() As String = Split(gstrqids(intcounter), "#")
            Dim actualqid As Integer = strtemp(1)
            If actualqid = gintqid Then
                curqind = CShort(strtemp(0))
                blnfoundinserverarray = True
                Exit For
            End If
        Next
        Return blnfoundinserverarray
    End Function

    ''' <summary>
    ''' Posts op 2 to AuthorExamPreview.php and returns the reply as an integer. A non-numeric reply
    ''' makes CInt throw, and the catch returns 0. Being offline also returns 0, so callers treat
    ''' all of these as "no questions".
    ''' </summary>
    Private Function fetch_totalques() As Integer
        Dim strop As String = "2"
        Dim intans As Integer = 0
        Try
            If My.Computer.Network.IsAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim objresponse As WebResponse
                Dim ServerStream As System.IO.Stream = Nothing
                Dim objStreamReader As System.IO.StreamReader
                Dim uri = New Uri(gserverurl & "/AuthorExamPreview.php")
                Dim request = DirectCast(HttpWebRequest.Create(uri), HttpWebRequest)
                Dim strresultbuildinexam As String = ""
                strresultbuildinexam = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername
                Dim postDataBuildinexam As Byte() = System.Text.Encoding.UTF8.GetBytes(strresultbuildinexam)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ServerStream = request.GetRequestStream()
                ServerStream.Write(postDataBuildinexam, 0, postDataBuildinexam.Length)
                ServerStream.Close()
                objresponse = request.GetResponse()
                ServerStream = objresponse.GetResponseStream()
                objStreamReader = New System.IO.StreamReader(ServerStream)
                Dim strserverresponse As String = objStreamReader.ReadToEnd()
                intans = CInt(strserverresponse)
                objStreamReader.Close()
                ServerStream.Close()
                objresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

        End Try
        Return intans
    End Function


    ''' <summary>
    ''' Posts op 10 with the current gintqid. Replies 1 to 4 name the step that failed and 5
    ''' confirms the delete. The caller refreshes the form whatever the reply.
    ''' </summary>
    Private Sub proctosend_qidfor_delete()
        Dim strop As String = "10"
        Try
            If My.Computer.Network.IsAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim objresponse As WebResponse
                Dim ServerStream As System.IO.Stream = Nothing
                Dim objStreamReader As System.IO.StreamReader
                Dim uri = New Uri(gserverurl & "/PaperExamScripts.php")
                Dim request = DirectCast(HttpWebRequest.Create(uri), HttpWebRequest)
                Dim strresultbuildinexam As String = ""
                strresultbuildinexam = "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&startqid=" & gintqid & "&as=" & gstrmode
                Dim postDataBuildinexam As Byte() = System.Text.Encoding.UTF8.GetBytes(strresultbuildinexam)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ServerStream = request.GetRequestStream()
                ServerStream.Write(postDataBuildinexam, 0, postDataBuildinexam.Length)
                ServerStream.Close()
                objresponse = request.GetResponse()
                ServerStream = objresponse.GetResponseStream()
                objStreamReader = New System.IO.StreamReader(ServerStream)
                Dim strserverresponse As String = objStreamReader.ReadToEnd()
                objStreamReader.Close()
                ServerStream.Close()
                objresponse.Close()
                If strserverresponse = "1" Then
                    MsgBox("Could not delete data from Questions table", vbInformation, "Delete questions")
                    Exit Sub
                ElseIf strserverresponse = "2" Then
                    MsgBox("Could not reorder Questions table", vbInformation, "Delete questions")
                    Exit Sub
                ElseIf strserverresponse = "3" Then
                    MsgBox("Could not delete data from answers table", vbInformation, "Delete questions")
                    Exit Sub
                ElseIf strserverresponse = "4" Then
                    MsgBox("Could not reorder answers table", vbInformation, "Delete questions")
                    Exit Sub
                ElseIf strserverresponse = "5" Then
                    MsgBox("Question deleted successfully", vbInformation, "Delete questions")
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Looks up a typed question id in the index table and shows it. Next and Previous are
    ''' re-enabled before the input is checked, so they are enabled even when the input is rejected.
    ''' </summary>
    Private Sub butfind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butfind.Click

        If butprevious.Enabled = False Then
            butprevious.Enabled = True
        End If
        If butnext.Enabled = False Then
            butnext.Enabled = True
        End If
        If txtfind.Text = "" Then
            MsgBox("Please enter the question id ", vbInformation, "enter qid")
            txtfind.Focus()
        Else
            ' The range check runs before CShort so that values outside Short, such as 40000, get
            ' a message instead of an overflow. Fractions are rounded, so "12.4" finds id 12.
            If Not IsNumeric(txtfind.Text) OrElse Math.Abs(Math.Round(CDbl(txtfind.Text))) > Short.MaxValue Then
                MsgBox("Enter the valid input", vbInformation, "Invalid input")
                txtfind.Text = ""
                txtfind.Focus()
            Else
                Dim shtqid As Short = CShort(txtfind.Text)
                ' The current id and position are saved so that a failed search restores them and
                ' the form stays consistent with what is shown.
                Dim intprevqid As Integer = gintqid, shtprevind As Short = curqind
                gintqid = shtqid

                If check_questidexists() = True Then
                    PopulatequestionandAnswer()
                Else
                    gintqid = intprevqid
                    curqind = shtprevind
                    MsgBox("This question is not found", vbInformation, "find questions")

                End If

            End If

        End If
    End Sub

    Private Sub butins_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butins.Click
        procto_insert_question()
    End Sub

    ''' <summary>
    ''' Validates the form, escapes the file names and sends the question as an insert at the id
    ''' shown in lblqid. lblqid must hold a number here, or CShort throws.
    ''' </summary>
    Private Sub procto_insert_question()
        Dim strques As String = ""
        Dim strexpln As String
        strexmessage = ""
        If validatedata() = False Then
            Exit Sub
        End If
        gintqid = CShort(lblqid.Text)

        ' An empty explanation or the placeholder is sent as "NA", which the upload step skips.
        If txtExpln.Text = "" Then
            strexpln = "NA"
        ElseIf txtExpln.Text = "Click here to browse explanation" Then
            strexpln = "NA"
        Else
            ' On this path the explanation only has its single quotes doubled, while the question
            ' below also has its double quotes doubled.
            strexpln = Replace(txtExpln.Text, "'", "''")
        End If

        strques = Replace(txtquestion.Text, "'", "''")
        strques = replace_doublequotes(strques)
        Dim strcategory As String = cbocategory.Text
        ' An empty subcategory is sent as "NA", the same marker PopulatequestionandAnswer treats
        ' as none.
        Dim strsubcategory1 As String = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)
        Insert_question_detailsto_server(strques, strexpln, strcategory, strsubcategory1)
    End Sub

    ''' <summary>
    ''' Doubles every double quote, for example a"b becomes a""b. replace_doublequotes1 undoes it
    ''' before the file is uploaded.
    ''' </summary>
    Private Function replace_doublequotes(ByVal strtmpstring As String)
        Dim strmatch1 As String = """"
        Dim str1 As String = """" & """"
        strtmpstring = Replace(strtmpstring, strmatch1, str1)
        Return strtmpstring
    End Function

    ''' <summary>
    ''' Turns each pair of double quotes back into one, reversing replace_doublequotes.
    ''' </summary>
    Private Function replace_doublequotes1(ByVal strtmpstring As String)
        Dim strmatch1 As String = """" & """"
        Dim str1 As String = """"
        strtmpstring = Replace(strtmpstring, strmatch1, str1)
        Return strtmpstring
    End Function

    ''' <summary>
    ''' Posts op 14 with startqid to AuthorExamOperations.php to insert the question at that id.
    ''' Only qname and expln are URL-encoded. On reply "3", the question and explanation PDFs are
    ''' uploaded by FTP, and strexmessage decides which message is shown. Replies 1, 2 and 4 show
    ''' failures. Exceptions, including from the upload, are shown in a message box.
    ''' </summary>
    Private Sub Insert_question_detailsto_server(ByVal strques As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop As String = "14"
        Dim strscore As String = cboscore.Text
        Dim strsubqtype As String = "NA"
        Dim strDiffLevel As String = "NA"
        Dim strexhibit As String = "NA"
        strexmessage = ""
        Try
            If My.Computer.Network.IsAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim objresponse As WebResponse
                Dim ServerStream As System.IO.Stream = Nothing
                Dim objStreamReader As System.IO.StreamReader
                Dim uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                Dim request = DirectCast(HttpWebRequest.Create(uri), HttpWebRequest)
                Dim strresult As String = ""
                strresult = "as=" & gstrmode & "&op=" & strop & "&candidateid=" & gstrcandid & "&startqid=" & gintqid & "&examname=" & gfoldername & "&qname=" & WebUtility.UrlEncode(strques) & "&qtype=" & _
                    gstrqtype & "&exhibit=" & strexhibit & "&grade=" & strscore & "&catid=" & strcat & "&expln=" & WebUtility.UrlEncode(strexpln) & "&subcatid=" & strsubcategory & _
                    "&subqtype=" & strsubqtype & "&dlevel=" & strDiffLevel
                Dim postData As Byte() = System.Text.Encoding.UTF8.GetBytes(strresult)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ServerStream = request.GetRequestStream()
                ServerStream.Write(postData, 0, postData.Length)
                ServerStream.Close()
                objresponse = request.GetResponse()
                ServerStream = objresponse.GetResponseStream()
                objStreamReader = New System.IO.StreamReader(ServerStream)
                Dim strserverresponse As String = objStreamReader.ReadToEnd()
                objStreamReader.Close()
                ServerStream.Close()
                objresponse.Close()
                If strserverresponse = "1" Then
                    MsgBox("Could not enter question", vbInformation, "inser questions")
                    Exit Sub
                ElseIf strserverresponse = "2" Then
                    MsgBox("Could not enter one of the answer option", vbInformation, "inser questions")
                    Exit Sub
                ElseIf strserverresponse = "3" Then
                    ' The escaping is undone to get back the real file names. Replacing "" with "
                    ' and then '' with ' turns it''s back into it's, which is the name of the
                    ' local file.
                    proctoupload_qus_explnpdffile(Replace(replace_doublequotes1(strques), "''", "'"), Replace(replace_doublequotes1(strexpln), "''", "'"))
                    If strexmessage = "" Then
                        MsgBox("Inserted successfully")
                        Cursor = Cursors.Default
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Question inserted, could not upload exhibit/audio/video file,check your ftp login", vbInformation, "upload exhibit")
                        Cursor = Cursors.Default
                        Exit Sub
                    End If

                ElseIf strserverresponse = "4" Then
                    MsgBox("Category not found", vbInformation, "category not found")
                    Exit Sub

                End If


            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Cursor = Cursors.Default
            Exit Sub

        End Try
    End Sub

    ''' <summary>
    ''' Uploads the question file whenever its name is non-empty. The explanation is skipped when it
    ''' is "NA". validatedata has already rejected an empty question or the placeholder.
    ''' </summary>
    Private Sub proctoupload_qus_explnpdffile(ByVal strques As String, ByVal strexpln As String)
        If strques <> "" Then
            upload_exhibit_toftpserver(strques)
        End If
        If strexpln <> "" And strexpln <> "NA" Then
            upload_exhibit_toftpserver(strexpln)
        End If
    End Sub

    ''' <summary>
    ''' Uploads one file from the application directory to the FTP folder
    ''' User&lt;id&gt;_&lt;exam&gt;, using the same id rule as the downloads. On a NotLoggedIn reply
    ''' it shows frmftplogin and retries, up to three dialogs, unless gblnftplogincancel is set. Any
    ''' other WebException leaves its message in strexmessage and ends the loop. Other exceptions,
    ''' such as a missing local file, go to the caller's catch.
    ''' </summary>
    Private Sub upload_exhibit_toftpserver(ByVal strexhibitpath As String)
        Dim intcount As Integer = 0
        Dim blnagain As Boolean = False

        Call checkfor_ftploginfile()
        Do
            If blnagain = True Then
                Dim frm As New frmftplogin
                frm.ShowDialog()
                blnagain = False
                intcount = intcount + 1
            End If

            Cursor = Cursors.WaitCursor
            Dim strurl As String
            ' The URL and credentials are read inside the loop, so each retry after the login
            ' dialog uses their current values.
            strurl = functoretfinalftppath()
            Dim strcandid As String = ""
            If gstrmode = "1" Then
                strcandid = "User" & gstrcandid & "_" & gfoldername
            ElseIf gstrmode = "2" Then
                strcandid = "User" & gstradminid & "_" & gfoldername
            End If
            Dim fromfile As String = My.Application.Info.DirectoryPath & "\" & strexhibitpath
            Dim tofile As String = strexhibitpath
            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim request As System.Net.FtpWebRequest = DirectCast(WebRequest.Create(strurl & "/" & strcandid & "/" & tofile), FtpWebRequest)
                request.Credentials = New NetworkCredential(gstrserusername.Normalize, gstrserpasswd.Normalize)
                request.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                Dim bytes() As Byte = System.IO.File.ReadAllBytes(fromfile)
                Dim rs As IO.Stream = request.GetRequestStream()

                rs.Write(bytes, 0, bytes.Length)
                rs.Close()
                rs.Dispose()
                strexmessage = ""
                Cursor = Cursors.Default
            Catch ex As WebException
                strexmessage = ex.Message
                If TypeOf ex.Response Is FtpWebResponse AndAlso CType(ex.Response, FtpWebResponse).StatusCode = FtpStatusCode.NotLoggedIn Then
                    ' intcount counts the dialogs already shown. Example: failures with intcount
                    ' 0, 1 and 2 each open the dialog. The fourth failure sees 3, shows "Login
                    ' failed or canceled" and resets the cancel flag.
                    If intcount < 3 And gblnftplogincancel = False Then
                        blnagain = True
                        Continue Do
                    Else
                        MsgBox("Login failed or canceled", vbInformation, "Login failure")
                        gblnftplogincancel = False
                        blnagain = False
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            End Try
            ' Reached after a successful upload or a non-login WebException; only the login retry
            ' path loops.
            Exit Do
        Loop

    End Sub


    ''' <summary>
    ''' Checks the question, then the category, then the edition limit, stopping at the first
    ''' problem and showing one message. When gblndefserv is set, an id above 1000 in lblqid is
    ''' rejected; Val of an empty label is 0 and passes.
    ''' </summary>
    Private Function validatedata() As Boolean
        Dim blnisvalid As Boolean
        Dim strtmpstring As String = ""

        blnisvalid = True
        If txtquestion.Text = "" Then
            MsgBox("Please Enter the Question", vbInformation, "Question")
            blnisvalid = False
            txtquestion.Focus()

        ElseIf txtquestion.Text = "Click here to browse question" Then
            MsgBox("Please Enter the Question", vbInformation, "Question")
            blnisvalid = False
            txtquestion.Focus()
        ElseIf cbocategory.Text = "" Then
            MsgBox("select the category", vbInformation, "Category")
            blnisvalid = False
            cbocategory.Focus()
        ElseIf gblndefserv = True Then
            If Val(lblqid.Text) > 1000 Then
                MsgBox("Standard edition allows to add upto 1000 questions only", vbInformation, "add questions")
                blnisvalid = False
            End If

        End If


        Return blnisvalid

    End Function


    ''' <summary>
    ''' Moves to the next position in the index table. If there is none, it disables Next, steps
    ''' back one and redisplays the last question. Example: with three entries at position 3,
    ''' position 4 is not found, the message shows, curqind returns to 3 and the label jumps back so
    ''' entry 3 loads again.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butnext.Click
        streditedby = ""
        strenteredby = ""
        Dim blnfound As Boolean
        Dim curqid, actqind, intcount As Integer
        Dim strqidarr() As String
        Dim intans As Integer

        intans = fetch_totalques()
        ' Only an empty server total together with position 0 counts as no records; otherwise the
        ' table is searched.
        If curqind = 0 And intans = 0 Then
            MsgBox("No Records")

        Else
            curqind = CShort(curqind + 1)
asg:
            If butprevious.Enabled = False Then
                butprevious.Enabled = True
            End If

            IntPrevQuestionId = curqind
            For intcount = 0 To UBound(gstrqids) - 1
                strqidarr = Split(gstrqids(intcount), "#")
                curqid = CInt(strqidarr(0))
                actqind = CInt(strqidarr(1))
                ' gintqid is set on every pass, so when no position matches it ends as the last
                ' entry's id before the step-back retry.
                gintqid = actqind
                If curqind = curqid Then
                    blnfound = True
                    Exit For
                End If
            Next
            If blnfound = True Then
                PopulatequestionandAnswer()

            Else
                ' With an empty table, position 1 is not found, steps back to 0, and 0 stops the
                ' retry because it is not above 0.
                If curqind > 0 Then
                    IntPrevQuestionId = curqind
                    butnext.Enabled = False
                    MsgBox("You are at the Last Question", vbInformation, "Exam Questions")
                    curqind = CShort(IntPrevQuestionId - 1)
                    GoTo asg
                End If


            End If


        End If

    End Sub

    ''' <summary>
    ''' Mirrors butnext_Click for the previous position. If the position is below the first, it
    ''' disables Previous, steps forward one and redisplays the first question. In mode "a", the
    ''' button set is switched from adding to the navigation state.
    ''' </summary>
    Private Sub butprevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butprevious.Click
        Dim blnfound As Boolean
        Dim curqid, actqind, intcount As Integer
        Dim strqidarr() As String
        Dim intans As Integer
        intans = fetch_totalques()
        If curqind = 0 And intans = 0 Then
            MsgBox("No Records", vbInformation, "Exam questions")
        Else
            curqind = curqind - 1
asd:
            If butnext.Enabled = False Then
                butnext.Enabled = True
            End If
            If gstrevent = "a" Then
                butsave.Visible = False

                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True
            End If

            IntPrevQuestionId = curqind
            For intcount = 0 To UBound(gstrqids) - 1
                strqidarr = Split(gstrqids(intcount), "#")
                curqid = CInt(strqidarr(0))
                actqind = CInt(strqidarr(1))
                gintqid = actqind
                If curqind = curqid Then
                    blnfound = True
                    Exit For
                End If
            Next
            If blnfound = True Then
                PopulatequestionandAnswer()

            Else
                ' Example: from position 1, position 0 is not found, the message shows and curqind
                ' returns to 1. From 0 on an empty table, -1 is not found and the retry stops.
                If curqind >= 0 Then
                    IntPrevQuestionId = curqind
                    butprevious.Enabled = False
                    MsgBox("You are at the First Question", vbInformation, "Exam Questions")
                    curqind = curqind + 1
                    GoTo asd
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates first, so InsertUpdatetables only runs with a question and category chosen.
    ''' </summary>
    Private Sub butsave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butsave.Click

        If validatedata() = False Then
            Exit Sub
        End If
        InsertUpdatetables()


    End Sub
    ''' <summary>
    ''' In mode "a" it adds the question, then clears the form, reloads categories and fetches the
    ''' next id so another question can be entered. Modes "e" and "r" update the shown question. Any
    ''' other mode does nothing.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Dim strques, strcat, strsubcat, strchkdata, strexpln As String
        Dim intqid, inttotquestion As Integer
        strques = ""
        strcat = ""
        strexpln = ""
        strchkdata = ""
        strexmessage = ""
        Select Case gstrevent
            Case "a"
                If txtExpln.Text = "" Then
                    strexpln = "NA"
                ElseIf txtExpln.Text = "Click here to browse explanation" Then
                    strexpln = "NA"
                Else
                    ' These inline replacements do the same as replace_doublequotes, so the
                    ' explanation gets both quote escapes on this path.
                    strexpln = Replace(txtExpln.Text, "'", "''")
                    Dim strmatch1 As String = """"
                    Dim str1 As String = """" & """"
                    strexpln = Replace(strexpln, strmatch1, str1)
                End If
                strques = Replace(txtquestion.Text, "'", "''")
                strques = replace_doublequotes(strques)
                strcat = cbocategory.Text
                strsubcat = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)
                save_question_detailsto_server(strques, strexpln, strcat, strsubcat)
                clearcontrols()
                cbocategory.Items.Clear()
                cbosubcategory.Items.Clear()
                fetch_category_details_fromserver()
                lblqid.Text = fetch_newqidfromserver()
                ' With gblndefserv set, an id above 1000 closes the form after saving. CInt
                ' requires the fetched id to be numeric.
                If gblndefserv = True Then
                    intqid = CInt(lblqid.Text)
                    If intqid > 1000 Then
                        MsgBox("Standard edition allows to add upto 1000 questions only", vbInformation, "questions")
                        Me.Close()
                    End If
                End If

                Exit Sub
            Case "e", "r"
                procto_update_questions()

        End Select
    End Sub

    ''' <summary>
    ''' Posts op 4 to PaperExamScripts.php without a startqid. On reply "3" it uploads the PDFs, and
    ''' strexmessage picks the message. Replies 1 and 2 show failures, and any other reply shows
    ''' nothing.
    ''' </summary>
    Private Sub save_question_detailsto_server(ByVal strques As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop As String = "4"
        Dim strscore As String = cboscore.Text
        Dim strsubqtype As String = "NA"
        Dim strDiffLevel As String = "NA"
        Dim strexhibit As String = "NA"
        strexmessage = ""
        Try
            If My.Computer.Network.IsAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim objresponse As WebResponse
                Dim ServerStream As System.IO.Stream = Nothing
                Dim objStreamReader As System.IO.StreamReader
                Dim uri = New Uri(gserverurl & "/PaperExamScripts.php")
                Dim request = DirectCast(HttpWebRequest.Create(uri), HttpWebRequest)
                Dim strresult As String = ""
                strresult = "as=" & gstrmode & "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & WebUtility.UrlEncode(strques) & "&qtype=" & gstrqtype & _
                    "&exhibit=" & strexhibit & "&grade=" & strscore & "&catid=" & strcat & "&expln=" & WebUtility.UrlEncode(strexpln) & "&subcatid=" & strsubcategory & "&subqtype=" & strsubqtype & "&dlevel=" & strDiffLevel
                Dim postData As Byte() = System.Text.Encoding.UTF8.GetBytes(strresult)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ServerStream = request.GetRequestStream()
                ServerStream.Write(postData, 0, postData.Length)
                ServerStream.Close()
                objresponse = request.GetResponse()
                ServerStream = objresponse.GetResponseStream()
                objStreamReader = New System.IO.StreamReader(ServerStream)
                Dim strserverresponse As String = objStreamReader.ReadToEnd()
                objStreamReader.Close()
                ServerStream.Close()
                objresponse.Close()
                If strserverresponse = "1" Then
                    MsgBox("Could not enter question", vbInformation, "add questions")
                    Exit Sub
                ElseIf strserverresponse = "2" Then
                    MsgBox("Could not enter one of the answer option", vbInformation, "add questions")
                    Exit Sub
                ElseIf strserverresponse = "3" Then
                    proctoupload_qus_explnpdffile(Replace(replace_doublequotes1(strques), "''", "'"), Replace(replace_doublequotes1(strexpln), "''", "'"))
                    If strexmessage = "" Then
                        MsgBox("Question added successfully", vbInformation, "add questions")
                        Cursor = Cursors.Default
                        Exit Sub
                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion added could not upload image/audio/video file,please check your ftp login", vbInformation, "FTP upload")
                        Cursor = Cursors.Default
                        Exit Sub
                    End If

                End If


            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Cursor = Cursors.Default
            Exit Sub

        End Try
    End Sub

    ''' <summary>
    ''' Escapes both file names with doubled single and double quotes, maps an empty subcategory or
    ''' explanation to "NA", and sends an update for the current gintqid.
    ''' </summary>
    Private Sub procto_update_questions()

        Dim strques, stranswer, strexpln, strnotes, strtransname, strquesname As String
        strques = ""
        stranswer = ""
        strexpln = ""
        strnotes = ""
        strtransname = ""
        strquesname = ""
        strexmessage = ""

        If txtExpln.Text = "" Then
            strexpln = "NA"
        ElseIf txtExpln.Text = "Click here to browse explanation" Then
            strexpln = "NA"
        Else
            strexpln = Replace(txtExpln.Text, "'", "''")
            strexpln = replace_doublequotes(strexpln)
        End If
        strques = Replace(txtquestion.Text, "'", "''")
        strques = replace_doublequotes(strques)
        Dim strcategory As String = cbocategory.Text
        Dim strsubcategory As String = IIf(cbosubcategory.Text = "", "NA", cbosubcategory.Text)
        update_quesdettoserver(strques, strexpln, strcategory, strsubcategory)


    End Sub

    ''' <summary>
    ''' Posts op 9 with startqid set to the current gintqid, which makes this an update of that
    ''' question. Reply handling matches the insert path: "3" uploads the PDFs, and 1, 2 and 4
    ''' report failures.
    ''' </summary>
    Private Sub update_quesdettoserver(ByVal strques As String, ByVal strexpln As String, ByVal strcat As String, ByVal strsubcategory As String)
        Dim strop As String = "9"
        Dim strscore As String = cboscore.Text
        Dim strsubqtype As String = "NA"
        Dim strDiffLevel As String = "NA"
        Dim strexhibit As String = "NA"
        strexmessage = ""
        Try
            If My.Computer.Network.IsAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls
                Dim objresponse As WebResponse
                Dim ServerStream As System.IO.Stream = Nothing
                Dim objStreamReader As System.IO.StreamReader
                Dim uri = New Uri(gserverurl & "/PaperExamScripts.php")
                Dim request = DirectCast(HttpWebRequest.Create(uri), HttpWebRequest)
                Dim strresult As String = ""
                strresult = "as=" & gstrmode & "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&qname=" & WebUtility.UrlEncode(strques) & "&qtype=" & gstrqtype & _
                    "&exhibit=" & strexhibit & "&grade=" & strscore & "&catid=" & strcat & "&expln=" & WebUtility.UrlEncode(strexpln) & "&startqid=" & gintqid & _
                    "&subcatid=" & strsubcategory & "&subqtype=" & strsubqtype & "&dlevel=" & strDiffLevel
                Dim postData As Byte() = System.Text.Encoding.UTF8.GetBytes(strresult)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                ServerStream = request.GetRequestStream()
                ServerStream.Write(postData, 0, postData.Length)
                ServerStream.Close()
                objresponse = request.GetResponse()
                ServerStream = objresponse.GetResponseStream()
                objStreamReader = New System.IO.StreamReader(ServerStream)
                Dim strserverresponse As String = objStreamReader.ReadToEnd()
                objStreamReader.Close()
                ServerStream.Close()
                objresponse.Close()
                If strserverresponse = "1" Then
                    MsgBox("Could not update question", vbInformation, "update questions")
                    Exit Sub
                ElseIf strserverresponse = "2" Then
                    MsgBox("Could not enter one of the answer option", vbInformation, "update questions")
                    Exit Sub
                ElseIf strserverresponse = "3" Then
                    proctoupload_qus_explnpdffile(Replace(replace_doublequotes1(strques), "''", "'"), Replace(replace_doublequotes1(strexpln), "''", "'"))
                    If strexmessage = "" Then
                        MsgBox("Updated successfully", vbInformation, "update questions")
                        Exit Sub

                    ElseIf strexmessage <> "" Then
                        MsgBox("Quesstion updated could not upload image/audio/video file,please check your ftp login", vbInformation, "FTP upload")
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                ElseIf strserverresponse = "4" Then
                    MsgBox("Category not found", vbInformation, "update questions")
                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", vbInformation, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Cursor = Cursors.Default
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs on user and programmatic selection changes alike, including those made by fill_category
    ''' and PopulatequestionandAnswer, and each one fetches subcategories from the server.
    ''' </summary>
    Private Sub cbocategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbocategory.SelectedIndexChanged
        procto_listsubcategory()
    End Sub

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lets the user choose the explanation PDF, asking first if one is already set. The file must
    ''' pass the 20 MB and file-name checks. The box shows only the bare file name and the file is
    ''' copied into the application folder, where the upload and download paths expect it.
    ''' </summary>
    Private Sub txtExpln_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpln.Click
        Dim dlgOpen As New OpenFileDialog
        Dim strfinalfile As String = ""
        Dim filename As String
        If txtExpln.Text <> "" And txtExpln.Text <> "Click here to browse explanation" Then

            If MsgBox("Do you want to edit this explanation?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
            dlgOpen.Filter = "Pdf Files|*.pdf"
            dlgOpen.DefaultExt = ".pdf"
            dlgOpen.InitialDirectory = App_path()
            If dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
                strfinalfile = dlgOpen.FileName
                filename = Path.GetFileName(strfinalfile)
                If checkfor_filesize(strfinalfile) = False Then
                    MsgBox("File size cannot be more than 20MB", vbInformation, "File size")
                    Exit Sub
                End If
                If validate_imagefile(filename) = False Then
                    MsgBox("Invalid PDF explanation file name,only alphanumeric character,space,hyphen and underscore is allowed in file name", vbInformation, "Invalid file")
                    Exit Sub
                End If
                ' The full path set first is replaced straight away by the bare file name, which
                ' is what gets sent to the server.
                txtExpln.Text = dlgOpen.FileName
                txtExpln.Text = Path.GetFileName(strfinalfile)
                copy_thefiles(strfinalfile, filename)
            Else
                Exit Sub
            End If

        Else
            ' The box is emptied before the dialog opens, so cancelling leaves it empty, and the
            ' save routines then send "NA" as the explanation.
            txtExpln.Text = ""
            dlgOpen.Filter = "Pdf Files|*.pdf"
            dlgOpen.DefaultExt = ".pdf"
            dlgOpen.InitialDirectory = App_path()
            If dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
                strfinalfile = dlgOpen.FileName
                If checkfor_filesize(strfinalfile) = False Then
                    MsgBox("File size cannot be more than 20MB", vbInformation, "File size")
                    Exit Sub
                End If
                If validate_imagefile(Path.GetFileName(strfinalfile)) = False Then
                    MsgBox("Invalid PDF explanation file name,only alphanumeric character,space,hyphen and underscore is allowed in file name", vbInformation, "Invalid file")
                    Exit Sub
                End If
                txtExpln.Text = dlgOpen.FileName
                txtExpln.Text = Path.GetFileName(strfinalfile)
                filename = Path.GetFileName(strfinalfile)
                copy_thefiles(strfinalfile, filename)
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen file into the application folder under its bare name, overwriting an
    ''' existing file. The copy is skipped when the source already is that destination (compared
    ''' case-insensitively), because copying a file onto itself fails.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim strdestination As String = App_path() & "\" & strfilename1
        If File.Exists(App_path() & "\" & strfilename1) = False Then
            File.Copy(strfilename, strdestination)
        ElseIf String.Compare(Path.GetFullPath(strfilename), Path.GetFullPath(strdestination), True) <> 0 Then
            File.Copy(strfilename, strdestination, True)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as txtExpln_Click for the question PDF. Cancelling from the empty state leaves the
    ''' box empty, which validatedata then rejects.
    ''' </summary>
    Private Sub txtquestion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtquestion.Click

        Dim dlgOpen As New OpenFileDialog
        Dim strfinalfile As String = ""
        Dim filename As String
        If txtquestion.Text <> "" And txtquestion.Text <> "Click here to browse question" Then
            If MsgBox("Do you want to edit this question?", MsgBoxStyle.YesNo, "edit question") = MsgBoxResult.No Then
                Exit Sub
            Else
                dlgOpen.Filter = "Pdf Files|*.pdf"
                dlgOpen.DefaultExt = ".pdf"
                dlgOpen.InitialDirectory = App_path()
                If dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
                    strfinalfile = dlgOpen.FileName
                    filename = Path.GetFileName(strfinalfile)
                    If checkfor_filesize(strfinalfile) = False Then
                        MsgBox("File size cannot be more than 20MB", vbInformation, "file size")
                        Exit Sub
                    End If
                    If validate_imagefile(filename) = False Then
                        MsgBox("Invalid PDF question file name,only alphanumeric character,space,hyphen and underscore is allowed in file name", vbInformation, "invalid file")
                        Exit Sub
                    End If
                    txtquestion.Text = dlgOpen.FileName
                    txtquestion.Text = Path.GetFileName(strfinalfile)
                    copy_thefiles(strfinalfile, filename)
                Else
                    Exit Sub
                End If
            End If
        Else
            txtquestion.Text = ""
            dlgOpen.Filter = "Pdf Files|*.pdf"
            dlgOpen.DefaultExt = ".pdf"
            dlgOpen.InitialDirectory = App_path()
            If dlgOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
                strfinalfile = dlgOpen.FileName
                If checkfor_filesize(strfinalfile) = False Then
                    MsgBox("File size cannot be more than 20MB", vbInformation, "file size")
                    Exit Sub
                End If
                If validate_imagefile(Path.GetFileName(strfinalfile)) = False Then
                    MsgBox("Invalid PDF question file name,only alphanumeric character,space,hyphen and underscore is allowed in file name", vbInformation, "invalid file")
                    Exit Sub
                End If
                txtquestion.Text = dlgOpen.FileName
                txtquestion.Text = Path.GetFileName(strfinalfile)
                filename = Path.GetFileName(strfinalfile)
                copy_thefiles(strfinalfile, filename)
            Else
                Exit Sub
            End If
        End If
    End Sub

End Class

Imports System.IO
Imports System.Text
Imports System.Net

Public Class frmaddsubgroup

    ''' <summary>
    ''' Form mode passed to the constructor: "cr" shows the class and section pickers to create a
    ''' group, and "e" renames an existing group. Any other value leaves the OK button doing
    ''' nothing.
    ''' </summary>
    Dim strtype As String
    ''' <summary>
    ''' Edit-mode input in the form groupname#classname#sectionname, as display_group_name shows.
    ''' The OK handler and display_group_name both need at least three "#"-separated tokens, or
    ''' indexing throws.
    ''' </summary>
    Dim strtemptext As String
    ''' <summary>
    ''' Group count for the selected class and section, refreshed from functoret_subgroupcount
    ''' before each create when gblndefserv is True. It is incremented after a successful save.
    ''' </summary>
    Dim intgrpcnt As Integer
    ''' <summary>
    ''' Shared buffer for the last server reply. fetch_classdetails_fromserver fills it for
    ''' fill_classdetails, then fetch_sectionforgroup overwrites it for fill_sections, so each fetch
    ''' must be followed by its own fill before the next fetch runs.
    ''' </summary>
    Dim strgrpsname As String
    ''' <summary>
    ''' Stores the mode and edit text only; the controls are filled later in the Load handler, which
    ''' reads both fields.
    ''' </summary>
    Public Sub New(ByVal strty As String, ByVal strtext As String)
        InitializeComponent()
        strtype = strty
        strtemptext = strtext
    End Sub

    ''' <summary>
    ''' Validates input, then creates a group ("cr") or renames one ("e"). Every failed check or
    ''' server call returns early and leaves the form open so the user can correct the input.
    ''' </summary>
    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click

        Dim intpos As Integer

        ' Create mode needs a class and a section chosen from the lists. SelectedIndex is -1 when
        ' nothing is picked, and because the combos reject typing, the text always matches a
        ' listed item.
        If strtype = "cr" Then
            'check class name selected
            intpos = cboclassname.SelectedIndex
            If intpos = -1 Then
                MsgBox("Please select class name", MsgBoxStyle.Information, "Add group")
                Exit Sub
            End If

            intpos = cbosectioname.SelectedIndex
            If intpos = -1 Then
                MsgBox("Please select section name", MsgBoxStyle.Information, "Add group")
                Exit Sub
            End If

            ' Only the empty string is caught here; the length and character rules are enforced by
            ' check_groupname_alphanumeric.
            If txtgroupname.Text = "" Then
                MsgBox("Please enter the group name", MsgBoxStyle.Information, "Add group")
                txtgroupname.Focus()
                Exit Sub
            End If
            'check for subgroup name
            If Not check_groupname_alphanumeric() Then
                MsgBox("Enter valid group name, alphanumeric character,hyphen and space allowed", MsgBoxStyle.Information, "invalid group name")
                txtgroupname.Focus()
                Exit Sub
            End If
        End If


        If strtype = "cr" Then
            ' The group limit applies only when gblndefserv is True. For example, if the class and
            ' section already hold 3 groups, intgrpcnt is 3, the check 3 >= 3 blocks the save, and
            ' nothing is sent to the server.
            If gblndefserv = True Then
                intgrpcnt = functoret_subgroupcount(cboclassname.Text, cbosectioname.Text)
                If intgrpcnt >= 3 Then
                    MsgBox("Standard edition allows to add 3 groups only", MsgBoxStyle.Information, "Add group")
                    Exit Sub
                End If
            End If

            'save group details to server
            If Not save_groupdetails_toserver() Then
                Exit Sub
            End If

            ' On success the user can stay and add more groups to the same class and section. Only
            ' the name box is cleared, so the class and section selections are kept.
            If MsgBox("Group created. Do You want to add another group?", MsgBoxStyle.YesNo, "Add group") = MsgBoxResult.No Then
                Me.Close()
            Else
                txtgroupname.Text = ""
                txtgroupname.Focus()
            End If
        ElseIf strtype = "e" Then
            ' Edit mode repeats the same name checks as create mode, because the rename sends
            ' txtgroupname.Text as the new name.
            If txtgroupname.Text = "" Then
                MsgBox("Please enter the group name", MsgBoxStyle.Information, "Add group")
                txtgroupname.Focus()
                Exit Sub
            End If
            'check for subgroup name
            If Not check_groupname_alphanumeric() Then
                MsgBox("Enter valid group name, alphanumeric character,hyphen and space allowed", MsgBoxStyle.Information, "invalid group name")
                txtgroupname.Focus()
                Exit Sub
            End If
            'check whether the name was modified
            Dim strtokens() As String
            Dim striqpgrpname As String
            Dim strigrpsname As String
            Dim stritypeid As String

            ' Token 0 is the current group name, token 1 the class and token 2 the section,
            ' matching how display_group_name shows them. Tokens 1 and 2 are passed to the update
            ' call as class and section.
            strtokens = Split(strtemptext, "#")
            striqpgrpname = strtokens(0)
            strigrpsname = strtokens(1)
            stritypeid = strtokens(2)
            ' The server is contacted only when the name actually changed; an unchanged name just
            ' closes the form. A failed update returns early, keeping the form open.
            If txtgroupname.Text <> striqpgrpname Then
                If Not update_groupdetails_toserver(strigrpsname, stritypeid, striqpgrpname) Then
                    Exit Sub
                End If
            End If


            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' When the form is closed by the user, including through the Me.Close calls above, the screen
    ''' matching gstrmode is reopened. Mode "1" returns to frmaddexam and mode "2" to
    ''' frmauthoraddeditques; other close reasons or modes open nothing.
    ''' </summary>
    Private Sub frmaddsubgroup_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Select Case e.CloseReason
            Case CloseReason.UserClosing

                If gstrmode = "1" Then
                    Dim frm As New frmaddexam
                    frm.Show()
                    Me.Dispose()
                ElseIf gstrmode = "2" Then
                    Dim frm As New frmauthoraddeditques
                    frm.Show()
                    Me.Dispose()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Shows the server in use, then switches the layout by mode. Edit mode shows fixed labels,
    ''' while create mode shows combos loaded from the server.
    ''' </summary>
    Private Sub frmaddsubgroup_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim strdomainname As String
        strdomainname = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " + strdomainname

        If strtype = "e" Then
            lblclassname.Visible = True
            lblsecname.Visible = True
            lblselclass.Text = "Class Name"
            lblselsec.Text = "Section Name"
            cboclassname.Visible = False
            cbosectioname.Visible = False
            display_group_name()
        ElseIf strtype = "cr" Then
            ' The lists are loaded before the combos are made visible; if the fetch fails, the
            ' class combo stays empty and the OK checks block saving.
            populate_groups()
            lblclassname.Visible = False
            lblsecname.Visible = False
            lblselclass.Text = "Select Class"
            lblselsec.Text = "Select section"
            cboclassname.Visible = True
            cbosectioname.Visible = True
            txtgroupname.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Fetch must come before fill, because fill_classdetails reads the strgrpsname that the fetch
    ''' leaves behind.
    ''' </summary>
    Private Sub populate_groups()
        fetch_classdetails_fromserver()
        fill_classdetails()
    End Sub

    ''' <summary>
    ''' Splits the "#"-separated class reply into the class combo. For "A#B#", Split gives A, B and
    ''' an empty string, so UBound is 2 and the loop adds A and B only, because the last token is
    ''' skipped.
    ''' </summary>
    Private Sub fill_classdetails()
        Dim strarrgroups() As String
        Dim i As Integer
        i = 0
        cboclassname.Items.Clear()

        ' An empty buffer means the fetch found nothing, failed, or had no network; the combo is
        ' left cleared.
        If strgrpsname = "" Then Exit Sub
        strarrgroups = Split(strgrpsname, "#")
        If UBound(strarrgroups) > 0 Then

            For i = 0 To UBound(strarrgroups) - 1
                cboclassname.Items.Add(strarrgroups(i))
            Next

        ElseIf UBound(strarrgroups) = 0 Then
            ' A reply with no "#" gives a single token, which is added as the only class.
            cboclassname.Items.Add(strarrgroups(0))
        End If
    End Sub

    ''' <summary>
    ''' Posts op 10 to AuthorCandOperations.php and keeps the raw "#"-separated reply in
    ''' strgrpsname. The replies "1" and "2" mean no classes and clear the buffer.
    ''' </summary>
    Private Sub fetch_classdetails_fromserver()
        strgrpsname = ""
        ' In mode "1" the global gstradminid is overwritten with "0" before the request. The
        ' change persists for later calls and other forms.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String
        strop = "10"
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim url As Uri = New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim webrequest As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)

                Dim reqString As String = ""

                ' The body is built by plain concatenation, starting with "&", and sent as UTF-8
                ' form data.
                reqString = "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" + gstradminid

                Dim reqData() As Byte = Encoding.UTF8.GetBytes(reqString)

                webrequest.Method = "POST"
                webrequest.ContentType = "application/x-www-form-urlencoded"
                Dim requestStream As Stream = webrequest.GetRequestStream()

                requestStream.Write(reqData, 0, reqData.Length)
                requestStream.Close()

                Dim responses As WebResponse = webrequest.GetResponse()
                requestStream = responses.GetResponseStream()
                Dim Reader As StreamReader = New StreamReader(requestStream)
                Dim strresults As String = Reader.ReadToEnd()
                Reader.Close()
                responses.Close()
                ' The reply is stored before the checks, so any reply other than "1" or "2",
                ' including an error text, is treated as the class list.
                strgrpsname = strresults
                If strresults = "1" Then
                    MsgBox("No classes found", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                    Exit Sub
                ElseIf strresults = "2" Then
                    MsgBox("No class associated with this account", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                    Exit Sub
                End If


                requestStream.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' Any request or read failure shows the exception message, and strgrpsname stays at
            ' the "" set on entry.
            MsgBox(ex.Message, MsgBoxStyle.Information, "Add group")
        End Try
    End Sub
    ''' <summary>
    ''' Accepts 1 to 15 characters, each an ASCII digit, letter, hyphen (45) or space (32). "Grp-1
    ''' A" passes; "Grp_1" stops at "_" (95), setting boolcharval to False. An empty name skips the
    ''' loop, so boolcharval stays False and the length test fails too.
    ''' </summary>
    Private Function check_groupname_alphanumeric() As Boolean
        Dim strgrpname As String
        Dim i, onebyte As Integer
        Dim onechar, strval As String
        Dim boolcharval As Boolean
        Dim intstrlen As Integer
        strgrpname = txtgroupname.Text
        check_groupname_alphanumeric = False
        strval = strgrpname
        ' Each pass tests the first character of strval and then removes it with Right. Checking
        ' "ab" looks at "a", leaves "b", and then looks at "b".
        For i = 1 To Len(strgrpname)
            onechar = Microsoft.VisualBasic.Left(strval, 1)
            onebyte = Asc(onechar)

            If (onebyte >= 48 And onebyte <= 57) Or (onebyte >= 65 And onebyte <= 90) Or (onebyte >= 97 And onebyte <= 122) Or onebyte = 45 Or onebyte = 32 Then
                boolcharval = True
            Else
                boolcharval = False
                Exit For
            End If
            strval = Microsoft.VisualBasic.Right(strval, Len(strval) - 1)
        Next
        check_groupname_alphanumeric = False
        intstrlen = Len(strgrpname)

        ' Both the length and the last character result must hold. The loop exits on the first bad
        ' character, so boolcharval is True only if every character passed.
        If intstrlen > 0 And intstrlen <= 15 And boolcharval = True Then
            check_groupname_alphanumeric = True
        End If
    End Function
    ''' <summary>
    ''' Posts op 2 to AuthorOpScript.php with the class, section and new group name. The result is
    ''' True only for reply "3"; "1" (duplicate), "2", any other reply, no network or an exception
    ''' all return False.
    ''' </summary>
    Private Function save_groupdetails_toserver() As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        ' Trimmed so that stray spaces in the global admin id are not sent in the request.
        gstradminid = Trim(gstradminid)
        Dim strop As String

        strop = "2"
        save_groupdetails_toserver = False
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim url As Uri = New Uri(gserverurl & "/AuthorOpScript.php")
                Dim webrequest As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)

                Dim reqString As String = ""

                ' The class is sent as groupname, the section as sectionname and the new group as
                ' subsectionname.
                reqString = "&op=" & strop & "&candidateid=" & gstrcandid & "&groupname=" & cboclassname.Text & "&as=" & gstrmode & "&sectionname=" & cbosectioname.Text + "&subsectionname=" & txtgroupname.Text + "&adminid=" + gstradminid

                Dim reqData() As Byte = Encoding.UTF8.GetBytes(reqString)

                webrequest.Method = "POST"
                webrequest.ContentType = "application/x-www-form-urlencoded"
                Dim requestStream As Stream = webrequest.GetRequestStream()

                requestStream.Write(reqData, 0, reqData.Length)
                requestStream.Close()

                Dim responses As WebResponse = webrequest.GetResponse()
                requestStream = responses.GetResponseStream()
                Dim Reader As StreamReader = New StreamReader(requestStream)
                Dim strresults As String = Reader.ReadToEnd()
                Reader.Close()
                responses.Close()
                ' Failure replies show their own message here, so the OK handler only needs to
                ' exit on False.
                If strresults = "1" Then
                    MsgBox("Group name already present", MsgBoxStyle.Information, "Add group")
                    save_groupdetails_toserver = False
                    Exit Function
                ElseIf strresults = "2" Then
                    MsgBox("Could not insert", MsgBoxStyle.Information, "add group")
                    save_groupdetails_toserver = False
                    Exit Function
                ElseIf strresults = "3" Then
                    ' Keeps the local count in step with the server after the insert, without
                    ' another count query.
                    intgrpcnt = intgrpcnt + 1
                    save_groupdetails_toserver = True
                    Exit Function
                End If
                requestStream.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Add group")
        End Try
    End Function

    ''' <summary>
    ''' Renames the group: strgrpname is the old name, and txtgroupname.Text is sent as newname,
    ''' with typeid fixed to "cg". The function returns True only on reply "3"; replies "1", "2",
    ''' "4", any other text, no network or an exception leave the Boolean default False.
    ''' </summary>
    Private Function update_groupdetails_toserver(strclassname As String, strsecname As String, strgrpname As String) As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strtypeid As String
        Dim strop As String
        strtypeid = "cg"
        strop = "6"
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim url As Uri = New Uri(gserverurl & "/AuthorOpScript.php")
                Dim webrequest As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)

                Dim reqString As String = ""

                ' Field names follow the create request: groupname carries the class, sectionname
                ' the section, and subsectionname the old group name.
                reqString = "&op=" & strop & "&candidateid=" & gstrcandid & "&groupname=" & strclassname & "&sectionname=" & strsecname + "&typeid=" & strtypeid & "&as=" & gstrmode & "&subsectionname=" & strgrpname & "&newname=" + txtgroupname.Text + "&adminid=" + gstradminid

                Dim reqData() As Byte = Encoding.UTF8.GetBytes(reqString)

                webrequest.Method = "POST"
                webrequest.ContentType = "application/x-www-form-urlencoded"
                Dim requestStream As Stream = webrequest.GetRequestStream()

                requestStream.Write(reqData, 0, reqData.Length)
                requestStream.Close()

                Dim responses As WebResponse = webrequest.GetResponse()
                requestStream = responses.GetResponseStream()
                Dim Reader As StreamReader = New StreamReader(requestStream)
                Dim strresults As String = Reader.ReadToEnd()
                Reader.Close()
                responses.Close()
                If strresults = "1" Then
                    MsgBox("New group name already exist", MsgBoxStyle.Information, "update group")
                    update_groupdetails_toserver = False
                    Exit Function
                ElseIf strresults = "2" Then
                    MsgBox("Could not update", MsgBoxStyle.Information, "update group")
                    update_groupdetails_toserver = False
                    Exit Function
                ElseIf strresults = "3" Then
                    MsgBox("Group name updated successfully", MsgBoxStyle.Information, "update group")
                    update_groupdetails_toserver = True
                    Exit Function
                ElseIf strresults = "4" Then
                    MsgBox("Could not update examlink table", MsgBoxStyle.Information, "update group")
                    update_groupdetails_toserver = False
                    Exit Function
                End If
                requestStream.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "update group")
        End Try
    End Function
    ''' <summary>
    ''' Posts op 8 to AuthorCandOperations.php and returns True only when the reply is "1". Reply
    ''' "2" shows a message, and any other reply, no network or an exception returns False;
    ''' exceptions are ignored silently.
    ''' </summary>
    Private Function check_groupexists() As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        check_groupexists = False
        Dim strop As String
        strop = "8"
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim url As Uri = New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim webrequest As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)

                Dim reqString As String = ""

                reqString = "&op=" & strop & "&candidateid=" & gstrcandid & "&groupname=" & txtgroupname.Text & "&as=" & gstrmode + "&adminid=" + gstradminid

                Dim reqData() As Byte = Encoding.UTF8.GetBytes(reqString)

                webrequest.Method = "POST"
                webrequest.ContentType = "application/x-www-form-urlencoded"
                Dim requestStream As Stream = webrequest.GetRequestStream()

                requestStream.Write(reqData, 0, reqData.Length)
                requestStream.Close()

                Dim responses As WebResponse = webrequest.GetResponse()
                requestStream = responses.GetResponseStream()
                Dim Reader As StreamReader = New StreamReader(requestStream)
                Dim strresults As String = Reader.ReadToEnd()
                ' The early exits here return before the reader and response are closed.
                If strresults = "1" Then
                    check_groupexists = True
                    Exit Function
                ElseIf strresults = "2" Then
                    MsgBox("Error in fetching email-id", MsgBoxStyle.Information, "add group")
                    Exit Function
                End If
                Reader.Close()
                requestStream.Close()
                responses.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Goes through FormClosing, so the screen for the current mode is reopened.
    ''' </summary>
    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub lblhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("https://www.vendor-help.example/LAAS/Help/author-add-group.html")
    End Sub
    ''' <summary>
    ''' Swallows Delete so the selected class text cannot be erased from the keyboard.
    ''' </summary>
    Private Sub cboclassname_KeyDown(sender As Object, e As KeyEventArgs) Handles cboclassname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Both branches mark the key as handled, so every typed character is discarded. The class can
    ''' only be chosen from the list.
    ''' </summary>
    Private Sub cboclassname_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboclassname.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub cbosectioname_KeyDown(sender As Object, e As KeyEventArgs) Handles cbosectioname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    Private Sub cbosectioname_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbosectioname.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Choosing a class reloads its sections. The clear must come first, because fill_sections only
    ''' appends.
    ''' </summary>
    Private Sub cboclassname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboclassname.SelectedIndexChanged
        Dim stgroup As String
        stgroup = cboclassname.Text
        cbosectioname.Items.Clear()
        fetch_sectionforgroup(stgroup)
        fill_sections()
    End Sub
    ''' <summary>
    ''' Posts op 3 to AuthorOpScript.php for the given class and keeps the "#"-separated section
    ''' list in strgrpsname. Reply "1" means no sections and clears it, and a network error leaves
    ''' it "".
    ''' </summary>
    Private Sub fetch_sectionforgroup(strclassname As String)
        strgrpsname = ""
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String
        strop = "3"
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim url As Uri = New Uri(gserverurl & "/AuthorOpScript.php")
                Dim webrequest As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)

                Dim reqString As String = ""

                reqString = "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & strclassname + "&adminid=" + gstradminid

                Dim reqData() As Byte = Encoding.UTF8.GetBytes(reqString)

                webrequest.Method = "POST"
                webrequest.ContentType = "application/x-www-form-urlencoded"
                Dim requestStream As Stream = webrequest.GetRequestStream()

                requestStream.Write(reqData, 0, reqData.Length)
                requestStream.Close()

                Dim responses As WebResponse = webrequest.GetResponse()
                requestStream = responses.GetResponseStream()
                Dim Reader As StreamReader = New StreamReader(requestStream)
                Dim strresults As String = Reader.ReadToEnd()
                Reader.Close()
                responses.Close()
                ' This overwrites the class list in the shared buffer; the class combo is already
                ' filled, so only fill_sections reads this value.
                strgrpsname = strresults
                If strresults = "1" Then
                    MsgBox("No Sections found", MsgBoxStyle.Information, "Add groups")
                    strgrpsname = ""
                    Exit Sub
                End If
                requestStream.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Add groups")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same split rule as fill_classdetails: with several tokens the last one is dropped,
    ''' and a reply without "#" adds that single section.
    ''' </summary>
    Private Sub fill_sections()
        Dim strarrgroups() As String
        Dim i As Integer
        i = 0

        ' Nothing is added when the fetch found no sections or failed, so the section combo stays
        ' empty.
        If strgrpsname = "" Then Exit Sub
        strarrgroups = Split(strgrpsname, "#")
        If UBound(strarrgroups) > 0 Then

            For i = 0 To UBound(strarrgroups) - 1
                cbosectioname.Items.Add(strarrgroups(i))
            Next

        ElseIf UBound(strarrgroups) = 0 Then
            cbosectioname.Items.Add(strarrgroups(0))
        End If
    End Sub
    ''' <summary>
    ''' Fills the edit layout from strtemptext. The current name goes into the editable text box,
    ''' and the class and section go into read-only labels.
    ''' </summary>
    Private Sub display_group_name()
        Dim strtokens() As String
        Dim striqpgrpname As String

        ' Throws if strtemptext has fewer than three "#"-separated tokens.
        strtokens = Split(strtemptext, "#")
        striqpgrpname = strtokens(0)
        txtgroupname.Text = striqpgrpname
        lblgroupname.Text = "Group Name: "
        lblclassname.Text = strtokens(1)
        lblsecname.Text = strtokens(2)
    End Sub

End Class

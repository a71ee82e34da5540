Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml

Public Class frmassignlessonstoclass
    ''' <summary>
    ''' Shared reply buffer reused by the class, section and group lookups; each fetch clears it
    ''' before its request and the matching fill routine reads it straight after, so a fetch and its
    ''' fill must stay paired and in that order.
    ''' </summary>
    Dim strgrpsname As String
    ''' <summary>
    ''' Raw '#'-separated Level1 list from the server, read by fill_subjectdetails; it stays Nothing
    ''' until a reply other than "0" arrives.
    ''' </summary>
    Dim strsubjectnames As String
    ''' <summary>
    ''' Mode chosen by the caller: "exp" assigns one fixed Level1 and sub-test passed in from
    ''' outside, "cr" lets the user pick both from combo boxes. Load, OK, saving and closing all
    ''' branch on it.
    ''' </summary>
    Dim strtype As String
    Dim strlevel1name As String
    Dim dsnodedtls As New DataSet
    ''' <summary>
    ''' Sub-notes rows with level1name and subnotesname columns, used to fill the sub-test combo for
    ''' the chosen Level1; procto_writexmltodatatable replaces it with a fresh table.
    ''' </summary>
    Dim dtnodedtls As New DataTable
    ''' <summary>
    ''' strty becomes strtype and strtext becomes the fixed Level1 name used in "exp" mode; both are
    ''' stored before Load runs, which reads them.
    ''' </summary>
    Public Sub New(ByVal strty As String, ByVal strtext As String)

        ' This call is required by the designer.
        InitializeComponent()
        strtype = strty
        strlevel1name = strtext

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Marks every typed character as handled, Backspace included, so the class combo cannot be
    ''' edited from the keyboard and its text always matches a server-supplied item.
    ''' </summary>
    Private Sub cboclassname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboclassname.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Delete arrives through KeyDown rather than KeyPress, so it is blocked here to finish making
    ''' the combo read-only.
    ''' </summary>
    Private Sub cboclassname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboclassname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same keyboard lock as the class combo: no typed character reaches the section combo.
    ''' </summary>
    Private Sub cbosectioname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosectioname.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Blocks Delete, which KeyPress never sees.
    ''' </summary>
    Private Sub cbosectioname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbosectioname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Load order matters. Candidates are loaded before classes because filling the class combo
    ''' selects its first item, which cascades through sections to groups, and the group filter
    ''' checks membership against the candidate grid. Any strtype other than "exp" or "cr" skips
    ''' both branches and leaves the designer layout.
    ''' </summary>
    Private Sub frmassignlessonstoclass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' "exp" mode shows the fixed Level1 name and the global sub-test as labels instead of
        ' combos.
        If strtype = "exp" Then
            lblsubject.Text = "Level1:"
            cbosubject.Visible = False
            lbllevel1name.Visible = True
            lbllevel1name.Text = strlevel1name
            lbltestmod.Visible = True
            cbosubtest.Visible = False
            lbltestmod.Text = gstrsubtest
        ElseIf strtype = "cr" Then
            lblsubject.Text = "Select Level1:"
            cbosubject.Visible = True
            lbllevel1name.Visible = False
            lbltestmod.Visible = False
            cbosubtest.Visible = True

            ' fill_subjectdetails selects the first Level1, and that change already runs
            ' populate_submodules while the sub-notes table is still empty, so populate_submodules
            ' is called again below once add_level1to_datatable has loaded the table.
            fetch_subjectdetails()
            add_level1to_datatable()
            populate_submodules()
        End If
        populate_canddetails()
        populate_classdetails()
        Dim tempdomname As String
        tempdomname = functo_display_domainname()
        ' The label shows the server domain returned by functo_display_domainname.
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & tempdomname

    End Sub

    ''' <summary>
    ''' Fetches the class list into strgrpsname, then fills the combo. Setting its index there
    ''' starts the section and group cascade.
    ''' </summary>
    Private Sub populate_classdetails()
        fetch_classdetails_fromserver()
        Call fill_classdetails()
    End Sub

    ''' <summary>
    ''' Posts op 10 to AuthorCandOperations.php and leaves the raw reply in strgrpsname. A reply of
    ''' "1" (no classes) or "2" (none for this account) shows a message and empties the buffer so
    ''' fill_classdetails adds nothing. Any exception is shown and leaves the buffer as it stood
    ''' when thrown.
    ''' </summary>
    Private Sub fetch_classdetails_fromserver()
        strgrpsname = ""

        ' In mode "1" the shared global admin id is forced to "0" before every request in this
        ' form, so the server always receives an adminid field; this changes global state seen by
        ' other forms.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String = "10"
        Try

            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                ' SystemDefault lets the operating system choose the TLS version for the HTTPS
                ' call.
                System.Net.ServicePointManager.SecurityProtocol =
           System.Net.SecurityProtocolType.SystemDefault

                Dim request As System.Net.HttpWebRequest
                Dim uri As New Uri(gserverurl & "/AuthorCandOperations.php")
                request = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                Dim strdata As String = ""

                ' The form body starts with '&', giving an empty first pair; the server reads op,
                ' candidateid, as and adminid by name.
                strdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid

                Dim ByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As IO.Stream = request.GetRequestStream()
                dataStream.Write(ByteArray, 0, ByteArray.Length)
                dataStream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                strgrpsname = responseFromServer
                ' The status codes are compared before anything is parsed as a list, because a
                ' list reply would be '#'-separated names.
                If responseFromServer = "1" Then
                    MsgBox("No classes found", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                    response.Close()
                    Exit Sub
                End If
                If responseFromServer = "2" Then
                    MsgBox("No class associated with this account", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                    response.Close()
                    Exit Sub
                End If
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The server list ends with '#', so Split leaves an empty last element that the loop skips.
    ''' For example, "A#B#" gives {"A","B",""} with UBound 2, and indexes 0 to 1 add A and B. A
    ''' reply without '#' has UBound 0 and is added whole.
    ''' </summary>
    Private Sub fill_classdetails()
        Dim intcnt As Integer = 0
        cboclassname.Items.Clear()
        If strgrpsname = "" Then Exit Sub
        Dim strdet() As String = Split(strgrpsname, "#")
        If UBound(strdet) > 0 Then
            For intcnt = 0 To UBound(strdet) - 1
                cboclassname.Items.Add(strdet(intcnt))
            Next
        ElseIf UBound(strdet) = 0 Then
            cboclassname.Items.Add(strdet(0))
        End If
        ' Setting SelectedIndex raises SelectedIndexChanged, which loads the sections for the
        ' first class without any user action.
        If cboclassname.Items.Count > 0 Then cboclassname.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Each class change clears the section combo and reloads it. fill_sections then selects the
    ''' first section, which in turn reloads the groups.
    ''' </summary>
    Private Sub cboclassname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboclassname.SelectedIndexChanged
        Dim strclassname As String
        strclassname = cboclassname.Text

        cbosectioname.Items.Clear()
        fetch_sectionforgroup(strclassname)
        fill_sections()

    End Sub

    ''' <summary>
    ''' Posts op 3 with the URL-escaped class name to AuthorOpScript.php and leaves the
    ''' '#'-separated section list in strgrpsname. "1" means no sections and empties the buffer.
    ''' Exceptions are swallowed, so fill_sections just finds whatever the buffer held.
    ''' </summary>
    Private Sub fetch_sectionforgroup(ByVal strclassname As String)
        strgrpsname = ""

        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String = "3"
        Try

            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol =
           System.Net.SecurityProtocolType.SystemDefault

                Dim request As System.Net.HttpWebRequest
                Dim uri As New Uri(gserverurl & "/AuthorOpScript.php")
                request = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                Dim strdata As String = ""

                strdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & System.Uri.EscapeDataString(strclassname) & "&adminid=" & gstradminid

                Dim ByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As IO.Stream = request.GetRequestStream()
                dataStream.Write(ByteArray, 0, ByteArray.Length)
                dataStream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                strgrpsname = responseFromServer
                If responseFromServer = "1" Then
                    strgrpsname = ""
                    response.Close()
                    Exit Sub
                End If

                ' Clean up the streams.
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same trailing-'#' parsing as fill_classdetails. The combo is not cleared here; the
    ''' class handler clears it before fetching.
    ''' </summary>
    Private Sub fill_sections()
        Dim intcnt As Integer = 0
        If strgrpsname <> "" Then
            Dim strdet() As String = Split(strgrpsname, "#")
            If UBound(strdet) > 0 Then
                For intcnt = 0 To UBound(strdet) - 1
                    cbosectioname.Items.Add(strdet(intcnt))
                Next
            ElseIf UBound(strdet) = 0 Then
                cbosectioname.Items.Add(strdet(0))
            End If
        End If
        ' Selecting the first section fires cbosectioname_SelectedIndexChanged, which loads that
        ' section's groups and their checkboxes.
        If cbosectioname.Items.Count > 0 Then cbosectioname.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Loads the groups for the chosen section, keeps only those holding at least one loaded
    ''' candidate, then sets each row's checkbox from the server's current assignment.
    ''' </summary>
    Private Sub cbosectioname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbosectioname.SelectedIndexChanged
        Dim strsecname As String
        strsecname = cbosectioname.Text
        fetch_groupdetails_fromserver(strsecname)
        fill_group_details()
        check_groupselectedfortheexam()
    End Sub

    ''' <summary>
    ''' Column 2 is the include checkbox that save_groupdetails_toserver later reads. It is set from
    ''' check_groupname_exists for every row. When the first call is not True, the function is
    ''' called again for the ElseIf, so such a row costs two requests.
    ''' </summary>
    Private Sub check_groupselectedfortheexam()
        Dim intgrpid As Integer
        Dim strgrpname As String
        For intcnt As Integer = 0 To dggroupdetails.Rows.Count - 1
            intgrpid = CInt(dggroupdetails.Rows(intcnt).Cells(0).Tag)
            strgrpname = dggroupdetails.Rows(intcnt).Cells(1).Value
            If check_groupname_exists(strgrpname) = True Then
                dggroupdetails.Rows(intcnt).Cells(2).Value = True
            ElseIf check_groupname_exists(strgrpname) = False Then
                dggroupdetails.Rows(intcnt).Cells(2).Value = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Asks the server (op 16, type "lg") whether the current Level1, class, section, group and
    ''' sub-test are already assigned. It returns True for "1" and False for "0". The Level1 comes
    ''' from cbosubject.Text in both modes.
    ''' </summary>
    Private Function check_groupname_exists(ByVal strgrpname As String)
        Dim strop As String
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        strop = "16"
        Dim strtypeid As String = "lg"
        Dim strexamname As String = cbosubject.Text
        Dim strgroupname As String = cboclassname.Text
        Dim strsecname As String = cbosectioname.Text
        Dim strsubtest As String = cbosubtest.Text
        ' An empty sub-test is sent as "NA", the same substitution save_examgroupto_server makes,
        ' so lookup and save match the same record.
        If strsubtest = "" Then strsubtest = "NA"
        Try

            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol =
           System.Net.SecurityProtocolType.SystemDefault

                Dim request As System.Net.HttpWebRequest
                Dim uri As New Uri(gserverurl & "/AuthorCandOperations.php")
                request = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                Dim strdata As String = ""

                strdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&groupname=" & _
                    strgroupname & "&examname=" & strexamname & "&typeid=" & strtypeid & "&as=" & gstrmode & "&adminid=" & gstradminid & "&sectionname=" & strsecname & "&subsectionname=" & strgrpname & "&subtest=" & strsubtest

                Dim ByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As IO.Stream = request.GetRequestStream()
                dataStream.Write(ByteArray, 0, ByteArray.Length)
                dataStream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                If responseFromServer = "0" Then
                    check_groupname_exists = False
                ElseIf responseFromServer = "1" Then
                    check_groupname_exists = True
                End If

                ' Clean up the streams.
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Posts op 4 with the class and section to AuthorOpScript.php and leaves the '#'-separated
    ''' group list in strgrpsname. Only "2" empties the buffer; every other reply is kept as the
    ''' list that fill_group_details parses.
    ''' </summary>
    Private Sub fetch_groupdetails_fromserver(ByVal strsecname As String)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        strgrpsname = ""
        Dim strclassname As String = cboclassname.Text
        Dim strop As String = "4"
        Try

            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol =
           System.Net.SecurityProtocolType.SystemDefault

                Dim request As System.Net.HttpWebRequest
                Dim uri As New Uri(gserverurl & "/AuthorOpScript.php")
                request = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                Dim strdata As String = ""

                strdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & strclassname & _
                              "&sectionname=" & strsecname & "&adminid=" & gstradminid

                Dim ByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As IO.Stream = request.GetRequestStream()
                dataStream.Write(ByteArray, 0, ByteArray.Length)
                dataStream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                strgrpsname = responseFromServer
                If responseFromServer = "1" Then
                ElseIf responseFromServer = "2" Then
                    strgrpsname = ""
                End If

                ' Clean up the streams.
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the group grid. A group gets a row only if check_candexists_inthisgroup finds one
    ''' of the loaded candidates in it. aintcnt counts the rows actually added, so the serial column
    ''' stays contiguous when groups are skipped. For example, with groups A#B#C# where only A and C
    ''' hold candidates, rows read 1 A, 2 C.
    ''' </summary>
    Private Sub fill_group_details()
        Dim intcnt As Integer = 0
        Dim aintcnt As Integer = 0
        Dim strgrpdetails() As String
        Dim tempstrgrpname = ""
        dggroupdetails.Rows.Clear()
        If strgrpsname <> "" Then
            strgrpdetails = Split(strgrpsname, "#")
            If UBound(strgrpdetails) > 0 Then
                For intcnt = 0 To UBound(strgrpdetails) - 1
                    tempstrgrpname = strgrpdetails(intcnt)
                    If check_candexists_inthisgroup(tempstrgrpname) = True Then
                        dggroupdetails.Rows.Add()
                        dggroupdetails.Rows(aintcnt).Cells(0).Value = aintcnt + 1
                        dggroupdetails.Rows(aintcnt).Cells(1).Value = strgrpdetails(intcnt)
                        aintcnt = aintcnt + 1
                    End If

                Next
            ElseIf UBound(strgrpdetails) = 0 Then
                ' This is the single-group case with no '#'. intcnt is still 0 here, so the row
                ' written is the first and only row.
                tempstrgrpname = strgrpdetails(0)
                If check_candexists_inthisgroup(tempstrgrpname) = True Then
                    dggroupdetails.Rows.Add()
                    dggroupdetails.Rows(intcnt).Cells(0).Value = aintcnt + 1
                    dggroupdetails.Rows(intcnt).Cells(1).Value = strgrpdetails(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks the candidate grid and asks the server about each candidate until one is found in the
    ''' group. It stops at the first hit, but a group with no match costs one request per candidate.
    ''' </summary>
    Private Function check_candexists_inthisgroup(ByVal strgrpname As String) As Boolean
        Dim intcandid As Integer
        Dim intcnt As Integer
        Dim blnflag As Boolean = False
        For intcnt = 0 To dgaddcandgroup.Rows.Count - 1
            ' The server candidate id was stored in the first cell's Tag by
            ' display_canddet_ongrid.
            intcandid = CInt(dgaddcandgroup.Rows(intcnt).Cells(0).Tag)
            If check_candidate_foundinagroup(intcandid, strgrpname) = True Then
                blnflag = True
                Exit For
            End If
        Next
        If blnflag = True Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Posts op 13 with type "cg" and returns True only on reply "1". Errors, "0" or any other
    ''' reply give False. The local strsecname holds the class text and strgroupname the section
    ''' text, so the posted groupname and sectionname carry class and section as in the other
    ''' requests; subsectionname is the group being tested.
    ''' </summary>
    Private Function check_candidate_foundinagroup(ByVal intcandid As Integer, ByVal strgrpname As String) As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String
        Dim blnfound As Boolean = False
        Dim strtypeid As String
        Dim strgroupname As String = cbosectioname.Text
        Dim strsecname As String = cboclassname.Text
        strtypeid = "cg"
        strop = "13"
        Try

            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol =
           System.Net.SecurityProtocolType.SystemDefault

                Dim request As System.Net.HttpWebRequest
                Dim uri As New Uri(gserverurl & "/AuthorCandOperations.php")
                request = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                Dim strdata As String = ""

                strdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&candid=" & intcandid & _
                    "&groupname=" & strsecname & "&typeid=" & strtypeid & "&as=" & gstrmode & "&adminid=" & gstradminid & "&sectionname=" & strgroupname & "&subsectionname=" & strgrpname

                Dim ByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As IO.Stream = request.GetRequestStream()
                dataStream.Write(ByteArray, 0, ByteArray.Length)
                dataStream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                If responseFromServer = "0" Then
                    blnfound = False

                ElseIf responseFromServer = "1" Then

                    blnfound = True
                End If
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return blnfound
    End Function

    ''' <summary>
    ''' Posts op 6 to learn whether candidates exist. "1" reports none, and "2" means the candidate
    ''' XML is ready to download and load into the grid. Exceptions are swallowed, and the Finally
    ''' restores the cursor on every path, including the early exit.
    ''' </summary>
    Private Sub populate_canddetails()
        Me.Cursor = Cursors.WaitCursor
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String = "6"
        Try

            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol =
           System.Net.SecurityProtocolType.SystemDefault

                Dim request As System.Net.HttpWebRequest
                Dim uri As New Uri(gserverurl & "/AuthorCandOperations.php")
                request = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                Dim strdata As String = ""

                strdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid

                Dim ByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As IO.Stream = request.GetRequestStream()
                dataStream.Write(ByteArray, 0, ByteArray.Length)
                dataStream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                If responseFromServer = "1" Then
                    MsgBox("Candidate details not found", MsgBoxStyle.Information, "No candidates")
                ElseIf responseFromServer = "2" Then
                    proctoread_canddetfrom_xmlfile()
                End If
                Me.Cursor = Cursors.Default

                ' Clean up the streams.
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The XML is read from the user's folder on the server: "User" plus the candidate id in mode
    ''' "1", or plus the admin id in mode "2". The local copy is deleted first because GetFile opens
    ''' without truncating, so a shorter download would otherwise keep stale trailing bytes.
    ''' </summary>
    Private Sub proctoread_canddetfrom_xmlfile()
        Dim remoteUri As String = ""
        Dim destempfilepath As String = ""
        Dim intcandid As Integer
        Dim strcandname As String
        Dim strcandmailid As String
        Dim intcntr As Integer = 0
        Dim userfoldername As String = ""
        Dim strpasswrd As String = ""
        If gstrmode = "1" Then
            userfoldername = "User" & gstrcandid
        ElseIf gstrmode = "2" Then
            userfoldername = "User" & gstradminid
        End If

        remoteUri = gserverurl & "/" & userfoldername & "/Candidates.xml"
        destempfilepath = App_path() & "\Candidates.xml"
        If checkfor_fileexists(destempfilepath) = True Then
            procto_delete_file(destempfilepath)
        End If
        If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
            If (GetFile(remoteUri, destempfilepath)) Then
                dgaddcandgroup.Rows.Clear()
                Dim doc As XmlDocument = New XmlDocument()
                doc.Load(destempfilepath)
                Dim nodes As XmlNodeList = doc.SelectNodes("Candidates/CandDetails")
                For Each xn As XmlNode In nodes
                    ' Fields are read by position: the first four children of each CandDetails
                    ' node are id, name, mail and the value kept in the name cell's Tag. A
                    ' non-numeric id throws, and populate_canddetails swallows the exception,
                    ' leaving a partly filled grid.
                    intcandid = xn.ChildNodes.Item(0).InnerText
                    strcandname = xn.ChildNodes.Item(1).InnerText
                    strcandmailid = xn.ChildNodes.Item(2).InnerText
                    strpasswrd = xn.ChildNodes.Item(3).InnerText
                    display_canddet_ongrid(intcntr, strcandname, strcandmailid, intcandid, strpasswrd)
                    intcntr = intcntr + 1
                Next

            End If

        End If

    End Sub

    ''' <summary>
    ''' i must equal the current row count, because Rows.Add appends and the row is then addressed
    ''' by i. The caller clears the grid and counts from 0 to keep this true. Column 0 shows i+1 and
    ''' carries the candidate id in its Tag for later membership checks.
    ''' </summary>
    Private Sub display_canddet_ongrid(ByVal i As Integer, ByVal strcandname As String, ByVal strcandemailid As String, ByVal intcandid As Integer, ByVal strpass As String)
        dgaddcandgroup.Rows.Add()
        dgaddcandgroup.Rows(i).Cells(0).Value = i + 1
        dgaddcandgroup.Rows(i).Cells(0).Tag = intcandid
        dgaddcandgroup.Rows(i).Cells(1).Value = strcandname
        dgaddcandgroup.Rows(i).Cells(1).Tag = strpass
        dgaddcandgroup.Rows(i).Cells(2).Value = strcandemailid
    End Sub

    ''' <summary>
    ''' When the file is missing, no Return runs and the Boolean function returns its default,
    ''' False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If File.Exists(strfname) Then
            Return True
        End If
    End Function

    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) = True Then
            File.Delete(strfname)
        End If
    End Sub

    ''' <summary>
    ''' Downloads filename over HTTP into newFile and returns True, or returns False on any
    ''' exception. New Byte(1000000) allocates 1,000,001 bytes. When the buffer fills it doubles:
    ''' after 1,000,001 bytes, readCount hits 0, the size becomes 2,000,002 and readCount becomes
    ''' 1,000,001.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
        Dim httpreq As System.Net.HttpWebRequest
        httpreq = DirectCast(System.Net.WebRequest.Create(filename), System.Net.HttpWebRequest)
        Try
            Dim response As System.Net.HttpWebResponse = CType(httpreq.GetResponse(), System.Net.HttpWebResponse)

            Dim reader As System.IO.Stream = response.GetResponseStream()

            Dim buffer As Byte() = New Byte(1000000) {}
            Dim readCount As Integer = buffer.Length
            Dim offset As Integer = 0

            While readCount > 0
                Dim bytesRead As Integer = reader.Read(buffer, offset, readCount)

                ' A zero-byte read means the response stream has ended. offset is then the total
                ' length, and only that many bytes are written.
                If bytesRead = 0 Then
                    Exit While
                End If

                offset += bytesRead
                readCount -= bytesRead
                If readCount = 0 Then
                    Array.Resize(buffer, buffer.Length * 2)
                    readCount = buffer.Length - offset
                End If
            End While

            ' OpenOrCreate does not truncate an existing file, so callers delete the destination
            ' first.
            Dim fileStream As New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            fileStream.Write(buffer, 0, offset)
            reader.Close()
            fileStream.Close()
            Return True
        Catch generatedExceptionName As Exception
            Return False
        End Try
    End Function

    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a UserClosing close is acted on. In "cr" mode a new frmcreatenotescontent is shown
    ''' before this form is disposed; "exp" just disposes.
    ''' </summary>
    Private Sub frmassignlessonstoclass_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If strtype = "exp" Then
                Me.Dispose()
            ElseIf strtype = "cr" Then
                Dim newform As frmcreatenotescontent = New frmcreatenotescontent()
                newform.Show()
                Me.Dispose()
            End If

        End If
    End Sub

    ''' <summary>
    ''' In "cr" mode a Level1 must be picked before saving. "exp" mode already has its Level1 from
    ''' the constructor.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        If strtype = "cr" Then
            Dim intlvl1id As Integer
            intlvl1id = cbosubject.SelectedIndex
            If intlvl1id = -1 Then
                MsgBox("Please select Level1 name to assign to a class ", MsgBoxStyle.Information, "Select Level1")
                Exit Sub
            End If
        End If
        save_groupdetails_toserver()
    End Sub

    ''' <summary>
    ''' Syncs the server with the checkboxes: checked rows are assigned with op 14, unchecked rows
    ''' are removed with op 17. The message counts only saves that returned success. For example,
    ''' three rows with two checked and both answered "3" give intcnt 2, and the message appears.
    ''' </summary>
    Private Sub save_groupdetails_toserver()
        Dim intsno As Integer
        Dim intgrpid As Integer
        Dim strgrpname As String
        Dim intcnt As Integer = 0
        For intsno = 0 To dggroupdetails.Rows.Count - 1
            intgrpid = CInt(dggroupdetails.Rows(intsno).Cells(0).Tag)
            strgrpname = dggroupdetails.Rows(intsno).Cells(1).Value
            ' Convert.ToBoolean treats an unset checkbox value (Nothing) as False, so that row
            ' goes to the delete branch.
            Dim blninclude As Boolean = Convert.ToBoolean(dggroupdetails.Rows(intsno).Cells(2).Value)
            If blninclude = True Then
                strgrpname = dggroupdetails.Rows(intsno).Cells(1).Value
                If save_examgroupto_server(strgrpname) = True Then
                    intcnt = intcnt + 1
                End If
            ElseIf blninclude = False Then
                delete_examgroupdetails_fromserver(strgrpname)
            End If
        Next
        If intcnt > 0 Then
            MsgBox("Content mod assigned to class", MsgBoxStyle.Information, "Assign Content mod")
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the server answers "3". On "2" it shows a message, and on other
    ''' replies, errors or no network it returns the Boolean default, False. The Level1 and sub-test
    ''' come from the constructor and global in "exp" mode and from the combos in "cr" mode, with an
    ''' empty sub-test sent as "NA".
    ''' </summary>
    Private Function save_examgroupto_server(ByVal strgrpname As String) As Boolean
        Dim strop As String
        Dim strtypename As String = ""
        Dim strtestmod As String = ""
        If strtype = "exp" Then
            strtestmod = gstrsubtest
        ElseIf strtype = "cr" Then
            strtestmod = cbosubtest.Text
        End If
        If strtestmod = "" Then strtestmod = "NA"

        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strgroupname As String = cboclassname.Text
        Dim strsecname As String = cbosectioname.Text
        Dim strtypeid As String = "lg"
        If strtype = "cr" Then
            strtypename = cbosubject.Text
        ElseIf strtype = "exp" Then
            strtypename = strlevel1name
        End If
        strop = "14"
        Try

            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol =
           System.Net.SecurityProtocolType.SystemDefault

                Dim request As System.Net.HttpWebRequest
                Dim uri As New Uri(gserverurl & "/AuthorCandOperations.php")
                request = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                Dim strdata As String = ""

                strdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&typeid=" & strtypeid & "&examname=" & _
                    strtypename & "&groupname=" & strgroupname & "&as=" & gstrmode & "&adminid=" & _
                    gstradminid & "&subtest=" & strtestmod & "&sectionname=" & strsecname & "&subsectionname=" & strgrpname

                Dim ByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As IO.Stream = request.GetRequestStream()
                dataStream.Write(ByteArray, 0, ByteArray.Length)
                dataStream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                If responseFromServer = "1" Then
                ElseIf responseFromServer = "2" Then
                    MsgBox("Could not insert", MsgBoxStyle.Information, "Assign group to content mod")
                ElseIf responseFromServer = "3" Then
                    save_examgroupto_server = True
                End If

                ' Clean up the streams.
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Posts op 17 to remove the group assignment. The examname is fixed to "L1" and the subtest to
    ''' "NA" whatever is selected, and the server reply is read but not acted on.
    ''' </summary>
    Private Sub delete_examgroupdetails_fromserver(ByVal strgrpname As String)
        Dim strtestmod As String = "NA"

        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strtypeid As String = "lg"
        Dim strtypename As String = "L1"
        Dim strgroupname As String = cboclassname.Text
        Dim strsecname As String = cbosectioname.Text
        Dim strop As String = "17"
        Try

            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol =
           System.Net.SecurityProtocolType.SystemDefault

                Dim request As System.Net.HttpWebRequest
                Dim uri As New Uri(gserverurl & "/AuthorCandOperations.php")
                request = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                Dim strdata As String = ""
                strdata = "&op=" & strop & "&candidateid=" & gstrcandid & "&typeid=" & strtypeid & "&examname=" & _
                    strtypename & "&groupname=" & strgroupname & "&as=" & gstrmode & "&adminid=" & _
                    gstradminid & "&subtest=" & strtestmod & "&sectionname=" & strsecname & "&subsectionname=" & _
                strgrpname

                Dim ByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As IO.Stream = request.GetRequestStream()
                dataStream.Write(ByteArray, 0, ByteArray.Length)
                dataStream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                If responseFromServer = "1" Then
                ElseIf responseFromServer = "2" Then
                End If

                ' Clean up the streams.
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Read-only keyboard lock for the Level1 combo, as for the class and section combos.
    ''' </summary>
    Private Sub cbosubject_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosubject.KeyPress

        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
            Exit Sub
        End If
        e.Handled = True
    End Sub

    Private Sub cbosubject_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbosubject.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Posts op 6 with type "L1" to AuthorCreatedbNotes.php. The adminid field carries the
    ''' candidate id in mode "1" and the admin id in mode "2". Reply "0" exits before
    ''' fill_subjectdetails runs, so the combo is left untouched. After an exception the fill still
    ''' runs with the old strsubjectnames.
    ''' </summary>
    Private Sub fetch_subjectdetails()
        Dim strop As String = "6"
        Dim strtypeid As String = "L1"

        Try
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                System.Net.ServicePointManager.SecurityProtocol =
           System.Net.SecurityProtocolType.SystemDefault

                Dim request As System.Net.HttpWebRequest
                Dim uri As New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                request = CType(System.Net.WebRequest.Create(uri), System.Net.HttpWebRequest)
                Dim strdata As String = ""
                If gstrmode = "1" Then
                    strdata = "&op=" & strop & "&adminid=" & gstrcandid & "&Type=" & strtypeid
                ElseIf gstrmode = "2" Then
                    strdata = "&op=" & strop & "&adminid=" & gstradminid & "&Type=" & strtypeid
                End If
                Dim ByteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream As IO.Stream = request.GetRequestStream()
                dataStream.Write(ByteArray, 0, ByteArray.Length)
                dataStream.Close()
                Dim response As System.Net.WebResponse = request.GetResponse()
                dataStream = response.GetResponseStream()
                Dim reader As New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String = reader.ReadToEnd()
                If responseFromServer = "0" Then
                    response.Close()
                    Exit Sub
                End If
                strsubjectnames = responseFromServer

                ' Clean up the streams.
                reader.Close()
                dataStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        fill_subjectdetails()
    End Sub

    ''' <summary>
    ''' In VB a Nothing string compares equal to "", so an unset strsubjectnames skips the fill. The
    ''' "[SELECT]" text is replaced at once by the first item, because the branch always adds at
    ''' least one item, and that selection fires cbosubject_SelectedIndexChanged.
    ''' </summary>
    Private Sub fill_subjectdetails()
        Dim intcnt As Integer = 0
        cbosubject.Items.Clear()
        cbosubject.Text = ""
        If strsubjectnames <> "" Then
            Dim strdet() As String = Split(strsubjectnames, "#")
            If UBound(strdet) > 0 Then
                For intcnt = 0 To UBound(strdet) - 1
                    cbosubject.Items.Add(strdet(intcnt))
                Next
            ElseIf UBound(strdet) = 0 Then
                cbosubject.Items.Add(strdet(0))
            End If
            cbosubject.Text = "[SELECT]"
            If cbosubject.Items.Count > 0 Then cbosubject.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Blocks Delete on the sub-test combo; the KeyPress handler below blocks typed characters.
    ''' </summary>
    Private Sub cbosubtest_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbosubtest.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cbosubtest_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosubtest.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
            Exit Sub
        End If
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Changing the Level1 reloads the sub-test list for it.
    ''' </summary>
    Private Sub cbosubject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosubject.SelectedIndexChanged
        populate_submodules()
    End Sub

    ''' <summary>
    ''' Fills the sub-test combo with the subnotesname of every row whose level1name equals the
    ''' selected Level1 text exactly. Both columns must exist and be non-null, or CStr throws. An
    ''' empty table leaves the combo empty.
    ''' </summary>
    Private Sub populate_submodules()
        Dim strsubjectname As String = cbosubject.Text
        cbosubtest.Items.Clear()
        cbosubtest.Text = ""
        Dim strlvl1name As String
        Dim strsubnotesname As String
        If dtnodedtls IsNot Nothing Then
            If dtnodedtls.Rows.Count > 0 Then
                For Each dr As DataRow In dtnodedtls.Rows
                    strlvl1name = CStr(dr("level1name"))
                    strsubnotesname = CStr(dr("subnotesname"))
                    If strsubjectname = strlvl1name Then
                        cbosubtest.Items.Add(strsubnotesname)
                    End If

                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The sub-notes XML is first confirmed on the FTP host, then downloaded over HTTP from the
    ''' user's _NotesFiles folder. The local copy is deleted first, so if the FTP check fails or the
    ''' download fails, procto_writexmltodatatable finds no file and dtnodedtls ends up as an empty
    ''' table.
    ''' </summary>
    Private Sub add_level1to_datatable()
        fetch_subnotesfromserver()
        Dim Ftp_add As String = functoretfinalftppath()
        Dim remoteUri As String = ""
        Dim destempfilepath As String = ""
        Dim userfoldername As String = ""
        If gstrmode = "1" Then
            userfoldername = "User" & gstrcandid & "_NotesFiles"
        ElseIf gstrmode = "2" Then
            userfoldername = "User" & gstradminid & "_NotesFiles"
        End If
        remoteUri = gserverurl & "/" & userfoldername & "/SubNotes.xml"
        destempfilepath = App_path() & "\SubNotes.xml"
        Dim destempfolderforuploading As String = App_path() & "/"
        If checkfor_fileexists(destempfilepath) = True Then
            procto_delete_file(destempfilepath)
        End If

        If CheckIfFtpFileExists(Ftp_add & "/" & userfoldername & "/SubNotes.xml") = True Then
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
                GetFile(remoteUri, destempfilepath)
            Else
                Exit Sub
            End If
            procto_writexmltodatatable()
        End If
    End Sub

    ''' <summary>
    ''' Checks the file with an FTP GetFileSize request. Success returns True and "file unavailable"
    ''' returns False. NotLoggedIn opens frmftplogin and retries: ifail counts the dialogs, so after
    ''' a third failed retry (ifail 3) the message shows and False is returned. A missing response
    ''' or any other status exits with the default False.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        Dim ifail As Integer = 0
        Dim blnflag As Boolean
        blnflag = False
        checkfor_ftploginfile()
        While (1)
            If blnflag = True Then
                Dim obj As New frmftplogin
                obj.ShowDialog()
                blnflag = False
                ifail = ifail + 1
            End If
            System.Net.ServicePointManager.SecurityProtocol =
           System.Net.SecurityProtocolType.SystemDefault

            Dim request As System.Net.FtpWebRequest = DirectCast(Net.WebRequest.Create(fileUri), System.Net.FtpWebRequest)
            ' Credentials are read from the globals on every pass, so any change the login dialog
            ' makes is used on the retry.
            request.Credentials = New Net.NetworkCredential(gstrserusername, gstrserpasswd)
            request.Method = System.Net.WebRequestMethods.Ftp.GetFileSize
            Try
                Dim resp As System.Net.FtpWebResponse = DirectCast(request.GetResponse, System.Net.FtpWebResponse)
                resp.Close()
                Return True
            Catch ex As System.Net.WebException
                Dim response As System.Net.FtpWebResponse = DirectCast(ex.Response, System.Net.FtpWebResponse)
                If response Is Nothing Then Exit Function
                If System.Net.FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                    Return False
                ElseIf (Net.FtpStatusCode.NotLoggedIn = response.StatusCode) Then
                    If ifail < 3 And gblnftplogincancel = False Then
                        blnflag = True
                        Continue While
                    Else
                        MsgBox("Login failed or canceled", MsgBoxStyle.Information, "upload test module failure")
                        blnflag = False
                        ' The cancel flag is reset here so the next FTP check starts with retries
                        ' allowed again.
                        gblnftplogincancel = False
                        Return False
                    End If
                Else
                    Exit Function
                End If

            End Try
        End While
    End Function

    ''' <summary>
    ''' The local DataSet shadows the field of the same name. Only the first table read from
    ''' SubNotes.xml is kept, and without the file dtnodedtls stays a new empty table.
    ''' </summary>
    Private Sub procto_writexmltodatatable()

        Dim dsnodedtls As New DataSet
        dtnodedtls = New DataTable
        dtnodedtls.Rows.Clear()

        If System.IO.File.Exists(App_path() & "\SubNotes.xml") = True Then
            dsnodedtls.ReadXml(App_path() & "\SubNotes.xml")
            dtnodedtls = dsnodedtls.Tables(0)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The assignment lookup includes the sub-test, so changing it rechecks every group row's
    ''' checkbox against the server.
    ''' </summary>
    Private Sub cbosubtest_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosubtest.SelectedIndexChanged
        check_groupselectedfortheexam()
    End Sub
End Class

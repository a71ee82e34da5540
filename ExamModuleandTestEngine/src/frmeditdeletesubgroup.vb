Imports System.Net
Imports System.IO
Imports System.Text

Public Class frmeditdeletesubgroup
    ''' <summary>
    ''' Shared buffer for the class, section and group fetches. Each fetch stores the raw server
    ''' reply here, and the matching fill method splits it on "#". A fetch must therefore run right
    ''' before its fill, and each later fetch overwrites the earlier list.
    ''' </summary>
    Dim strgrpsname As String
    ''' <summary>
    ''' Result of the last delete request. delete_groupdetails and delete_tblgroup reset it to False
    ''' and set it to True only when the server answers "2". Exceptions and all other replies leave
    ''' it False, and butdelete reads it to decide whether to remove the grid row.
    ''' </summary>
    Friend blngrpdeleted As Boolean

    ''' <summary>
    ''' On a UserClosing close, opens the form that matches gstrmode ("1" opens frmaddexam, "2"
    ''' opens frmauthoraddeditques) and disposes this one. Other close reasons and other mode values
    ''' let the form close without opening a follow-up form.
    ''' </summary>
    Private Sub frmeditdeletesubgroup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim reason As CloseReason
        reason = e.CloseReason
        If reason = CloseReason.UserClosing Then

            If gstrmode = "1" Then
                Dim frmobj As New frmaddexam
                frmobj.Show()
                Me.Dispose()

            ElseIf gstrmode = "2" Then
                Dim frmobj As New frmauthoraddeditques
                frmobj.Show()
                Me.Dispose()

            End If

        End If
    End Sub

    Private Sub frmeditdeletesubgroup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Filling the class list selects its first item, which raises
        ' cboclassname_SelectedIndexChanged. That loads the sections and selects the first one,
        ' which in turn loads the groups grid, so this one call fills all three controls in that
        ' order.
        populate_classdeails()

        Dim strurl As String
        ' The label shows whatever functo_display_domainname returns for the server in use.
        strurl = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strurl

    End Sub
    ''' <summary>
    ''' The fill reads the strgrpsname that the fetch writes, so the two calls must stay in this
    ''' order.
    ''' </summary>
    Private Sub populate_groupdetails(ByVal strsecname As String)
        fetch_groupdetails_fromserver(strsecname)
        fill_groupdetails_ingrid()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the "#"-separated list in strgrpsname. Column 0 gets a 1-based serial
    ''' number and column 1 the group name, which butedit and butdelete read back.
    ''' </summary>
    Private Sub fill_groupdetails_ingrid()
        Dim intcounter As Integer
        Dim strarray() As String
        intcounter = 0
        dgeditreuseract.Rows.Clear()
        ' An empty buffer leaves the grid cleared with no rows. This happens after no connection,
        ' a "1" or "2" reply, or an exception during the fetch.
        If strgrpsname = "" Then
            Exit Sub
        End If
        ' Example: "G1#G2#" splits into {"G1","G2",""} with UBound 2, so the loop adds G1 and G2
        ' and skips the element after the final "#". A reply with no "#", such as "G1", has UBound
        ' 0 and becomes a single row.
        strarray = Split(strgrpsname, "#")
        If UBound(strarray) > 0 Then
            For intcounter = 0 To UBound(strarray) - 1
                dgeditreuseract.Rows.Add()
                dgeditreuseract.Rows(intcounter).Cells(0).Value = intcounter + 1

                dgeditreuseract.Rows(intcounter).Cells(1).Value = strarray(intcounter)

            Next intcounter
        ElseIf UBound(strarray) = 0 Then
            dgeditreuseract.Rows.Add()
            dgeditreuseract.Rows(intcounter).Cells(0).Value = intcounter + 1

            dgeditreuseract.Rows(intcounter).Cells(1).Value = strarray(0)
        End If

    End Sub
    ''' <summary>
    ''' Asks AuthorOpScript.php for the groups under the selected class and the given section,
    ''' sending op 4 as a form-urlencoded POST body. The class name travels in the groupname field.
    ''' </summary>
    Private Sub fetch_groupdetails_fromserver(ByVal strsecname As String)
        Dim groupstrresult As String
        Dim strclassname As String

        ' In mode "1" the admin id is forced to "0" before each request in this form, so the
        ' adminid field carries "0" in that mode.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        ' Cleared first so a skipped or failed request leaves nothing for fill_groupdetails_ingrid
        ' to show.
        strgrpsname = ""
        strclassname = cboclassname.Text
        groupstrresult = "4"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ' Sets TLS 1.2 process-wide through ServicePointManager before the request, so
                ' later HttpWebRequest connections use it too.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                Dim streamresultstream As Stream = Nothing
                Dim urigroupobj As Uri
                Dim request3 As HttpWebRequest
                urigroupobj = New Uri(gserverurl & "/AuthorOpScript.php")
                request3 = WebRequest.Create(urigroupobj)
                Dim strdata1 As String = ""
                strdata1 = "&op=" & groupstrresult & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & strclassname & "&sectionname=" & strsecname & "&adminid=" & gstradminid
                Dim byteArray3() As Byte = Encoding.UTF8.GetBytes(strdata1)
                request3.Method = "POST"
                request3.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream3 As Stream = request3.GetRequestStream()
                dataStream3.Write(byteArray3, 0, byteArray3.Length)
                dataStream3.Close()
                Dim response3 As WebResponse = request3.GetResponse()
                dataStream3 = response3.GetResponseStream()
                Dim reader3 As StreamReader = New StreamReader(dataStream3)
                Dim res3 As String = reader3.ReadToEnd()
                ' Replies "1" and "2" are status codes, not names. They are shown as messages and
                ' the buffer is cleared, so they never become grid rows; any other reply is kept
                ' as the group list.
                strgrpsname = res3
                If res3 = "1" Then
                    MsgBox("No groups found for this class and section", MsgBoxStyle.Information, "Edit/Delete group")
                    strgrpsname = ""
                    Exit Sub
                ElseIf res3 = "2" Then
                    MsgBox("No group associated with this class", MsgBoxStyle.Information, "Edit/Delete group")
                    strgrpsname = ""
                    Exit Sub
                End If

                reader3.Close()
                dataStream3.Close()
                response3.Close()
            Else
                ' With no network interface available no request is made, and strgrpsname stays
                ' empty.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' Unlike the other requests in this form, exceptions here are shown to the user.
            ' strgrpsname keeps whatever it held when the exception was raised.
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub butedit_Click(sender As Object, e As EventArgs) Handles butedit.Click
        Dim intcounter As Integer
        Dim intrownumber As Integer
        Dim strgrpname As String
        Dim strclassname As String
        Dim strsectionname As String
        strgrpname = ""
        strclassname = cboclassname.Text
        strsectionname = cbosectioname.Text

        ' An empty grid means no groups were loaded for the current class and section.
        If dgeditreuseract.Rows.Count = 0 Then
            MsgBox("Groups are not found", MsgBoxStyle.Information, "Edit/Delete group")
            Exit Sub
        End If

        intrownumber = -1
        ' Finds the first selected row. After Exit For, intcounter still holds that index, which
        ' the read below relies on.
        For intcounter = 0 To dgeditreuseract.Rows.Count - 1
            If dgeditreuseract.Rows(intcounter).Selected = True Then
                intrownumber = intcounter
                Exit For
            End If
        Next
        If intrownumber = -1 Then
            MsgBox("Please select a row for edit a group", MsgBoxStyle.Information, "Edit/Delete group")
            Exit Sub
        End If

        strgrpname = dgeditreuseract.Rows(intcounter).Cells(1).Value
        ' Packs the target as group#class#section. For example, group "G1", class "10" and section
        ' "A" give "G1#10#A", which is passed to frmaddsubgroup together with "e".
        strgrpname = strgrpname & "#" & strclassname & "#" & strsectionname
        Dim frmaddgrp As New frmaddsubgroup("e", strgrpname)
        frmaddgrp.Show()
        ' The new form is shown before this one is disposed, so the user moves straight to it.
        Me.Dispose()
    End Sub

    Private Sub butdelete_Click(sender As Object, e As EventArgs) Handles butdelete.Click
        Dim strgroupname As String
        Dim intcounter As Integer
        Dim intrownumber As Integer
        Dim introwcurrent As Integer

        strgroupname = ""

        If dgeditreuseract.Rows.Count > 0 Then

            intrownumber = -1
            If dgeditreuseract.Rows.Count = 0 Then
                MsgBox("No rows to delete", MsgBoxStyle.Information, "Delete group")
                Exit Sub
            End If

            ' Only the first selected row is handled; the loop exits after one delete attempt.
            For intcounter = 0 To dgeditreuseract.Rows.Count - 1
                If dgeditreuseract.Rows(intcounter).Selected = True Then
                    introwcurrent = dgeditreuseract.CurrentRow.Index
                    intrownumber = intcounter
                    strgroupname = dgeditreuseract.Rows(intcounter).Cells(1).Value


                    ' The candidate check only chooses the confirmation text. In both cases,
                    ' answering No leaves the server and the grid unchanged.
                    If check_candassignto_group_inserver(strgroupname) = True Then
                        If MsgBox("Do you want to delete this group ? candidates are there in this group", MsgBoxStyle.YesNo, "Delete group") = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    Else
                        If MsgBox("Do you want to delete this group ?", MsgBoxStyle.YesNo, "delete group") = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If


                    ' delete_groupdetails reports through blngrpdeleted rather than a return
                    ' value. The row is removed only after a "2" reply, and on any other outcome
                    ' the grid keeps it.
                    delete_groupdetails(strgroupname)
                    If blngrpdeleted Then
                        dgeditreuseract.Rows.RemoveAt(intcounter)
                    End If
                    Exit For
                End If
            Next
            ' intrownumber is still -1 only when no row in the grid was selected.
            If intrownumber = -1 Then
                MsgBox("Please select a row to delete", MsgBoxStyle.Information, "Delete group")
                Exit Sub
            End If
        Else
            MsgBox("Group details not exitst", MsgBoxStyle.Information, "Delete group")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Posts op 7 to AuthorOpScript.php with the current class and section, and sends the group
    ''' name in the subsectionname field.
    ''' </summary>
    Private Sub delete_groupdetails(ByVal strgrpname As String)
        Dim groupstrresult As String
        Dim strclassname As String
        Dim strsectionname As String

        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        strclassname = cboclassname.Text
        strsectionname = cbosectioname.Text
        groupstrresult = "7"
        ' Reset before the request so a True left from an earlier delete can't make butdelete
        ' remove a row.
        blngrpdeleted = False
        ' Exceptions are caught and dropped with no message, so a network error ends with
        ' blngrpdeleted still False.
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                Dim streamresultstream As Stream = Nothing
                Dim urigroupobj As Uri
                Dim request3 As HttpWebRequest
                urigroupobj = New Uri(gserverurl & "/AuthorOpScript.php")
                request3 = WebRequest.Create(urigroupobj)
                Dim strdata1 As String = ""
                strdata1 = "&op=" & groupstrresult & "&candidateid=" & gstrcandid & "&groupname=" & strclassname & "&as=" & gstrmode & "&sectionname=" & strsectionname & "&subsectionname=" & strgrpname & "&adminid=" & gstradminid
                Dim byteArray3() As Byte = Encoding.UTF8.GetBytes(strdata1)
                request3.Method = "POST"
                request3.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream3 As Stream = request3.GetRequestStream()
                dataStream3.Write(byteArray3, 0, byteArray3.Length)
                dataStream3.Close()
                Dim response3 As WebResponse = request3.GetResponse()
                dataStream3 = response3.GetResponseStream()
                Dim reader3 As StreamReader = New StreamReader(dataStream3)
                Dim res3 As String = reader3.ReadToEnd()
                ' Reply "1" shows a failure message and "2" marks success. Any other reply leaves
                ' the flag False with no message.
                If res3 = "1" Then
                    MsgBox("Could not delete", MsgBoxStyle.Information, "Delete group")
                    Exit Sub
                ElseIf res3 = "2" Then
                    blngrpdeleted = True
                    MsgBox("Group name Deleted sucessfully", MsgBoxStyle.Information, "Delete group")
                    Exit Sub
                End If

                reader3.Close()
                dataStream3.Close()
                response3.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Posts op 13 with typeid "cg" to AuthorCreatedb.php, sending the given name in the groupname
    ''' field. blngrpdeleted becomes True only on reply "2"; replies "1", "3", "4" and "5" each show
    ''' their own message, and exceptions are swallowed.
    ''' </summary>
    Friend Sub delete_tblgroup(ByVal strgrpname As String)
        Dim strgrptableresult As String
        Dim strtypeid As String
        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        strtypeid = "cg"
        strgrptableresult = "13"
        blngrpdeleted = False
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                Dim streamresultstream As Stream = Nothing
                Dim urigroupobj As Uri
                Dim request3 As HttpWebRequest
                urigroupobj = New Uri(gserverurl & "/AuthorCreatedb.php")
                request3 = WebRequest.Create(urigroupobj)
                Dim strdata1 As String = ""
                strdata1 = "&op=" & strgrptableresult & "&candidateid=" & gstrcandid & "&groupname=" & strgrpname & "&typeid=" & strtypeid & "&as=" & gstrmode & "&adminid=" & gstradminid
                Dim byteArray3() As Byte = Encoding.UTF8.GetBytes(strdata1)
                request3.Method = "POST"
                request3.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream3 As Stream = request3.GetRequestStream()
                dataStream3.Write(byteArray3, 0, byteArray3.Length)
                dataStream3.Close()
                Dim response3 As WebResponse = request3.GetResponse()
                dataStream3 = response3.GetResponseStream()
                Dim reader3 As StreamReader = New StreamReader(dataStream3)
                Dim res3 As String = reader3.ReadToEnd()
                If res3 = "1" Then
                    MsgBox("Candidate with this name already exists,give different name", MsgBoxStyle.Information, "Edit/Delete group")
                    Exit Sub
                ElseIf res3 = "2" Then
                    ' Unlike the other known replies, this branch does not exit, so it falls
                    ' through to closing the reader and the response.
                    blngrpdeleted = True
                    MsgBox("Group Name deleted sucessfully", MsgBoxStyle.Information, "Edit/Delete group")
                ElseIf res3 = "3" Then
                    MsgBox("Error in fetching email id", MsgBoxStyle.Information, "Edit/Delete group")
                    Exit Sub
                ElseIf res3 = "4" Then
                    MsgBox("Could not create one of the tables", MsgBoxStyle.Information, "Edit/Delete group")
                    Exit Sub
                ElseIf res3 = "5" Then
                    MsgBox("Could not insert in weblink table", MsgBoxStyle.Information, "Edit/Delete group")
                    Exit Sub
                End If

                reader3.Close()
                dataStream3.Close()
                response3.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Both branches mark the key handled, so every typed character, Backspace included, is
    ''' swallowed. The class can only be changed by picking an item from the list.
    ''' </summary>
    Private Sub cboclassname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboclassname.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Delete arrives through KeyDown rather than KeyPress, so it is blocked here to keep the text
    ''' from being edited.
    ''' </summary>
    Private Sub cboclassname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboclassname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same lock as the class box: every typed character is swallowed.
    ''' </summary>
    Private Sub cbosectioname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbosectioname.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Blocks the Delete key for the section box, as cboclassname_KeyDown does for the class box.
    ''' </summary>
    Private Sub cbosectioname_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbosectioname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Asks AuthorCreatedb.php (op 14, typeid "cg") whether any candidate is assigned to the named
    ''' group, returning True only on reply "1". Reply "2", any other reply, no network and any
    ''' exception all return False, and butdelete then shows the plain confirmation.
    ''' </summary>
    Friend Function check_candassignto_group_inserver(ByVal strgrpname As String) As Boolean
        Dim groupstrresult As String
        Dim strtypeid As String

        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        ' The default is set first so every early exit and the swallowed exception return False.
        check_candassignto_group_inserver = False
        strtypeid = "cg"
        groupstrresult = "14"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                Dim streamresultstream As Stream = Nothing
                Dim urigroupobj As Uri
                Dim request3 As HttpWebRequest
                urigroupobj = New Uri(gserverurl & "/AuthorCreatedb.php")
                request3 = WebRequest.Create(urigroupobj)
                Dim strdata1 As String = ""
                strdata1 = "&op=" & groupstrresult & "&candidateid=" & gstrcandid & "&groupname=" & strgrpname & "&typeid=" & strtypeid & "&as=" & gstrmode & "&adminid=" & gstradminid
                Dim byteArray3() As Byte = Encoding.UTF8.GetBytes(strdata1)
                request3.Method = "POST"
                request3.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream3 As Stream = request3.GetRequestStream()
                dataStream3.Write(byteArray3, 0, byteArray3.Length)
                dataStream3.Close()
                Dim response3 As WebResponse = request3.GetResponse()
                dataStream3 = response3.GetResponseStream()
                Dim reader3 As StreamReader = New StreamReader(dataStream3)
                Dim res3 As String = reader3.ReadToEnd()
                If res3 = "1" Then
                    check_candassignto_group_inserver = True
                    Exit Function
                ElseIf res3 = "2" Then
                    MsgBox("Error in fetching email-id", MsgBoxStyle.Information, "Edit/Delete group")
                    Exit Function
                End If

                reader3.Close()
                dataStream3.Close()
                response3.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function

            End If
        Catch ex As Exception

        End Try


    End Function

    Private Sub populate_classdeails()
        ' Cleared so fill_classdetails adds nothing if the fetch makes no request.
        strgrpsname = ""
        fetch_classdetails_fromserver()
        fill_classdetails()

    End Sub
    ''' <summary>
    ''' Requests the account's class list from AuthorCandOperations.php with op 10. Only the
    ''' candidate id, mode and admin id are sent.
    ''' </summary>
    Private Sub fetch_classdetails_fromserver()
        Dim groupstrresult As String

        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        groupstrresult = "10"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                Dim streamresultstream As Stream = Nothing
                Dim urigroupobj As Uri
                Dim request3 As HttpWebRequest
                urigroupobj = New Uri(gserverurl & "/AuthorCandOperations.php")
                request3 = WebRequest.Create(urigroupobj)
                Dim strdata1 As String = ""
                strdata1 = "&op=" & groupstrresult & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & gstradminid
                Dim byteArray3() As Byte = Encoding.UTF8.GetBytes(strdata1)
                request3.Method = "POST"
                request3.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream3 As Stream = request3.GetRequestStream()
                dataStream3.Write(byteArray3, 0, byteArray3.Length)
                dataStream3.Close()
                Dim response3 As WebResponse = request3.GetResponse()
                dataStream3 = response3.GetResponseStream()
                Dim reader3 As StreamReader = New StreamReader(dataStream3)
                Dim res3 As String = reader3.ReadToEnd()
                strgrpsname = res3
                ' Replies "1" and "2" show a message and clear the buffer. Unlike in the group
                ' fetch, these branches do not exit, so the reader and response are still closed
                ' below.
                If res3 = "1" Then
                    MsgBox("No classes found", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                ElseIf res3 = "2" Then
                    MsgBox("No class associated with this account", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                End If
                reader3.Close()
                dataStream3.Close()
                response3.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub fill_classdetails()
        Dim intcounter As Integer
        Dim strarray() As String
        intcounter = 0

        cboclassname.Items.Clear()
        If strgrpsname = "" Then
        Else
            ' Same split rule as the grid: "10#11#" adds "10" and "11", and a reply with no "#"
            ' adds the whole reply as one item.
            strarray = Split(strgrpsname, "#")
            If UBound(strarray) > 0 Then
                For intcounter = 0 To UBound(strarray) - 1
                    cboclassname.Items.Add(strarray(intcounter))
                Next intcounter
            ElseIf UBound(strarray) = 0 Then
                cboclassname.Items.Add(strarray(0))
            End If

        End If
        ' Items.Clear leaves the index at -1, so selecting 0 raises SelectedIndexChanged and
        ' starts the section and group loading. With no items, nothing further loads.
        If cboclassname.Items.Count > 0 Then
            cboclassname.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Loads the sections for the class now shown. fill_section then selects the first section,
    ''' which loads its groups.
    ''' </summary>
    Private Sub cboclassname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboclassname.SelectedIndexChanged
        Dim strclassname As String
        strclassname = cboclassname.Text
        fetch_sectiondetails_fromserver(strclassname)
        fill_section()
    End Sub

    ''' <summary>
    ''' Same fetch-and-fill as cboclassname_SelectedIndexChanged, using the class text currently
    ''' shown.
    ''' </summary>
    Private Sub populate_sectiondetails()
        Dim strclassname As String
        strclassname = cboclassname.Text
        fetch_sectiondetails_fromserver(strclassname)
        fill_section()
    End Sub

    Private Sub fill_section()
        Dim intcounter As Integer
        Dim strarray() As String
        intcounter = 0

        cbosectioname.Items.Clear()
        If strgrpsname = "" Then
        Else
            ' The sections reply is split the same way as the class list; the last element, after
            ' the final "#", is not added.
            strarray = Split(strgrpsname, "#")
            If UBound(strarray) > 0 Then
                For intcounter = 0 To UBound(strarray) - 1
                    cbosectioname.Items.Add(strarray(intcounter))
                Next intcounter
            ElseIf UBound(strarray) = 0 Then
                cbosectioname.Items.Add(strarray(0))
            End If

        End If
        If cbosectioname.Items.Count > 0 Then
            ' Selecting the first section raises cbosectioname_SelectedIndexChanged, which loads
            ' that section's groups into the grid.
            cbosectioname.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Asks AuthorOpScript.php (op 3) for the sections of the given class, sent in the groupname
    ''' field. Replies "1" and "2" clear the buffer without a message, so no section is listed.
    ''' </summary>
    Private Sub fetch_sectiondetails_fromserver(ByVal strclassname As String)
        Dim groupstrresult As String

        If gstrmode = "1" Then
            gstradminid = "0"
        End If

        ' Cleared first because fill_section treats an empty buffer as "no sections".
        strgrpsname = ""
        groupstrresult = "3"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                Dim streamresultstream As Stream = Nothing
                Dim urigroupobj As Uri
                Dim request3 As HttpWebRequest
                urigroupobj = New Uri(gserverurl & "/AuthorOpScript.php")
                request3 = WebRequest.Create(urigroupobj)
                Dim strdata1 As String = ""
                strdata1 = "&op=" & groupstrresult & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&groupname=" & strclassname & "&adminid=" & gstradminid
                Dim byteArray3() As Byte = Encoding.UTF8.GetBytes(strdata1)
                request3.Method = "POST"
                request3.ContentType = "application/x-www-form-urlencoded"
                Dim dataStream3 As Stream = request3.GetRequestStream()
                dataStream3.Write(byteArray3, 0, byteArray3.Length)
                dataStream3.Close()
                Dim response3 As WebResponse = request3.GetResponse()
                dataStream3 = response3.GetResponseStream()
                Dim reader3 As StreamReader = New StreamReader(dataStream3)
                Dim res3 As String = reader3.ReadToEnd()
                strgrpsname = res3
                If res3 = "1" Then
                    strgrpsname = ""
                    Exit Sub
                ElseIf res3 = "2" Then
                    strgrpsname = ""
                    Exit Sub
                End If

                reader3.Close()
                dataStream3.Close()
                response3.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A section change reloads the group grid for the current class and the newly chosen section.
    ''' </summary>
    Private Sub cbosectioname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosectioname.SelectedIndexChanged
        Dim strsection As String
        strsection = cbosectioname.Text
        populate_groupdetails(strsection)
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, where gstrmode decides which form opens next.
    ''' </summary>
    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
End Class

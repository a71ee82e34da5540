' Lets an author pick a class from a read-only combo box, list that class's sections in a grid,
' and then open a section for editing or delete it. Every server exchange is a form post to a PHP
' script under gserverurl. The class list and the section list both pass through the shared field
' strgrpsname as a "#"-separated string: a fetch method stores the raw server reply there, and a
' fill method splits it into the combo box or the grid. Choosing a class fetches and redraws its
' sections. A delete first asks the server whether candidates belong to the section, confirms with
' the user, posts the delete, and removes the grid row only when blnsecdeleted comes back True.
Imports System.IO
Imports System.Net

Public Class frmeditdeletesections
    ''' <summary>
    ''' Raw reply from the most recent class or section fetch, holding "#"-separated names. It is
    ''' reset to empty on reply codes "1" and "2", so the fill methods then show nothing.
    ''' </summary>
    Dim strgrpsname As String
    ''' <summary>
    ''' Set by delete_sectiondetails and read by butdelete_Click right after that call. It is True
    ''' only when the server answered "3" to the delete.
    ''' </summary>
    Dim blnsecdeleted As Boolean

    Private Sub frmeditdeletesections_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close started by the user opens another form: frmaddexam in mode "1" and
        ' frmauthoraddeditques in mode "2". Any other mode or close reason just lets this form
        ' close.
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gstrmode = "1" Then
                    Dim frmobj As New frmaddexam
                    frmobj.Show()
                    Me.Dispose()
                ElseIf gstrmode = "2" Then
                    Dim frmobj As New frmauthoraddeditques
                    frmobj.Show()
                    Me.Dispose()
                End If
        End Select
    End Sub

    Private Sub frmeditdeletesections_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Classes must load first, because the section fetch reads cboclassname.Text, which gets a
        ' value only once fill_classdetails selects the first class.
        populate_classdetails()
        populate_sectiondetails()
        Dim domdis As String
        ' The label shows which server is in use, using the name returned by
        ' functo_display_domainname.
        domdis = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " + domdis
    End Sub

    Private Sub populate_sectiondetails()
        Dim strclassname As String
        strclassname = cboclassname.Text
        fetch_sectiondetails_fromserver(strclassname)
        fill_section_ingrid()
    End Sub

    Private Sub fill_section_ingrid()
        Dim strarrdatas() As String
        Dim icntr As Integer = 0

        ' The grid is cleared first, so an empty or failed fetch leaves no rows from an earlier
        ' class.
        dgeditreuseract.Rows.Clear()
        If strgrpsname <> "" Then
            strarrdatas = Split(strgrpsname, "#")
            ' A reply such as "A#B#" splits into ("A","B",""), which gives UBound 2. The loop adds
            ' rows for indexes 0 and 1 and skips the trailing empty piece, and column 0 gets the
            ' 1-based position.
            If UBound(strarrdatas) > 0 Then
                For icntr = 0 To UBound(strarrdatas) - 1
                    dgeditreuseract.Rows.Add()
                    dgeditreuseract.Rows(icntr).Cells(0).Value = icntr + 1
                    dgeditreuseract.Rows(icntr).Cells(1).Value = strarrdatas(icntr)
                Next
            ElseIf UBound(strarrdatas) = 0 Then
                ' A reply with no "#", such as "A", gives UBound 0 and a single row numbered 1
                ' that holds the whole string.
                dgeditreuseract.Rows.Add()
                dgeditreuseract.Rows(icntr).Cells(0).Value = icntr + 1
                dgeditreuseract.Rows(icntr).Cells(1).Value = strarrdatas(0)
            End If
        End If
    End Sub

    Private Sub fetch_sectiondetails_fromserver(strclassname As String)
        ' In mode "1" the shared global gstradminid is overwritten with "0" before it is posted,
        ' and it stays "0" for every later caller.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        ' Cleared before the request, so a skipped or failed request leaves an empty grid rather
        ' than the previous class's sections.
        strgrpsname = ""
        Dim stropcode As String
        stropcode = "3"
        ' Every failure inside is swallowed by the empty Catch, so the grid simply shows whatever
        ' strgrpsname holds, normally the empty value set above.
        Try
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                ' This forces TLS 1.2 for every later request in the process, not only this one.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim responsedata As System.IO.Stream = Nothing
                uri = New Uri(gserverurl + "/AuthorOpScript.php")
                request = WebRequest.Create(uri)
                Dim postdata As String = ""
                ' The group name is URL encoded, so a name containing "&", "=" or "+" keeps the
                ' posted fields intact.
                postdata = "&op=" + stropcode + "&candidateid=" + gstrcandid + "&as=" + gstrmode + "&groupname=" + Uri.EscapeDataString(strclassname) + "&adminid=" + gstradminid
                Dim encoding = System.Text.Encoding.UTF8
                Dim bytes As Byte() = encoding.GetBytes(postdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim os As System.IO.Stream = request.GetRequestStream()
                os.Write(bytes, 0, bytes.Length)
                os.Close()
                Dim webresponse = request.GetResponse()
                responsedata = webresponse.GetResponseStream()
                Dim reader As New System.IO.StreamReader(responsedata)
                Dim strfile As String = reader.ReadToEnd()
                ' The reply is stored before the status checks, so any text other than "1" or "2"
                ' is taken as the section list.
                strgrpsname = strfile
                reader.Close()
                responsedata.Close()
                webresponse.Close()
                If strfile = "1" Then
                    strgrpsname = ""
                    Exit Sub
                ElseIf strfile = "2" Then
                    strgrpsname = ""
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub butedit_Click(sender As Object, e As EventArgs) Handles butedit.Click
        Dim inos As Integer
        Dim row As Integer
        Dim strallselectedgroups As String = ""
        Dim strclassname As String = ""
        strclassname = cboclassname.Text
        ' An empty grid is reported here before any selection is looked for.
        If dgeditreuseract.Rows.Count = 0 Then
            MsgBox("Sections are not found", MsgBoxStyle.Information, "Edit/Delete section")
            Exit Sub
        Else
            row = -1
            ' Only the first selected row is used. Exit For leaves inos equal to row, which is why
            ' inos can index the cell read below.
            For inos = 0 To dgeditreuseract.Rows.Count - 1
                If dgeditreuseract.Rows(inos).Selected = True Then
                    row = inos
                    Exit For
                End If
            Next
            If row = -1 Then
                MsgBox("Please select a row for edit a section", MsgBoxStyle.Information, "Edit/Delete section")
                Exit Sub
            Else
                strallselectedgroups = dgeditreuseract.Rows(inos).Cells(1).Value
                ' frmaddsection receives mode "e" and a "section#class" string; for example,
                ' section "Part A" in class "Maths" becomes "Part A#Maths".
                strallselectedgroups = strallselectedgroups + "#" + strclassname
                Dim frmobj As New frmaddsection("e", strallselectedgroups)
                frmobj.Show()
                Me.Dispose()
            End If
        End If
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    Private Sub butdelete_Click(sender As Object, e As EventArgs) Handles butdelete.Click
        Dim strsectioname As String = ""
        Dim row As Integer
        If dgeditreuseract.Rows.Count > 0 Then
            row = -1
            If dgeditreuseract.Rows.Count = 0 Then
                MsgBox("No rows to delete", MsgBoxStyle.Information, "Delete section")
                Exit Sub
            Else
                Dim icntr As Integer
                Dim jcntr As Integer
                ' Only the first selected row is processed because of the Exit For. Answering No
                ' at either prompt returns without touching the server or the grid.
                For icntr = 0 To dgeditreuseract.Rows.Count - 1
                    If dgeditreuseract.Rows(icntr).Selected = True Then
                        jcntr = dgeditreuseract.CurrentRow.Index
                        row = icntr
                        strsectioname = dgeditreuseract.Rows(icntr).Cells(1).Value
                        ' A True result means the server reports candidates in this section, so
                        ' the prompt warns about them. A failed check returns False, and the plain
                        ' prompt appears instead.
                        If check_candassignto_group_inserver(strsectioname) Then
                            If MsgBox("Do you want to delete this section ? candidates are there in this section", MsgBoxStyle.YesNo, "Delete section") = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        Else
                            If MsgBox("Do you want to delete this section ?", MsgBoxStyle.YesNo, "delete section") = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                        ' The grid row is removed only after the server confirms the delete.
                        delete_sectiondetails(strsectioname)
                        If blnsecdeleted Then
                            dgeditreuseract.Rows.Remove(dgeditreuseract.Rows(icntr))
                        End If
                        Exit For
                    End If
                Next
                ' row stays -1 only when no row was selected during the loop.
                If row = -1 Then
                    MsgBox("Please select a row to delete", MsgBoxStyle.Information, "Delete section")
                    Exit Sub
                Else
                End If
            End If
        Else
            MsgBox("Section details not exitst", MsgBoxStyle.Information, "Delete section")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Returns True only on reply "1". Reply "2" shows a message, and any other reply, a missing
    ''' network or an exception all give False.
    ''' </summary>
    Private Function check_candassignto_group_inserver(strgrpname As String) As Boolean
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim blnchkval As Boolean = False
        Dim stropcode As String
        Dim strtypeid As String
        ' Opcode 14 and type id "cg" go to AuthorCreatedb.php, which is a different script from
        ' the one the section fetch and delete use.
        strtypeid = "cg"
        stropcode = "14"
        Try
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim responsedata As System.IO.Stream = Nothing

                uri = New Uri(gserverurl + "/AuthorCreatedb.php")

                request = WebRequest.Create(uri)
                Dim postdata As String = ""
                postdata = "&op=" + stropcode + "&candidateid=" + gstrcandid + "&groupname=" + strgrpname + "&typeid=" + strtypeid + "&as=" + gstrmode + "&adminid=" + gstradminid
                Dim encoding = System.Text.Encoding.UTF8
                Dim bytes As Byte() = encoding.GetBytes(postdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim os As System.IO.Stream = request.GetRequestStream()
                os.Write(bytes, 0, bytes.Length)
                os.Close()

                Dim webresponse = request.GetResponse()
                responsedata = webresponse.GetResponseStream()
                Dim reader As New System.IO.StreamReader(responsedata)
                Dim strfile As String = reader.ReadToEnd()
                reader.Close()
                responsedata.Close()
                webresponse.Close()
                If strfile = "1" Then
                    blnchkval = True
                    Return blnchkval
                ElseIf strfile = "2" Then
                    MsgBox("Error in fetching email-id", MsgBoxStyle.Information, "Edit/Delete group")
                    Return blnchkval
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return blnchkval
            End If
        Catch ex As Exception
        End Try
        Return blnchkval
    End Function

    ''' <summary>
    ''' Posts opcode 8 with both the class currently shown in the combo box and the section name,
    ''' each URL encoded.
    ''' </summary>
    Private Sub delete_sectiondetails(strsecname As String)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim stropcode As String
        Dim strclassname As String
        strclassname = cboclassname.Text
        stropcode = "8"
        ' Reset before the request, so a failure, an unknown reply or either error code leaves the
        ' caller keeping the grid row.
        blnsecdeleted = False
        Try
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim responsedata As System.IO.Stream = Nothing
                uri = New Uri(gserverurl + "/AuthorOpScript.php")
                request = WebRequest.Create(uri)
                Dim postdata As String = ""
                postdata = "&op=" + stropcode + "&candidateid=" + gstrcandid + "&groupname=" + Uri.EscapeDataString(strclassname) + "&as=" + gstrmode + "&sectionname=" + Uri.EscapeDataString(strsecname) + "&adminid=" + gstradminid
                Dim encoding = System.Text.Encoding.UTF8
                Dim bytes As Byte() = encoding.GetBytes(postdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim os As System.IO.Stream = request.GetRequestStream()
                os.Write(bytes, 0, bytes.Length)
                os.Close()

                Dim webresponse = request.GetResponse()
                responsedata = webresponse.GetResponseStream()
                Dim reader As New System.IO.StreamReader(responsedata)
                Dim strfile As String = reader.ReadToEnd()
                reader.Close()
                responsedata.Close()
                webresponse.Close()
                ' Replies "1" and "2" each report a failure to the user; only "3" marks success.
                If strfile = "1" Then
                    MsgBox("Could not delete sub section", MsgBoxStyle.Information, "Delete section")
                    Exit Sub
                ElseIf strfile = "2" Then
                    MsgBox("Could not delete section", MsgBoxStyle.Information, "Delete section")
                    Exit Sub
                ElseIf strfile = "3" Then
                    blnsecdeleted = True
                    MsgBox("Section name deleted sucessfully", MsgBoxStyle.Information, "Delete section")
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub populate_classdetails()
        ' Cleared so a failed class fetch leaves the combo box empty instead of reusing an older
        ' reply.
        strgrpsname = ""
        fetch_classdetails_fromserver()
        fill_classdetails()
    End Sub

    ''' <summary>
    ''' Opcode 10 goes to AuthorCandOperations.php. Reply "1" means no classes exist and "2" means
    ''' none belong to this account; both are shown to the user and turned into an empty list.
    ''' </summary>
    Private Sub fetch_classdetails_fromserver()
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim stropcode As String
        stropcode = "10"
        Try
            If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim request As HttpWebRequest
                Dim uri As Uri
                Dim responsedata As System.IO.Stream = Nothing
                uri = New Uri(gserverurl + "/AuthorCandOperations.php")
                request = WebRequest.Create(uri)
                Dim postdata As String = ""
                postdata = "&op=" + stropcode + "&candidateid=" + gstrcandid + "&as=" + gstrmode + "&adminid=" + gstradminid
                Dim encoding = System.Text.Encoding.UTF8
                Dim bytes As Byte() = encoding.GetBytes(postdata)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim os As System.IO.Stream = request.GetRequestStream()
                os.Write(bytes, 0, bytes.Length)
                os.Close()
                Dim webresponse = request.GetResponse()
                responsedata = webresponse.GetResponseStream()
                Dim reader As New System.IO.StreamReader(responsedata)
                Dim strfile As String = reader.ReadToEnd()
                ' As with the section fetch, any reply other than the two codes is kept as the
                ' "#"-separated class list.
                strgrpsname = strfile
                If strfile = "1" Then
                    MsgBox("No classes found", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                ElseIf strfile = "2" Then
                    MsgBox("No class associated with this account", MsgBoxStyle.Information, "Edit/Delete class")
                    strgrpsname = ""
                End If
                reader.Close()
                os.Close()
                webresponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub fill_classdetails()
        Dim strarrdatas() As String
        Dim icntr As Integer = 0
        ' Uses the same "#" parsing as fill_section_ingrid, so when a "#" is present the last
        ' split piece is dropped.
        cboclassname.Items.Clear()
        If strgrpsname <> "" Then
            strarrdatas = Split(strgrpsname, "#")
            If UBound(strarrdatas) > 0 Then
                For icntr = 0 To UBound(strarrdatas) - 1
                    cboclassname.Items.Add(strarrdatas(icntr))
                Next
            ElseIf UBound(strarrdatas) = 0 Then
                cboclassname.Items.Add(strarrdatas(0))
            End If
        End If
        If cboclassname.Items.Count > 0 Then
            ' Setting SelectedIndex to 0 raises SelectedIndexChanged, which fetches and shows that
            ' class's sections.
            cboclassname.SelectedIndex = 0
        End If
    End Sub

    Private Sub cboclassname_KeyDown(sender As Object, e As KeyEventArgs) Handles cboclassname.KeyDown
        ' The Delete key is blocked so the text of the selected class cannot be erased.
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboclassname_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboclassname.KeyPress
        ' Both branches mark the key as handled, so no character can be typed, and the text
        ' changes only by picking an item from the list.
        If e.KeyChar = Chr(Keys.Back) Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboclassname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboclassname.SelectedIndexChanged
        Dim strclassname As String
        strclassname = cboclassname.Text
        ' Each change of class reloads its sections from the server; the class name is sent URL
        ' encoded by the fetch.
        fetch_sectiondetails_fromserver(strclassname)
        fill_section_ingrid()
    End Sub

End Class

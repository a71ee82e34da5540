Imports System.Xml
Imports System.Net
Imports System.Net.NetworkInformation
Public Class frmassignexamtoauthor
    ''' <summary>
    ''' Raw reply from the exam-name fetch: "*"-separated segments whose first segment is a
    ''' "#"-separated list of names; reset to "" on an exception so the combo ends up empty.
    ''' </summary>
    Dim strexamnames As String
    ''' <summary>
    ''' Either "Online" or "PPE"; it is sent with the exam-name fetch and with each save, and is set
    ''' by Load, by both radio handlers and by save_author_examdetails_toserver.
    ''' </summary>
    Dim strexamtype As String
    ''' <summary>
    ''' Disposes the form only when the user closes it; other close reasons are left to the default
    ''' handling.
    ''' </summary>
    Private Sub frmassignexamtoauthor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Me.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Order matters: the exam type must be set before the fetch because it goes into the post, and
    ''' authors must be in the grid before procto_check_authorassigned runs, or there are no rows to
    ''' tick.
    ''' </summary>
    Private Sub frmassignexamtoauthor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rdoonline.Checked = True
        strexamtype = "Online"
        fetch_examdetails()
        populate_authordetails()
        ' Selecting the first exam during fetch_examdetails also fires the SelectedIndexChanged
        ' check, but that happens before the authors are loaded, so this call is the one that sets
        ' the ticks on the filled grid.
        procto_check_authorassigned()
        Dim strtmpservername As String
        strtmpservername = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strtmpservername
    End Sub
    ''' <summary>
    ''' Refreshes column 2 of every author row with one server round trip per row. OK is re-enabled
    ''' first because check_author_assigneto_exam disables it on a request failure and only shows
    ''' its error while OK is still enabled, so a pass reports at most one such error.
    ''' </summary>
    Private Sub procto_check_authorassigned()
        Dim intcount As Integer = 0
        Dim intgrpid As Integer
        Dim strgrpname As String = ""

        If cboexamname.Text = "" Then
            Exit Sub
        End If
        intcount = 0
        butok.Enabled = True
        For intcount = 0 To dgauthordetails.Rows.Count - 1
            strgrpname = cboexamname.Text
            ' The Tag holds the author id stored by display_authordet_ongrid, not the serial
            ' number shown in the cell.
            intgrpid = dgauthordetails.Rows(intcount).Cells(0).Tag
            Dim strauthname As String
            strauthname = dgauthordetails.Rows(intcount).Cells(1).Value
            If check_author_assigneto_exam(strauthname, intgrpid, strgrpname) = True Then
                dgauthordetails.Rows(intcount).Cells(2).Value = True
            Else
                dgauthordetails.Rows(intcount).Cells(2).Value = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' After the fetch, selects the first exam if any were added, which raises SelectedIndexChanged
    ''' and refreshes the ticks.
    ''' </summary>
    Private Sub fetch_examdetails()
        fetch_examnames_fromserver()
        If cboexamname.Items.Count <> 0 Then
            cboexamname.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Posts op=2, the candidate id and the current exam type to AuthorCreatedb.php. A reply of "1"
    ''' shows an error and "2" returns silently; in both cases the combo is not rebuilt. Any other
    ''' reply is taken as the exam list. With no network, it returns without touching the combo.
    ''' </summary>
    Private Sub fetch_examnames_fromserver()
        Dim strop As String = "2"
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' SystemDefault lets the operating system choose the TLS version for the request.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim objStream As IO.Stream = Nothing
                Dim objStreamReader As IO.StreamReader
                Dim uristring As Uri = New Uri(gserverurl & "/AuthorCreatedb.php")
                Dim httpRequest As HttpWebRequest = DirectCast(WebRequest.Create(uristring), HttpWebRequest)
                Dim PostData As String = ""
                PostData = "&op=" & strop & "&candidateid=" & gstrcandid & "&examtype=" & strexamtype
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(PostData)
                httpRequest.Method = "POST"
                httpRequest.ContentType = "application/x-www-form-urlencoded"
                objStream = httpRequest.GetRequestStream()
                objStream.Write(byteArray, 0, byteArray.Length)
                objStream.Close()
                Dim httpResponse As WebResponse = httpRequest.GetResponse()
                objStream = httpResponse.GetResponseStream()
                objStreamReader = New IO.StreamReader(objStream)
                Dim strstatus As String
                strstatus = objStreamReader.ReadToEnd()
                ' Stored before the status checks, so even a "1" or "2" reply replaces the
                ' previous list text.
                strexamnames = strstatus
                objStreamReader.Close()
                objStream.Close()
                httpResponse.Close()
                If strstatus = "1" Then
                    MsgBox("Error in fetching Email-id", MsgBoxStyle.Information, "Email-id")
                    Exit Sub
                ElseIf strstatus = "2" Then
                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strexamnames = ""
            MsgBox("Error in fetching exam names", MsgBoxStyle.Information, "Exam names")
        End Try
        procto_populate_exams_incombo()
    End Sub
    ''' <summary>
    ''' Rebuilds the combo from strexamnames. Example: "A#B#*x*y" splits on "*" into three parts;
    ''' the first, "A#B#", splits on "#" into "A", "B", "". The loop stops one short of the upper
    ''' bound, so A and B are added and the empty piece after the last "#" is dropped.
    ''' </summary>
    Private Sub procto_populate_exams_incombo()
        Dim intexams As Integer = 0
        Dim dummyarr() As String
        Dim strexnames As String
        Dim strexamstaken As String = ""
        cboexamname.Items.Clear()
        If strexamnames = "" Then
            Exit Sub
        End If
        dummyarr = Split(strexamnames, "*")
        ' A reply with no "*" gives an upper bound of 0, and nothing is added.
        If UBound(dummyarr) > 0 Then
            strexnames = dummyarr(0)
            strexamstaken = dummyarr(2)
            Dim stringcat() As String
            stringcat = Split(strexnames, "#")
            If UBound(stringcat) > 0 Then
                For intexams = 0 To UBound(stringcat) - 1
                    cboexamname.Items.Add(stringcat(intexams))
                Next intexams
            ElseIf UBound(stringcat) = 0 Then
                cboexamname.Items.Add(stringcat(0))
            End If
        End If
        If cboexamname.Items.Count <> 0 Then
            cboexamname.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Posts op=2 and the candidate id to AuthorOperations.php. A reply of "2" means the author
    ''' list can be downloaded as XML, and "1" means there are no authors. Exceptions are swallowed,
    ''' so the grid keeps whatever it held.
    ''' </summary>
    Private Sub populate_authordetails()
        Dim strop As String = "2"
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim objStream As IO.Stream = Nothing
                Dim objStreamReader As IO.StreamReader
                Dim uristring As Uri = New Uri(gserverurl & "/AuthorOperations.php")
                Dim httpRequest As HttpWebRequest = DirectCast(WebRequest.Create(uristring), HttpWebRequest)
                Dim PostData As String = ""
                PostData = "&op=" & strop & "&candidateid=" & gstrcandid
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(PostData)
                httpRequest.Method = "POST"
                httpRequest.ContentType = "application/x-www-form-urlencoded"
                objStream = httpRequest.GetRequestStream()
                objStream.Write(byteArray, 0, byteArray.Length)
                objStream.Close()
                Dim httpResponse As WebResponse = httpRequest.GetResponse()
                objStream = httpResponse.GetResponseStream()
                objStreamReader = New IO.StreamReader(objStream)
                Dim strstatus As String
                strstatus = objStreamReader.ReadToEnd()
                If strstatus = "1" Then
                    MsgBox("No record found", MsgBoxStyle.Information, "author not found")
                ElseIf strstatus = "2" Then
                    proctoread_authordetfrom_xmlfile()
                End If
                objStreamReader.Close()
                objStream.Close()
                httpResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Downloads User&lt;candidate id&gt;/AuthorDetails.xml from the server into the application
    ''' folder and fills the grid from it. Any local copy is deleted first because GetFile opens
    ''' with OpenOrCreate, which does not truncate, so a shorter download would otherwise keep old
    ''' trailing bytes.
    ''' </summary>
    Private Sub proctoread_authordetfrom_xmlfile()
        Dim stringxmlfilepath As String = ""
        Dim strfname As String = ""
        Dim intauthid As Integer
        Dim strauthfname As String, strauthlname As String, strauthemailid As String
        Dim introwposition As Integer = 0
        Dim strdir As String = "User" & gstrcandid
        stringxmlfilepath = gserverurl & "/" & strdir & "/AuthorDetails.xml"
        strfname = App_path() & "\" & "AuthorDetails.xml"
        If checkfor_fileexists(strfname) Then
            procto_delete_file(strfname)
        End If
        If NetworkInterface.GetIsNetworkAvailable Then
            If GetFile(stringxmlfilepath, strfname) Then
                ' The grid is cleared only after a successful download, so a failed download
                ' leaves the existing rows in place.
                Me.dgauthordetails.Rows.Clear()
                Dim xmldoc As New XmlDocument
                Dim xmlnode As XmlNodeList
                Dim mynodes As XmlNode
                ' With no resolver, external DTDs and entities referenced by the file are not
                ' fetched while loading.
                xmldoc.XmlResolver = Nothing
                xmldoc.Load(strfname)
                ' Each AuthorDetails node is read by child position: id, first name, last name,
                ' email. Extra or reordered children would shift these values.
                xmlnode = xmldoc.SelectNodes("Authors/AuthorDetails")
                For Each mynodes In xmlnode
                    intauthid = mynodes.ChildNodes.Item(0).InnerText
                    strauthfname = mynodes.ChildNodes.Item(1).InnerText
                    strauthlname = mynodes.ChildNodes.Item(2).InnerText
                    strauthemailid = mynodes.ChildNodes.Item(3).InnerText

                    ' The row counter starts at 0 on the freshly cleared grid, so it matches the
                    ' index of the row that display_authordet_ongrid adds.
                    display_authordet_ongrid(introwposition, strauthfname, strauthlname, strauthemailid, intauthid)
                    introwposition = introwposition + 1
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False when the file is absent, because an unassigned Boolean function result
    ''' defaults to False.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If System.IO.File.Exists(strfname) = True Then
            checkfor_fileexists = True
        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) Then
            System.IO.File.Delete(strfname)
        End If
    End Sub

    ''' <summary>
    ''' Fetches a URL into a local file through one in-memory buffer. It returns True after writing
    ''' and False on any exception, including HTTP errors raised by GetResponse.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        Dim req As HttpWebRequest = CType(WebRequest.Create(filename), HttpWebRequest)
        Try
            Using resp As HttpWebResponse = CType(req.GetResponse(), HttpWebResponse)
                Using s As IO.Stream = resp.GetResponseStream()
                    ' In VB the bound is the upper index, so this buffer holds 1,000,001 bytes;
                    ' reading stops when it is full, and any further response bytes are not saved.
                    Dim arBuf(1000000) As Byte
                    Dim iSize As Integer = arBuf.Length
                    Dim iBytesRead As Integer = 0
                    While (iSize > 0)
                        Dim iRead As Integer = s.Read(arBuf, iBytesRead, iSize)
                        ' Read returning 0 marks the end of the response stream, so only the bytes
                        ' actually received are written below.
                        If (iRead = 0) Then
                            Exit While
                        End If
                        iBytesRead += iRead
                        iSize -= iRead
                    End While
                    Using fStream As IO.FileStream = New IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
                        fStream.Write(arBuf, 0, iBytesRead)
                        s.Close()
                        fStream.Close()
                    End Using
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Rows.Add appends, and the row is then addressed by i, so the caller must pass the index of
    ''' that new row. Cell 0 shows a 1-based serial with the author id in its Tag; cell 1 shows the
    ''' first and last name joined by a space.
    ''' </summary>
    Private Sub display_authordet_ongrid(ByVal i As Integer, ByVal strauthfname As String, ByVal strauthlname As String, ByVal strauthemailid As String, ByVal intauthid As Integer)
        Me.dgauthordetails.Rows.Add()
        Me.dgauthordetails.Rows(i).Cells(0).Value = i + 1
        Me.dgauthordetails.Rows(i).Cells(0).Tag = intauthid
        Dim strname As String
        strname = strauthfname & " " & strauthlname
        Me.dgauthordetails.Rows(i).Cells(1).Value = strname
    End Sub
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Applies the grid to the server for the selected exam. Every ticked row is saved and every
    ''' unticked row is removed, so unticking an author drops an existing assignment. The
    ''' confirmation appears only if at least one save returned True.
    ''' </summary>
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        Dim intgrpid As Integer
        Dim strgrpname As String = ""
        Dim blnassigned As Boolean
        Dim intsaved As Integer

        If cboexamname.Text = "" Then
            MsgBox("select the exam")
            Exit Sub
        End If
        For intcount = 0 To dgauthordetails.Rows.Count - 1
            intgrpid = dgauthordetails.Rows(intcount).Cells(0).Tag
            strgrpname = dgauthordetails.Rows(intcount).Cells(1).Value
            ' Convert.ToBoolean turns a cell value of Nothing into False, so a checkbox that was
            ' never set is treated as unassigned.
            blnassigned = Convert.ToBoolean(dgauthordetails.Rows(intcount).Cells(2).Value)
            If blnassigned = True Then
                If save_author_examdetails_toserver(intgrpid) = True Then
                    intsaved = intsaved + 1
                End If
            ElseIf blnassigned = False Then
                delete_author_examdetails_fromserver(intgrpid)
            End If
        Next
        If intsaved > 0 Then
            MsgBox("Exam is assigned to Author")
        End If
    End Sub
    ''' <summary>
    ''' Posts op=4 with the author id and exam name to remove the assignment. The reply codes lead
    ''' to no action; only an exception produces a message.
    ''' </summary>
    Private Sub delete_author_examdetails_fromserver(ByVal intauthid As Integer)
        Dim strexamname As String
        strexamname = cboexamname.Text
        Dim strop As String = "4"
        Dim strres As String = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim objStream As IO.Stream = Nothing
                Dim objStreamReader As IO.StreamReader
                Dim uristring As Uri = New Uri(gserverurl & "/AuthorOperations.php")
                Dim httpRequest As HttpWebRequest = DirectCast(WebRequest.Create(uristring), HttpWebRequest)
                Dim PostData As String = ""
                PostData = "&op=" & strop & "&candidateid=" & gstrcandid & "&authid=" & intauthid & "&examname=" & strexamname
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(PostData)
                httpRequest.Method = "POST"
                httpRequest.ContentType = "application/x-www-form-urlencoded"
                objStream = httpRequest.GetRequestStream()
                objStream.Write(byteArray, 0, byteArray.Length)
                objStream.Close()
                Dim httpResponse As WebResponse = httpRequest.GetResponse()
                objStream = httpResponse.GetResponseStream()
                objStreamReader = New IO.StreamReader(objStream)
                strres = objStreamReader.ReadToEnd()
                If strres = "1" Then

                ElseIf strres = "2" Then

                ElseIf strres = "3" Then

                End If
                objStreamReader.Close()
                objStream.Close()
                httpResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Error in removing the exam from author", MsgBoxStyle.Information, "Author")
        End Try
    End Sub
    ''' <summary>
    ''' Posts op=3 to assign the selected exam to one author. The type is re-read from the radios so
    ''' the value sent matches the current choice. Only a reply of "2" returns True; other replies,
    ''' no network or an exception return the default False.
    ''' </summary>
    Private Function save_author_examdetails_toserver(ByVal intauthid As Integer) As Boolean
        If rdoonline.Checked = True Then
            strexamtype = "Online"
        ElseIf rdooffline.Checked = True Then
            strexamtype = "PPE"
        End If
        Dim strexamname As String
        strexamname = cboexamname.Text
        Dim strop As String = "3"
        Dim strres As String = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim objStream As IO.Stream = Nothing
                Dim objStreamReader As IO.StreamReader
                Dim uristring As Uri = New Uri(gserverurl & "/AuthorOperations.php")
                Dim httpRequest As HttpWebRequest = DirectCast(WebRequest.Create(uristring), HttpWebRequest)
                Dim PostData As String = ""
                PostData = "&op=" & strop & "&candidateid=" & gstrcandid & "&authid=" & intauthid & "&examname=" & Uri.EscapeDataString(strexamname) & "&examtype=" & strexamtype
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(PostData)
                httpRequest.Method = "POST"
                httpRequest.ContentType = "application/x-www-form-urlencoded"
                objStream = httpRequest.GetRequestStream()
                objStream.Write(byteArray, 0, byteArray.Length)
                objStream.Close()
                Dim httpResponse As WebResponse = httpRequest.GetResponse()
                objStream = httpResponse.GetResponseStream()
                objStreamReader = New IO.StreamReader(objStream)
                strres = objStreamReader.ReadToEnd()
                If strres = "1" Then

                ElseIf strres = "2" Then
                    save_author_examdetails_toserver = True
                ElseIf strres = "3" Then

                End If
                objStreamReader.Close()
                objStream.Close()
                httpResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Same per-row refresh as procto_check_authorassigned, run whenever the exam selection
    ''' changes.
    ''' </summary>
    Private Sub cboexamname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboexamname.SelectedIndexChanged
        Dim intcount As Integer = 0
        Dim intgrpid As Integer
        Dim strauthname As String = ""
        Dim strgrpname As String = ""

        If cboexamname.Text = "" Then
            Exit Sub
        End If
        butok.Enabled = True
        For intcount = 0 To dgauthordetails.Rows.Count - 1
            strgrpname = cboexamname.Text
            intgrpid = dgauthordetails.Rows(intcount).Cells(0).Tag
            strauthname = dgauthordetails.Rows(intcount).Cells(1).Value
            If check_author_assigneto_exam(strauthname, intgrpid, strgrpname) = True Then
                dgauthordetails.Rows(intcount).Cells(2).Value = True
            Else
                dgauthordetails.Rows(intcount).Cells(2).Value = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Posts op=9 and returns True only when the reply is "1", meaning the author holds that exam.
    ''' With no network, it shows the connection message on each call and returns False.
    ''' </summary>
    Private Function check_author_assigneto_exam(ByVal strauthname As String, ByVal intauthid As Integer, ByVal strtmpexname As String) As Boolean
        Dim strop As String = "9"
        Dim strres As String = ""
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim objStream As IO.Stream = Nothing
                Dim objStreamReader As IO.StreamReader
                Dim uristring As Uri = New Uri(gserverurl & "/AuthorOperations.php")
                Dim httpRequest As HttpWebRequest = DirectCast(WebRequest.Create(uristring), HttpWebRequest)
                Dim PostData As String = ""
                PostData = "&op=" & strop & "&candidateid=" & gstrcandid & "&authid=" & intauthid & "&examname=" & strtmpexname
                Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(PostData)
                httpRequest.Method = "POST"
                httpRequest.ContentType = "application/x-www-form-urlencoded"
                objStream = httpRequest.GetRequestStream()
                objStream.Write(byteArray, 0, byteArray.Length)
                objStream.Close()
                Dim httpResponse As WebResponse = httpRequest.GetResponse()
                objStream = httpResponse.GetResponseStream()
                objStreamReader = New IO.StreamReader(objStream)
                strres = objStreamReader.ReadToEnd()
                If strres = "1" Then
                    check_author_assigneto_exam = True
                ElseIf strres = "2" Then
                ElseIf strres = "3" Then

                End If
                objStreamReader.Close()
                objStream.Close()
                httpResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            ' The message appears only while OK is still enabled, and OK is then disabled. In a
            ' pass over many rows, later failures stay silent until the next refresh re-enables
            ' OK.
            If butok.Enabled Then
                MsgBox("Error in checking the authors assigned to the exam", MsgBoxStyle.Information, "Author")
            End If
            butok.Enabled = False
        End Try
    End Function

    ''' <summary>
    ''' Opens the help page through the shell, so it goes to the default browser.
    ''' </summary>
    Private Sub lblhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("https://www.vendorsite.example/LAAS/Help/author-assign-author.html")
    End Sub

    ''' <summary>
    ''' Clears the combo list and its text before refetching, so no exam of the other type stays
    ''' selected if the fetch returns nothing. The ticks refresh only if the new list selects an
    ''' exam.
    ''' </summary>
    Private Sub rdoonline_Click(sender As Object, e As EventArgs) Handles rdoonline.Click
        If rdoonline.Checked = True Then
            cboexamname.Items.Clear()
            cboexamname.Text = ""
            strexamtype = "Online"
            fetch_examdetails()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of rdoonline_Click for the PPE type.
    ''' </summary>
    Private Sub rdooffline_Click(sender As Object, e As EventArgs) Handles rdooffline.Click
        If rdooffline.Checked = True Then
            cboexamname.Items.Clear()
            cboexamname.Text = ""
            strexamtype = "PPE"
            fetch_examdetails()
        End If
    End Sub
End Class

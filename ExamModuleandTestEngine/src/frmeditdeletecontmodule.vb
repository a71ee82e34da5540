' Lists the content modules stored for a chosen subject and lets the user delete or edit one. On
' load, the subject list comes from a web service as a '#'-separated string, the module list comes
' from the local SubNotes.xml, and the grid shows the modules whose level1name equals the combo
' box text. Deleting removes the module's XML file from the FTP server first, then the grid row
' and the matching table rows, and then rewrites SubNotes.xml. Editing hands the module and
' subject to the create-module form and disposes this one, and a user close reopens the
' notes-content form.
Imports System.IO
Imports System.Net
Public Class frmeditdeletecontmodule


    ''' <summary>
    ''' Acts only on the first selected row, and only after the user confirms. The grid and the
    ''' local table change only when the server step reports success.
    ''' </summary>
    Private Sub butdelete_Click(sender As Object, e As EventArgs) Handles butdelete.Click
        Dim introwindex As Integer
        Dim strexamname As String = ""
        If dgeditreuseract.Rows.Count > 0 Then
            Dim intindex As Integer = -1

            If dgeditreuseract.Rows.Count = 0 Then
                MsgBox("No rows to delete", MsgBoxStyle.Information, "Delete content module")
                Exit Sub
            Else
                For introwindex = 0 To dgeditreuseract.Rows.Count - 1

                    If dgeditreuseract.Rows(introwindex).Selected = True Then
                        Dim selectRowIndex As Integer = dgeditreuseract.CurrentRow.Index
                        intindex = introwindex
                        ' Column 1 holds the module name written by populate_testmodules. The same
                        ' name builds the FTP file name and the table filter.
                        strexamname = dgeditreuseract.Rows(introwindex).Cells(1).Value
                        If MsgBox("Do you want to delete this content module ?", MsgBoxStyle.YesNo, "delete content module") = MsgBoxResult.No Then
                            Exit Sub
                        End If
                        ' The selected row goes once the server file is deleted, or when none
                        ' exists on the server.
                        If proctodelete_filefrom_server(strexamname) Then
                            dgeditreuseract.Rows.RemoveAt(introwindex)
                            delete_rowfrom_datatable(strexamname)
                        End If
                        ' One row is handled per click, so a removal never shifts the indexes that
                        ' the loop is still walking.
                        Exit For
                    End If
                Next
                ' intindex keeps its -1 start value only when no row was selected.
                If intindex = -1 Then
                    MsgBox("Please select a row to delete", MsgBoxStyle.Information, "Delete content module")
                Else

                End If
            End If
        Else
            MsgBox("Exams are not found", MsgBoxStyle.Information, "Delete test modules")
        End If
    End Sub
    ''' <summary>
    ''' Builds the module's FTP path from the server root, a per-user folder and the subject shown
    ''' in the combo box. Returns False only when the delete request itself throws a WebException. A
    ''' file that is missing on the server still returns True.
    ''' </summary>
    Private Function proctodelete_filefrom_server(ByVal strsubexamname As String) As Boolean
        Dim straddpath As String
        Dim strsubjectname As String
        strsubjectname = cbosubject.Text
        Dim strftpserverpath As String = modexportexam.functoretfinalftppath()
        Dim strfoldername As String = ""
        ' Mode "1" uses the candidate id and mode "2" uses the admin id, so each user has a
        ' separate notes folder.
        If gstrmode = "1" Then
            strfoldername = "User" & gstrcandid & "_NotesFiles"
        ElseIf gstrmode = "2" Then
            strfoldername = "User" & gstradminid & "_NotesFiles"
        End If
        straddpath = strftpserverpath & "/" & strfoldername & "/SubNotes"
        Dim filename As String
        ' For subject "Physics" and module "Optics", the file name is "Physics_Optics.xml" under
        ' .../User<id>_NotesFiles/SubNotes.
        filename = strsubjectname & "_" & strsubexamname & ".xml"
        ' Checking first means an absent file skips the delete request instead of reporting an
        ' error.
        Dim bool_fileexists As Boolean = CheckIfFtpFileExists(straddpath & "/" & filename)
        If bool_fileexists = True Then
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim request As FtpWebRequest = CType(WebRequest.Create(straddpath & "/" & filename), FtpWebRequest)
            request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
            request.Method = WebRequestMethods.Ftp.DeleteFile
            Try
                Dim response As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)
                MsgBox("The course module " & strsubexamname & " is deleted")
                response.Close()
            Catch ex As WebException
                MsgBox("The course module " & strsubexamname & " could not be deleted: " & ex.Message, MsgBoxStyle.Information, "Delete content module")
                Return False
            End Try

        End If
        ' Reached when the file was deleted or was never on the server.
        Return True
    End Function

    ''' <summary>
    ''' Order matters here. fill_subjectdetails sets SelectedIndex, which already runs
    ''' populate_testmodules while dtlevel1conf is still unloaded. The explicit populate_testmodules
    ''' call after the table is read is what actually fills the grid.
    ''' </summary>
    Private Sub frmeditdeletecontmodule_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim strftpserverpath As String
        Me.Cursor = Cursors.WaitCursor
        strftpserverpath = modexportexam.functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strftpserverpath
        fetch_subjectdetails()
        add_level1to_datatable()
        populate_testmodules()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the first table of SubNotes.xml from the application folder. If the file or its tables
    ''' are missing, dtlevel1conf keeps its previous value and the grid stays empty.
    ''' </summary>
    Private Sub add_level1to_datatable()
        Dim ds_load As DataSet = New DataSet

        If File.Exists(App_path() & "\SubNotes.xml") = True Then
            ds_load.ReadXml(App_path() & "\SubNotes.xml")
            If ds_load.Tables.Count > 0 Then
                dtlevel1conf = ds_load.Tables(0)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Probes the file with an FTP size request. A normal reply means the file exists, and the
    ''' response is closed to release the connection.
    ''' </summary>
    Private Function CheckIfFtpFileExists(ByVal fileUri As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim request As FtpWebRequest = CType(WebRequest.Create(fileUri), FtpWebRequest)
        request.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
        request.Method = WebRequestMethods.Ftp.GetFileSize
        Try
            Dim respons As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)
            respons.Close()
        Catch ex As WebException
            ' ex.Response is Nothing when the failure happened before any FTP reply arrived.
            Dim ftpResponse As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
            If ftpResponse IsNot Nothing Then ftpResponse.Close()
            ' Only the FTP file-unavailable reply, or no reply at all, counts as absent; a successful
            ' size reply or any other FTP error returns True.
            If ftpResponse Is Nothing OrElse FtpStatusCode.ActionNotTakenFileUnavailable = ftpResponse.StatusCode Then
                Return False
            End If
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Opens the first selected module in the create-module form in edit mode ("e").
    ''' </summary>
    Private Sub butedit_Click(sender As Object, e As EventArgs) Handles butedit.Click
        Dim strsubjectname As String
        Dim stredtdata As String = ""
        strsubjectname = cbosubject.Text
        If dgeditreuseract.Rows.Count = 0 Then
            MsgBox("Content modules are not found", MsgBoxStyle.Information, "Edit/Delete content")
        Else
            Dim rowindex As Integer = -1
            For i As Integer = 0 To dgeditreuseract.Rows.Count - 1
                If dgeditreuseract.Rows(i).Selected = True Then
                    rowindex = i
                    Exit For
                End If
            Next
            If rowindex = -1 Then
                MsgBox("Please select a row for edit a module", MsgBoxStyle.Information, "Edit/Delete module")

            Else
                stredtdata = dgeditreuseract.Rows(rowindex).Cells(1).Value
                ' The module and the subject are joined with '#', for example "Optics#Physics".
                stredtdata = stredtdata & "#" & strsubjectname
                Dim objmodule As New frmcreatecontentmodule("e", stredtdata)
                objmodule.Show()
                ' This form is disposed rather than hidden, so the edit form becomes the only one
                ' left open for this task.
                Me.Dispose()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Only a user-initiated close brings back the notes-content form. Other close reasons let the
    ''' form close without opening anything.
    ''' </summary>
    Private Sub frmeditdeletecontmodule_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim cancel As Boolean = e.Cancel
        Dim reason As CloseReason = e.CloseReason
        If reason = CloseReason.UserClosing Then
            Dim objcontentmod As New frmcreatenotescontent
            objcontentmod.Show()
            Me.Dispose()
            e.Cancel = cancel
        Else
        End If

    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Holds the rows of SubNotes.xml, keyed by level1name (subject) and subnotesname (module). It
    ''' is read by populate_testmodules and edited by delete_rowfrom_datatable.
    ''' </summary>
    Dim dtlevel1conf As DataTable
    ''' <summary>
    ''' Raw '#'-separated subject list from the last successful server reply.
    ''' </summary>
    Dim strsubjectnames As String
    ''' <summary>
    ''' Posts operation "6" with type "L1" and the current user's id to the notes service. The reply
    ''' is stored as the subject list and then shown in the combo box.
    ''' </summary>
    Private Sub fetch_subjectdetails()
        Dim stroperation As String = "6"
        Dim strex_type As String = "L1"
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                Dim stmanswrite As IO.Stream = Nothing
                Dim myUri As New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                Dim myWebRequest As HttpWebRequest = DirectCast(WebRequest.Create(myUri), HttpWebRequest)
                Dim request As String = ""
                If gstrmode = "1" Then
                    request = "&op=" & stroperation & "&adminid=" & gstrcandid & "&Type=" & strex_type
                ElseIf gstrmode = "2" Then
                    request = "&op=" & stroperation & "&adminid=" & gstradminid & "&Type=" & strex_type
                End If

                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(request)
                myWebRequest.Method = "POST"
                myWebRequest.ContentType = "application/x-www-form-urlencoded"

                Dim myRequestStream As IO.Stream = myWebRequest.GetRequestStream()
                myRequestStream.Write(data, 0, data.Length)
                myRequestStream.Close()
                Dim myResponse As WebResponse = myWebRequest.GetResponse()

                myRequestStream = myResponse.GetResponseStream()
                Dim reader As New IO.StreamReader(myRequestStream)
                Dim Output As String
                Output = reader.ReadToEnd
                ' A reply of "0" exits before fill_subjectdetails runs, so the combo box keeps its
                ' current items.
                If Output = "0" Then
                    reader.Close()
                    myRequestStream.Close()
                    myResponse.Close()
                    Exit Sub
                Else
                    strsubjectnames = Output
                End If
                reader.Close()
                myRequestStream.Close()
                myResponse.Close()

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Subjects could not be fetched: " & ex.Message, MsgBoxStyle.Information, "Edit/Delete content")
        End Try
        ' Without network access the earlier Exit Sub skips this refill.
        fill_subjectdetails()
    End Sub

    ''' <summary>
    ''' Rebuilds the combo box from strsubjectnames and selects its first entry.
    ''' </summary>
    Private Sub fill_subjectdetails()
        Dim intnoofrecords As Integer = 0
        cbosubject.Items.Clear()
        cbosubject.Text = ""
        If strsubjectnames <> "" Then
            Dim arrsubject As String()
            arrsubject = Split(strsubjectnames, "#")
            ' The reply ends with '#', so the last split element is skipped. "Math#Physics#"
            ' splits into three elements with UBound 2, and only "Math" and "Physics" are added.
            If UBound(arrsubject) > 0 Then
                For intnoofrecords = 0 To UBound(arrsubject) - 1
                    cbosubject.Items.Add(arrsubject(intnoofrecords))
                Next

            ElseIf UBound(arrsubject) = 0 Then
                ' A reply with no '#' gives a single element, which is added as it stands.
                cbosubject.Items.Add(arrsubject(0))
            Else
            End If
            cbosubject.Text = "[SELECT]"
        End If
        If cbosubject.Items.Count > 0 Then
            ' Setting the index raises SelectedIndexChanged, which refreshes the grid for that
            ' subject.
            cbosubject.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' Both branches swallow every typed character. Together with the Delete block in KeyDown, the
    ''' subject can change only by picking an item from the list.
    ''' </summary>
    Private Sub cbosubject_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbosubject.KeyPress
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub cbosubject_KeyDown(sender As Object, e As KeyEventArgs) Handles cbosubject.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Refills the grid with the modules whose level1name equals the combo box text. Column 0 gets
    ''' a running number that starts at 1, and column 1 gets the module name.
    ''' </summary>
    Private Sub populate_testmodules()
        Dim strlevel1name As String
        Dim introwindex As Integer
        Dim strsubnotes As String = ""
        strlevel1name = cbosubject.Text
        introwindex = 0
        dgeditreuseract.Rows.Clear()
        ' Does nothing while SubNotes.xml has not been loaded.
        If dtlevel1conf Is Nothing = False Then
            If dtlevel1conf.Rows.Count > 0 Then
                For Each objrow As DataRow In dtlevel1conf.Rows
                    If objrow("level1name") = strlevel1name Then
                        strsubnotes = objrow("subnotesname")
                        dgeditreuseract.Rows.Add()
                        dgeditreuseract.Rows(introwindex).Cells(0).Value = introwindex + 1
                        dgeditreuseract.Rows(introwindex).Cells(1).Value = strsubnotes
                        introwindex = introwindex + 1
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes every table row that matches the current subject and the given module, then saves
    ''' the table back to SubNotes.xml. The table is always loaded at this point, because grid rows
    ''' come only from it.
    ''' </summary>
    Private Sub delete_rowfrom_datatable(strmodname As String)
        Dim foundrow As DataRow()
        ' Single quotes are doubled for the filter syntax, so a module named "Newton's" is matched
        ' as 'Newton''s'.
        foundrow = dtlevel1conf.Select("level1name='" & Replace(cbosubject.Text, "'", "''") & "' AND subnotesname='" & Replace(strmodname, "'", "''") & "'")
        For Each row As DataRow In foundrow
            dtlevel1conf.Rows.Remove(row)
        Next
        dtlevel1conf.AcceptChanges()
        ' Rewriting the file keeps the next load of this form in step with the deletion.
        dtlevel1conf.WriteXml(App_path() & "\SubNotes.xml")

    End Sub

    Private Sub cbosubject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbosubject.SelectedIndexChanged
        populate_testmodules()
    End Sub

    ''' <summary>
    ''' Builds an empty "level1det" table with an Int32 slno column and the string columns
    ''' level1name and submodname.
    ''' </summary>
    Private Sub create_datatable_forlevels()
        dtlevel1conf = New DataTable("level1det")
        Dim dccol As DataColumn

        dccol = New DataColumn()
        dccol.DataType = System.Type.GetType("System.Int32")
        dccol.ColumnName = "slno"
        dccol.Caption = "SlNo"
        dtlevel1conf.Columns.Add(dccol)

        dccol = New DataColumn()
        dccol.DataType = System.Type.GetType("System.String")
        dccol.ColumnName = "level1name"
        dccol.Caption = "Level1Name"
        dtlevel1conf.Columns.Add(dccol)


        dccol = New DataColumn()
        dccol.DataType = System.Type.GetType("System.String")
        dccol.ColumnName = "submodname"
        dccol.Caption = "SubModName"
        dtlevel1conf.Columns.Add(dccol)
    End Sub
End Class

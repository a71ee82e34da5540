Imports System.Net
Imports System.IO
Imports System.IO.Stream
Imports ExamModuleandTestEngine.Modcon
Imports ExamModuleandTestEngine.modexportexam
''' <summary>
''' Windows form for managing a three-level content hierarchy on a remote server: Level1 names,
''' Level2 names under a Level1, and Level3 names under a Level2. Every operation posts form fields
''' to the same AuthorCreatedbNotes.php address and picks the action with the op field. Listing and
''' counting calls leave their raw reply in strsubjectnames, and fill routines then split that reply
''' on '#' into the combo boxes. Selecting a Level1 or Level2 in a combo triggers a chained lookup:
''' the parent names are turned into IDs first, then the children are fetched.
''' </summary>
Public Class frmaddeditsubject
    ''' <summary>
    ''' Raw '#'-separated reply from the most recent list or count request. The field is shared: the
    ''' Level1 list, the Level2 and Level3 lists, and all three count functions each overwrite it.
    ''' Each fill routine must therefore run right after the fetch whose data it is meant to show.
    ''' Reading the field later may give a different level's list.
    ''' </summary>
    Dim strsubjectnames As String 'holds nos of subject names as nos of records

    ''' <summary>
    ''' Closing through Close also runs the FormClosing handler below, which decides whether the
    ''' next form is opened.
    ''' </summary>
    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a close with reason UserClosing opens frmcreatenotescontent and disposes this form.
    ''' Other close reasons let the form close without opening the next one.
    ''' </summary>
    Private Sub frmaddeditsubject_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Dim frm As New frmcreatenotescontent
            frm.Show()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Adding a Level1 runs in a fixed order: local validation first, then the optional count
    ''' check, then the insert request. A failed validation exits before any network call is made.
    ''' </summary>
    Private Sub butaddsubject_Click(sender As Object, e As EventArgs) Handles butaddsubject.Click
        If validate_subject() = False Then
            Exit Sub
        End If
        ' When gblndefserv is True, the server is asked how many Level1 entries exist, and the
        ' insert happens only if the count is below 5. For example, with four existing names the
        ' count is 4 and the save goes ahead; with five it is refused. When gblndefserv is False
        ' there is no count request and the save always proceeds.
        If gblndefserv = True Then
            Dim intvalue As Integer = functoretlevel1()
            If intvalue < 5 Then
                Call procto_savesubjectdetails()
            Else
                MsgBox("Standard Edition allows to add minimum 5 levels", MsgBoxStyle.Information, "Add content levels")
                Exit Sub
            End If
        Else
            Call procto_savesubjectdetails()
        End If
    End Sub
    ''' <summary>
    ''' Counts the Level1 names on the server for the current author or admin. It sends op 6 with
    ''' Type L1, the same request fetch_subjectdetails uses for listing, and counts the
    ''' '#'-separated pieces of the reply. The reply is also stored in strsubjectnames, so calling
    ''' this replaces whatever list text was held there.
    ''' </summary>
    Private Function functoretlevel1() As Integer
        Dim strvalue As String = "6"
        Dim strtemp As String = "L1"
        Dim arrData() As String
        Dim tmpsubjectcount As Integer
        Try
            ' With no network available, a message is shown and the function returns the Integer
            ' default 0, so the caller's below-5 test passes and the save is still attempted. The
            ' save then meets the same network check and reports the missing connection itself.
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                ' ServicePointManager.SecurityProtocol is process-wide. Setting it to
                ' SystemDefault here affects every later web request made in the application, not
                ' only this one.
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                ' The id sent as adminid depends on gstrmode: in mode "1" it is gstrcandid, and in
                ' mode "2" it is gstradminid. For any other mode value, postData stays empty and
                ' the request goes out with no fields.
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&Type=" & strtemp
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&Type=" & strtemp
                End If
                ' The body is encoded as UTF-8 and written as a url-encoded POST. The request
                ' stream must be closed before GetResponse is called, and the response stream is
                ' read to the end as a single string.
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                ' A reply of exactly "0" means no entries, so the count is 0. The function returns
                ' here without touching strsubjectnames.
                If tmpstr = "0" Then
                    tmpsubjectcount = 0
                    functoretlevel1 = tmpsubjectcount
                    Exit Function
                End If

                ' Any reply other than "0" is kept in the shared field, and the counting code
                ' after the Try block works from it.
                strsubjectnames = tmpstr
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
        ' If the request throws, the exception is swallowed and the count is taken from whatever
        ' strsubjectnames already held, for example the list loaded when the form opened. An empty
        ' field gives 0.
        If strsubjectnames <> "" Then
            arrData = Split(strsubjectnames, "#")
            Dim intw As Integer
            ' The reply is treated as names each followed by '#', so the last piece after the
            ' final '#' is not counted. For example, "A#B#" splits into "A", "B" and "" (UBound
            ' 2), and the loop runs for indexes 0 to 1, giving 2. A reply with no '#' at all, such
            ' as "A", has UBound 0 and counts as 1.
            If UBound(arrData) > 0 Then
                For intw = 0 To UBound(arrData) - 1
                    tmpsubjectcount = tmpsubjectcount + 1
                Next intw
            ElseIf UBound(arrData) = 0 Then
                tmpsubjectcount = 1
            End If
            functoretlevel1 = tmpsubjectcount
        Else
            tmpsubjectcount = 0
            functoretlevel1 = tmpsubjectcount
        End If
    End Function
    ''' <summary>
    ''' Inserts a new Level1 named by txtaddsubject with op 2 and Type L1. Reply "0" means the
    ''' insert failed, "1" means it was added, and "2" means the name already exists. Any other
    ''' reply shows nothing. Exceptions from the request are shown to the user as their message
    ''' text.
    ''' </summary>
    Private Sub procto_savesubjectdetails()
        Dim strvalue As String = "2" ' indicates this function
        Dim strtemp As String = "L1"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    ' In admin mode the body carries both ids: adminid is gstradminid and authorid
                    ' is gstrcandid. The as field repeats gstrmode, so the server can tell the two
                    ' callers apart. The name goes into the body as typed; validate_catname has
                    ' already limited its characters.
                    postData = "&op=" & strvalue & "&as=" & gstrmode & "&adminid=" & gstrcandid & "&Name=" & txtaddsubject.Text & "&Type=" & strtemp
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&as=" & gstrmode & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&Name=" & txtaddsubject.Text & "&Type=" & strtemp
                End If

                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)

                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                ' On "0" the method exits before the success branch, so the text box keeps the
                ' rejected name for the user to correct.
                If tmpstr = "0" Then
                    MsgBox("Could not insert", MsgBoxStyle.Information, "Add content levels")
                    Exit Sub
                End If
                If tmpstr = "1" Then
                    Dim msgval As Integer
                    msgval = MsgBox("Added Successfuly .Do you want to add another Level1?", MsgBoxStyle.YesNo, "Add content levels")
                    ' Only the No answer reloads the Level1 list into all five Level1 combos
                    ' through fetch_subjectdetails. Answering Yes just clears and focuses the box
                    ' for the next name, and the combos keep their old contents until a later
                    ' reload.
                    If msgval = vbNo Then
                        Call fetch_subjectdetails()
                        txtaddsubject.Text = ""
                        Me.Cursor = Cursors.Default
                    Else
                        txtaddsubject.Text = ""
                        txtaddsubject.Focus()
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                ElseIf tmpstr = "2" Then
                    MsgBox("Level1 Name already exist", MsgBoxStyle.Information, "Add content levels")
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
    ''' Checks txtaddsubject in order, stops at the first failure, and puts focus back on the box.
    ''' The checks are: not empty, allowed characters only, not blank, and at most 40 characters.
    ''' The function returns True only if every check passes.
    ''' </summary>
    Private Function validate_subject() As Boolean
        validate_subject = True
        If txtaddsubject.Text = "" Then
            MsgBox("Please Enter Level1 Name", MsgBoxStyle.Information, "Level1")
            validate_subject = False
            txtaddsubject.Text = ""
            txtaddsubject.Focus()
            Exit Function
        End If
        ' An empty string fails validate_catname too, but the earlier empty check catches it first
        ' and shows the more specific message.
        If validate_catname(txtaddsubject.Text) = False Then
            MsgBox("Enter valid Level1 name, alphanumeric character, space and hyphen is allowed", MsgBoxStyle.Information, "Add content levels")
            validate_subject = False
            txtaddsubject.Focus()
            Exit Function
        End If
        If Len(txtaddsubject.Text) <= 0 Then
            MsgBox("Level1 Name cannot be blank", MsgBoxStyle.Information, "Add content levels")
            validate_subject = False
            txtaddsubject.Text = ""
            txtaddsubject.Focus()
            Exit Function
        End If
        ' Len counts every character, including leading and trailing spaces. For example, a
        ' 39-letter name with two trailing spaces is 41 characters long and is rejected.
        If Len(txtaddsubject.Text) > 40 Then
            MsgBox("Level1 Name cannot be more than 40 characters", MsgBoxStyle.Information, "Add content levels")
            validate_subject = False
            txtaddsubject.Text = ""
            txtaddsubject.Focus()
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Loads the Level1 names with op 6 and Type L1, stores the reply in strsubjectnames, and then
    ''' always calls fill_subjectdetails. On load, after an edit and after a delete, this is the
    ''' routine that refreshes every Level1 combo.
    ''' </summary>
    Private Sub fetch_subjectdetails()
        Dim strvalue As String = "6"
        Dim strtemp As String = "L1"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&Type=" & strtemp
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&Type=" & strtemp
                End If

                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)

                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                ' The server answers "0" when nothing exists. Turning that into an empty string
                ' makes fill_subjectdetails add no items instead of listing a single entry named
                ' "0".
                If tmpstr = "0" Then
                    tmpstr = ""
                End If
                strsubjectnames = tmpstr
                readStream.Close()
                requestStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        ' The fill runs even when the request threw, so the combos are rebuilt from whatever
        ' strsubjectnames held before. With no network, the Exit Sub above skips the fill and the
        ' combos keep their contents.
        Call fill_subjectdetails()
    End Sub
    ''' <summary>
    ''' Rebuilds the five Level1 combos (two on the add side, three on the edit side) from
    ''' strsubjectnames. Every combo gets the same items in the same order. Each one is cleared
    ''' first, so repeated loads never duplicate entries.
    ''' </summary>
    Private Sub fill_subjectdetails()
        ' fill the subjects available in list
        Dim arrData() As String
        Dim intx As Integer = 0
        cboaddsubject1.Items.Clear()
        cboaddsubject1.Text = ""
        cboaddsubject2.Items.Clear()
        cboaddsubject2.Text = ""
        cboeditsubject.Items.Clear()
        cboeditsubject.Text = ""
        cboeditsubject1.Items.Clear()
        cboeditsubject1.Text = ""
        cboeditsubject2.Items.Clear()
        cboeditsubject2.Text = ""
        If strsubjectnames <> "" Then
            arrData = Split(strsubjectnames, "#")
            ' The same trailing-'#' rule applies as in the count functions. For "A#B#", items A
            ' and B are added and the empty last piece is skipped. A reply with no '#' becomes a
            ' single item.
            If UBound(arrData) > 0 Then
                intx = 0
                For intx = 0 To UBound(arrData) - 1
                    cboaddsubject1.Items.Add(arrData(intx))
                    cboaddsubject2.Items.Add(arrData(intx))
                    cboeditsubject.Items.Add(arrData(intx))
                    cboeditsubject1.Items.Add(arrData(intx))
                    cboeditsubject2.Items.Add(arrData(intx))
                Next intx
            ElseIf UBound(arrData) = 0 Then
                cboaddsubject1.Items.Add(arrData(0))
                cboaddsubject2.Items.Add(arrData(0))
                cboeditsubject.Items.Add(arrData(0))
                cboeditsubject1.Items.Add(arrData(0))
                cboeditsubject2.Items.Add(arrData(0))
            End If
        End If
        ' "[SELECT]" is only placeholder text and not an item; a name that passes validate_catname
        ' cannot contain brackets. SelectedIndex therefore stays -1 until the user picks a real
        ' entry, and that -1 is what the button handlers test for.
        cboaddsubject1.Text = "[SELECT]"
        cboaddsubject2.Text = "[SELECT]"
        cboeditsubject.Text = "[SELECT]"
        cboeditsubject1.Text = "[SELECT]"
        cboeditsubject2.Text = "[SELECT]"
    End Sub

    ''' <summary>
    ''' Every key press is marked as handled, Backspace included, so nothing can be typed into the
    ''' combo. Its text changes only when an item is picked or code sets it. The handlers below
    ''' repeat this rule for the other wired combos.
    ''' </summary>
    Private Sub cboaddsubject1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboaddsubject1.KeyPress
        ' prevent the content type modification
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Delete arrives through KeyDown rather than KeyPress, so it needs its own handler to stop it
    ''' removing text from the combo.
    ''' </summary>
    Private Sub cboaddsubject1_KeyDown(sender As Object, e As KeyEventArgs) Handles cboaddsubject1.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboaddsubject2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboaddsubject2.KeyPress
        ' prevent the content type modification
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboaddsubject2_KeyDown(sender As Object, e As KeyEventArgs) Handles cboaddsubject2.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboaddsubtopic_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboaddsubtopic_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' prevent the content type modification
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboaddtopic1_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' prevent the content type modification
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboaddtopic1_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboaddtopic2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboaddtopic2.KeyPress
        ' prevent the content type modification
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboaddtopic2_KeyDown(sender As Object, e As KeyEventArgs) Handles cboaddtopic2.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboeditsubject_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboeditsubject.KeyPress
        ' prevent the content type modification
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboeditsubject_KeyDown(sender As Object, e As KeyEventArgs) Handles cboeditsubject.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboeditsubject1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboeditsubject1.KeyPress
        ' prevent the content type modification
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboeditsubject1_KeyDown(sender As Object, e As KeyEventArgs) Handles cboeditsubject1.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboeditsubject2_KeyDown(sender As Object, e As KeyEventArgs) Handles cboeditsubject2.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboeditsubject2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboeditsubject2.KeyPress
        ' prevent the content type modification
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboeditsubtopic_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboeditsubtopic.KeyPress
        ' prevent the content type modification
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboeditsubtopic_KeyDown(sender As Object, e As KeyEventArgs) Handles cboeditsubtopic.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboedittopic1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboedittopic1.KeyPress
        ' prevent the content type modification
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cboedittopic1_KeyDown(sender As Object, e As KeyEventArgs) Handles cboedittopic1.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboedittopic2_KeyDown(sender As Object, e As KeyEventArgs) Handles cboedittopic2.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboedittopic2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboedittopic2.KeyPress
        ' prevent the content type modification
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Adds a Level2 under the Level1 chosen in cboaddsubject1. It needs a real selection (index
    ''' not -1), a valid name in txtaddtopic, and, when gblndefserv is True, fewer than 5 existing
    ''' Level2 entries under that Level1.
    ''' </summary>
    Private Sub butaddtopic_Click(sender As Object, e As EventArgs) Handles butaddtopic.Click
        Dim intsubjectselection As Integer = cboaddsubject1.SelectedIndex 'selected index of combo box
        Dim strsubjectid As String
        If intsubjectselection = -1 Then
            MsgBox("Please select a Level1 to for which Level2 added", MsgBoxStyle.Information, "Level1")
            cboaddsubject1.Focus()
            Exit Sub
        End If
        ' The Level1 name is turned into its server ID before the Level2 name is validated, so
        ' this lookup request is sent even when validation then fails. The ID is passed to both
        ' the count and the save.
        strsubjectid = fetch_subjectidfortopic(cboaddsubject1.Text)
        If validate_topic() = False Then
            Exit Sub
        End If
        If gblndefserv = True Then
            Dim intvalue As Integer = functoretl2cnt(strsubjectid)
            If intvalue < 5 Then
                Call procto_savetopicdetails(strsubjectid)
            Else
                MsgBox("Standard Edition allows to add up to 5 levels only", MsgBoxStyle.Information, "Add content levels")
                Exit Sub
            End If
        Else
            Call procto_savetopicdetails(strsubjectid)
        End If

    End Sub
    ''' <summary>
    ''' Counts the Level2 entries under one Level1 ID using op 7 with Type L2 and L1Id. It uses the
    ''' same trailing-'#' counting as functoretlevel1. No return type is declared, so it returns an
    ''' Object, which the caller's Integer variable converts.
    ''' </summary>
    Private Function functoretl2cnt(strid As String)
        Dim strvalue As String = "7"
        Dim strtemp As String = "L2"
        Dim tmpsubjectcount As Integer = 0
        Dim arrData() As String
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&Type=" & strtemp & "&L1Id=" & strid
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&Type=" & strtemp & "&L1Id=" & strid
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                strsubjectnames = tmpstr
                If tmpstr = "0" Then
                    tmpsubjectcount = 0
                    functoretl2cnt = tmpsubjectcount
                    Exit Function
                End If
                strsubjectnames = tmpstr
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
        ' If strsubjectnames is empty (for example, after an exception when the field was already
        ' empty), no branch assigns a result. Nothing is returned, and the caller's Integer reads
        ' it as 0. With no network the function also exits returning Nothing.
        If strsubjectnames <> "" Then
            arrData = Split(strsubjectnames, "#")
            Dim intw As Integer
            If UBound(arrData) > 0 Then
                For intw = 0 To UBound(arrData) - 1
                    tmpsubjectcount = tmpsubjectcount + 1
                Next intw
                functoretl2cnt = tmpsubjectcount
            ElseIf UBound(arrData) = 0 Then
                tmpsubjectcount = 1
                functoretl2cnt = tmpsubjectcount
            End If

        End If
    End Function
    ''' <summary>
    ''' Resolves a Level1 name to its ID with op 5, Type L1 and Name. The raw reply text is the ID.
    ''' It is used by every path that needs an L1Id: adding, counting, listing children, editing and
    ''' deleting.
    ''' </summary>
    Private Function fetch_subjectidfortopic(strtmpsubjectname As String)
        Dim strvalue As String = "5" ' indicates this function
        Dim strtemp As String = "L1"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&Name=" & strtmpsubjectname & "&Type=" & strtemp
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&Name=" & strtmpsubjectname & "&Type=" & strtemp
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                ' On reply "0", or on any exception or missing network, the function returns
                ' Nothing. Callers then put an empty value into the L1Id or L1 field of their own
                ' request.
                If tmpstr = "0" Then
                    Exit Function
                End If
                fetch_subjectidfortopic = tmpstr
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Same ordered checks as validate_subject, applied to txtaddtopic for a Level2 name: empty,
    ''' character set, blank, then more than 40 characters. Focus returns to the box on the first
    ''' failure.
    ''' </summary>
    Private Function validate_topic() As Boolean
        validate_topic = True
        If txtaddtopic.Text = "" Then
            MsgBox("Please Enter Level2 Name", MsgBoxStyle.Information, "Add contentLevel2")
            validate_topic = False
            txtaddtopic.Text = ""
            txtaddtopic.Focus()
            Exit Function
        End If
        If validate_catname(txtaddtopic.Text) = False Then
            MsgBox("Enter valid Level2 name, alphanumeric character, space and hyphen is allowed")
            validate_topic = False
            txtaddtopic.Focus()
            Exit Function
        End If
        If Len(txtaddtopic.Text) <= 0 Then
            MsgBox("Level2 Name cannot be blank", MsgBoxStyle.Information, "add content Level2")
            validate_topic = False
            txtaddtopic.Text = ""
            txtaddtopic.Focus()
            Exit Function
        End If
        If Len(txtaddtopic.Text) > 40 Then
            MsgBox("Level2 Name cannot be more than 40 characters", MsgBoxStyle.Information, "add content Level2")
            validate_topic = False
            txtaddtopic.Text = ""
            txtaddtopic.Focus()
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Returns True only when every character of the string is in the allowed set. Each pass looks
    ''' at the first remaining character and then drops it, so the string is consumed from the left.
    ''' An empty string skips the loop, leaving blncharacter False, so it returns False.
    ''' </summary>
    Private Function validate_catname(strtmpvalue As String) As Boolean
        validate_catname = False
        Dim intx As Integer
        Dim strname As String = strtmpvalue
        Dim strtmpchar As String
        Dim inttmpchar As Integer
        Dim blncharacter As Boolean
        ' The loop runs Len times. strname shrinks by one character each pass, so Left(strname, 1)
        ' always gives the next character of the original string.
        For intx = 1 To Len(strtmpvalue)
            strtmpchar = Microsoft.VisualBasic.Left(strname, 1)
            inttmpchar = Asc(strtmpchar)
            ' The allowed ASCII codes are digits 48–57, A–Z 65–90, a–z 97–122, and hyphen, space,
            ' comma, slash, both parentheses and backslash. The set contains neither '&' nor '=',
            ' so a name that passes cannot add fields to the unencoded post bodies built
            ' elsewhere. For example, "Unit 1 (A/B)" passes, while "Unit#1" stops at '#'.
            If (inttmpchar >= 48 And inttmpchar <= 57) Or (inttmpchar >= 65 And inttmpchar <= 90) Or (inttmpchar >= 97 And inttmpchar <= 122) Or inttmpchar = 45 Or inttmpchar = 32 Or inttmpchar = 44 Or inttmpchar = 47 Or inttmpchar = 40 Or inttmpchar = 41 Or inttmpchar = 92 Then
                blncharacter = True
            Else
                blncharacter = False
                Exit For
            End If
            strname = Microsoft.VisualBasic.Right(strname, Len(strname) - 1)
        Next intx
        ' blncharacter holds the result for the last character checked. Exit For leaves it False
        ' at the first bad character, so any single bad character makes the whole name invalid.
        validate_catname = False
        If blncharacter = True Then
            validate_catname = True
        End If
    End Function
    ''' <summary>
    ''' Inserts a Level2 named by txtaddtopic under the Level1 ID strl1id, using op 3 and Type L2.
    ''' The reply codes match the Level1 insert: "0" failed, "1" added, "2" duplicate name. Other
    ''' replies show nothing.
    ''' </summary>
    Private Sub procto_savetopicdetails(strl1id As String)
        Dim strvalue As String = "3" ' indicates this function
        Dim strtemp As String = "L2"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & txtaddtopic.Text & "&Type=" & strtemp & "&L1=" & strl1id
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & txtaddtopic.Text & "&Type=" & strtemp & "&L1=" & strl1id
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                If tmpstr = "0" Then
                    MsgBox("Could not insert", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
                ' Unlike the Level1 insert, neither answer reloads any combo. The new Level2
                ' appears in cboaddtopic2 or the edit combos only after its Level1 is selected
                ' again.
                If tmpstr = "1" Then
                    Dim msgval As Integer
                    msgval = MsgBox("Added Successfuly. Do you want to add another Level2?", MsgBoxStyle.YesNo, "Add content levels")
                    If msgval = vbNo Then
                        txtaddtopic.Text = ""
                        Me.Cursor = Cursors.Default
                    Else
                        txtaddtopic.Text = ""
                        txtaddtopic.Focus()
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                ElseIf tmpstr = "2" Then
                    MsgBox("Level2 Name already exist", MsgBoxStyle.Information, "add content level2")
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
    ''' Adds a Level3 under the Level1 and Level2 chosen in cboaddsubject2 and cboaddtopic2. Both
    ''' must have a real selection, and the name in txtaddsubtopic must pass validate_subtopic,
    ''' before any request is made. When gblndefserv is True, fewer than 5 Level3 entries may exist
    ''' under that pair.
    ''' </summary>
    Private Sub butaddsubtopic_Click(sender As Object, e As EventArgs) Handles butaddsubtopic.Click
        Dim intsubjectselection As Integer = cboaddsubject2.SelectedIndex
        Dim inttopicselection As Integer = cboaddtopic2.SelectedIndex
        Dim strsubjectid As String
        Dim strtopicid As String
        Dim intsubtopiccount As Integer
        If intsubjectselection = -1 Then
            MsgBox("Please select a Level1 to which sub Level2 added", MsgBoxStyle.Information, "Level1")
            cboaddsubject2.Focus()
            Exit Sub
        End If
        If inttopicselection = -1 Then
            MsgBox("Please select a Level2 to which Level3 added", MsgBoxStyle.Information, "Level2")
            cboaddtopic2.Focus()
            Exit Sub
        End If

        If validate_subtopic() = False Then
            Exit Sub
        End If
        ' Two separate lookups turn the chosen names into IDs. The Level2 lookup sends only the
        ' Level2 name with Type L2 and no Level1 ID, so the ID it returns depends on how the
        ' server matches that name alone.
        strsubjectid = fetch_subjectidfortopic(cboaddsubject2.Text)
        strtopicid = fetchtopicidforsubtopic(cboaddtopic2.Text)
        If gblndefserv = True Then
            intsubtopiccount = functoretl3cnt(strsubjectid, strtopicid)
            If intsubtopiccount < 5 Then
                Call procto_savesubtopicdetails(strsubjectid, strtopicid)
            Else
                MsgBox("Standard Edition allows to add 5 levels only", MsgBoxStyle.Information, "Level2")
                Exit Sub
            End If
        Else
            Call procto_savesubtopicdetails(strsubjectid, strtopicid)
        End If
    End Sub
    ''' <summary>
    ''' Counts the Level3 entries under one Level1/Level2 pair with op 8, Type L3, L1Id and L2Id,
    ''' using the same '#' counting. It is declared As Integer, so any path that assigns no value
    ''' returns 0.
    ''' </summary>
    Private Function functoretl3cnt(strid As String, strid1 As String) As Integer
        Dim strvalue As String = "8"
        Dim strtemp As String = "L3"
        Dim tmpsubjectcount As Integer = 0
        Dim intcontentcount As Integer
        Dim arrData() As String
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&Type=" & strtemp & "&L1Id=" & strid & "&L2Id=" & strid1
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&Type=" & strtemp & "&L1Id=" & strid & "&L2Id=" & strid1
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                strsubjectnames = tmpstr
                If tmpstr = "0" Then
                    tmpsubjectcount = 0
                    functoretl3cnt = tmpsubjectcount
                    Exit Function
                End If
                strsubjectnames = tmpstr
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
        intcontentcount = 0
        If strsubjectnames <> "" Then
            arrData = Split(strsubjectnames, "#")
            Dim intw As Integer
            If UBound(arrData) > 0 Then
                For intw = 0 To UBound(arrData) - 1
                    tmpsubjectcount = tmpsubjectcount + 1
                Next intw
                functoretl3cnt = tmpsubjectcount
            ElseIf UBound(arrData) = 0 Then
                tmpsubjectcount = 1
                functoretl3cnt = tmpsubjectcount
            End If
        End If
    End Function
    ''' <summary>
    ''' Inserts a Level3 named by txtaddsubtopic under the given Level1 and Level2 IDs, using op 4.
    ''' Both ids are sent as L1 and L2 fields. The reply codes are the same as the other inserts:
    ''' "0" failed, "1" added, "2" duplicate. No combo is refreshed on success.
    ''' </summary>
    Private Sub procto_savesubtopicdetails(strl1id As String, strl2id As String)
        Dim strvalue As String = "4" ' indicates this function
        Dim strtemp As String = "L3"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & txtaddsubtopic.Text & "&Type=" & strtemp & "&L1=" & strl1id & "&L2=" & strl2id
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & txtaddsubtopic.Text & "&Type=" & strtemp & "&L1=" & strl1id & "&L2=" & strl2id
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                If tmpstr = "0" Then
                    MsgBox("Could not insert", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
                If tmpstr = "1" Then
                    Dim msgval As Integer
                    msgval = MsgBox("Added Successfuly .Do you want to add another Level3?", MsgBoxStyle.YesNo, "Add level3")
                    If msgval = vbNo Then
                        txtaddsubtopic.Text = ""
                        Me.Cursor = Cursors.Default
                    Else
                        txtaddsubtopic.Text = ""
                        txtaddsubtopic.Focus()
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                ElseIf tmpstr = "2" Then
                    MsgBox("Level2 Name already exist", MsgBoxStyle.Information, "Level2")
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
    ''' Validates txtaddsubtopic with the same ordered rules as the other name checks: required,
    ''' allowed characters, not blank, and at most 40 characters. It returns True only when all
    ''' pass.
    ''' </summary>
    Private Function validate_subtopic() As Boolean
        validate_subtopic = True
        If txtaddsubtopic.Text = "" Then
            MsgBox("Please Enter Level3 Name", MsgBoxStyle.Information, "Level3")
            validate_subtopic = False
            txtaddsubtopic.Text = ""
            txtaddsubtopic.Focus()
            Exit Function
        End If
        If validate_catname(txtaddsubtopic.Text) = False Then
            MsgBox("Enter valid Level3 name, alphanumeric character, space and hyphen is allowed", MsgBoxStyle.Information, "Level3")
            validate_subtopic = False
            txtaddsubtopic.Focus()
            Exit Function
        End If
        If Len(txtaddsubtopic.Text) <= 0 Then
            MsgBox("Level3 Name cannot be blank", MsgBoxStyle.Information, "Level3")
            validate_subtopic = False
            txtaddsubtopic.Text = ""
            txtaddsubtopic.Focus()
            Exit Function
        End If
        If Len(txtaddsubtopic.Text) > 40 Then
            MsgBox("Level3 Name cannot be more than 40 characters", MsgBoxStyle.Information, "Level3")
            validate_subtopic = False
            txtaddsubtopic.Text = ""
            txtaddsubtopic.Focus()
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Resolves a Level2 name to its ID with op 5 and Type L2. It is the same operation code as the
    ''' Level1 lookup; only Type differs. A reply of "0", an exception or no network all give
    ''' Nothing, which converts to an empty String for the callers.
    ''' </summary>
    Private Function fetchtopicidforsubtopic(strtopicname As String) As String
        Dim strvalue As String = "5" ' indicates this function
        Dim strtemp As String = "L2"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&Name=" & strtopicname & "&Type=" & strtemp
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&Name=" & strtopicname & "&Type=" & strtemp
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                If tmpstr = "0" Then
                    Exit Function
                End If
                fetchtopicidforsubtopic = tmpstr
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Picking a Level1 on the add-Level2 side runs the child fetch with the "atopic1" key. That
    ''' key has no combo branch in the clear and add routines, so the fetched Level2 list is stored
    ''' in strsubjectnames but not shown anywhere.
    ''' </summary>
    Private Sub cboaddsubject1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboaddsubject1.SelectedIndexChanged
        fetch_topicnameforsubject("asub1", "atopic1")

    End Sub
    ''' <summary>
    ''' Loads the Level2 names under the Level1 chosen in the combo identified by strcbosubname,
    ''' then fills the combo identified by strcbotopicname. The Level1 name is first resolved to an
    ''' ID with an extra request, and then op 7 lists the children. Each call therefore makes two
    ''' server round trips.
    ''' </summary>
    Private Sub fetch_topicnameforsubject(strcbosubname As String, strcbotopicname As String)
        Dim strvalue As String = "7" ' indicates this function
        Dim strtemp As String = "L2"
        Dim strsubjectid As String = ""
        ' The string keys stand for the combos: "asub1"/"asub2" are the two add-side Level1
        ' combos, and "esub1"/"esub2" are the edit-side ones. An unknown key leaves
        ' strsubjectnames empty and sends an empty L1Id.
        If strcbosubname = "asub1" Then
            strsubjectid = fetch_subjectidfortopic(cboaddsubject1.Text)
        ElseIf strcbosubname = "asub2" Then
            strsubjectid = fetch_subjectidfortopic(cboaddsubject2.Text)
        ElseIf strcbosubname = "esub1" Then
            strsubjectid = fetch_subjectidfortopic(cboeditsubject1.Text)
        ElseIf strcbosubname = "esub2" Then
            strsubjectid = fetch_subjectidfortopic(cboeditsubject2.Text)
        End If
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&Type=" & strtemp & "&L1Id=" & strsubjectid
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&Type=" & strtemp & "&L1Id=" & strsubjectid
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                ' This overwrites the shared field. After this point strsubjectnames holds Level2
                ' names, not the Level1 list loaded earlier.
                strsubjectnames = tmpstr
                If tmpstr = "0" Then 'no subjects in the subject table
                    Call clear_topicdetailscombo(strcbotopicname)
                    Exit Sub
                End If
                strsubjectnames = tmpstr
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        ' If the request threw, this fills the Level2 combo from the previous contents of
        ' strsubjectnames, which may be a list from another level. With no network, the Exit Sub
        ' skips the fill.
        Call fill_topicdetails(strcbotopicname)
    End Sub
    ''' <summary>
    ''' Empties the Level2 combo named by the key and clears its text. "atopic1" has no branch, so
    ''' for that key nothing is cleared.
    ''' </summary>
    Private Sub clear_topicdetailscombo(strcbotopicname As String)
        If strcbotopicname = "atopic1" Then
        ElseIf strcbotopicname = "atopic2" Then
            cboaddtopic2.Items.Clear()
            cboaddtopic2.Text = ""
        ElseIf strcbotopicname = "etopic1" Then
            cboedittopic1.Items.Clear()
            cboedittopic1.Text = ""
        ElseIf strcbotopicname = "etopic2" Then
            cboedittopic2.Items.Clear()
            cboedittopic2.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Clears the target Level2 combo and adds each '#'-separated name from strsubjectnames,
    ''' skipping the empty piece after a trailing '#'. Each add goes through add_items_tocombo,
    ''' which also moves the selection to the first item.
    ''' </summary>
    Private Sub fill_topicdetails(strcbotopicname As String)
        Dim arrData() As String
        Dim intx As Integer = 0
        Call clear_topicdetailscombo(strcbotopicname)
        If strsubjectnames <> "" Then
            arrData = Split(strsubjectnames, "#")
            If UBound(arrData) > 0 Then
                intx = 0
                ' arrData is a local array produced by Split. Selecting index 0 during the adds
                ' can run the Level3 fetch, which overwrites strsubjectnames, but this loop keeps
                ' walking its own copy and is not disturbed.
                For intx = 0 To UBound(arrData) - 1
                    Call add_items_tocombo(strcbotopicname, arrData(intx))
                Next intx
            ElseIf UBound(arrData) = 0 Then
                Call add_items_tocombo(strcbotopicname, arrData(0))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends one Level2 name to the combo chosen by the key and then selects the first item.
    ''' "atopic1" matches no combo, so nothing is added for it.
    ''' </summary>
    Private Sub add_items_tocombo(strcbotopicname As String, stritemvalue As String)
        If strcbotopicname = "atopic1" Then
        ElseIf strcbotopicname = "atopic2" Then
            cboaddtopic2.Items.Add(stritemvalue)
        ElseIf strcbotopicname = "etopic1" Then
            cboedittopic1.Items.Add(stritemvalue)
        ElseIf strcbotopicname = "etopic2" Then
            cboedittopic2.Items.Add(stritemvalue)
        End If
        ' SelectedIndex is set to 0 after every add. Only the first add actually changes the index
        ' and raises SelectedIndexChanged; on cboaddtopic2 and cboedittopic2 that starts the
        ' Level3 fetch for the first Level2 name. Later sets to 0 change nothing.
        If strcbotopicname = "atopic1" Then
        ElseIf strcbotopicname = "atopic2" Then
            If cboaddtopic2.Items.Count > 0 Then cboaddtopic2.SelectedIndex = 0
        ElseIf strcbotopicname = "etopic1" Then
            If cboedittopic1.Items.Count > 0 Then cboedittopic1.SelectedIndex = 0
        ElseIf strcbotopicname = "etopic2" Then
            If cboedittopic2.Items.Count > 0 Then cboedittopic2.SelectedIndex = 0
        End If
    End Sub

    Private Sub cboaddsubject2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboaddsubject2.SelectedIndexChanged
        fetch_topicnameforsubject("asub2", "atopic2")
    End Sub

    Private Sub cboeditsubject1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboeditsubject1.SelectedIndexChanged
        fetch_topicnameforsubject("esub1", "etopic1")
    End Sub

    Private Sub cboeditsubject2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboeditsubject2.SelectedIndexChanged
        fetch_topicnameforsubject("esub2", "etopic2")
    End Sub

    ''' <summary>
    ''' The Level3 fetch runs only when a real Level2 name is showing. Empty text and the
    ''' placeholder are skipped, so no lookup is sent for names that cannot exist.
    ''' </summary>
    Private Sub cboaddtopic2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboaddtopic2.SelectedIndexChanged
        If cboaddtopic2.Text <> "" And cboaddtopic2.Text <> "[SELECT]" Then
            Call fetch_subtopicnamefortopic("asub2", "atopic2")
        End If
    End Sub

    ''' <summary>
    ''' Same guard for the edit side. A real selection here loads the matching Level3 names into
    ''' cboeditsubtopic through fetch_subtopicnamefortopic.
    ''' </summary>
    Private Sub cboedittopic2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboedittopic2.SelectedIndexChanged
        If cboedittopic2.Text <> "" And cboedittopic2.Text <> "[SELECT]" Then
            Call fetch_subtopicnamefortopic("esub2", "etopic2")
        End If
    End Sub
    ''' <summary>
    ''' Loads the Level3 names for a Level1/Level2 pair. It resolves both names to IDs (two
    ''' requests) and then asks for op 8 with Type L3, so each call makes three round trips. Only
    ''' the "esub2"/"etopic2" pair has a target combo (cboeditsubtopic); the "atopic2" key stores
    ''' the reply but fills nothing.
    ''' </summary>
    Private Sub fetch_subtopicnamefortopic(strcbosubname As String, strcbotopicname As String)
        Dim strvalue As String = "8" ' indicates this function
        Dim strtemp As String = "L3"
        Dim strsubjectid As String = ""
        Dim strtopicid As String = ""
        If strcbosubname = "asub2" Then
            strsubjectid = fetch_subjectidfortopic(cboaddsubject2.Text)
            strtopicid = fetchtopicidforsubtopic(cboaddtopic2.Text)
        ElseIf strcbosubname = "esub2" Then
            strsubjectid = fetch_subjectidfortopic(cboeditsubject2.Text)
            strtopicid = fetchtopicidforsubtopic(cboedittopic2.Text)
        End If
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&Type=" & strtemp & "&L1Id=" & strsubjectid & "&L2Id=" & strtopicid
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&Type=" & strtemp & "&L1Id=" & strsubjectid & "&L2Id=" & strtopicid
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                strsubjectnames = tmpstr
                If tmpstr = "0" Then 'no subjects in the subject table
                    Call clear_subtopiccombo(strcbotopicname)
                    Exit Sub
                End If
                strsubjectnames = tmpstr
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Call fill_subtopicdetails(strcbotopicname)
    End Sub
    ''' <summary>
    ''' Clears the Level3 combo for the key and adds each '#'-separated name from strsubjectnames,
    ''' using the same trailing-piece rule as the other fills.
    ''' </summary>
    Private Sub fill_subtopicdetails(strcbotopicname As String)
        Dim arrData() As String
        Dim intx As Integer = 0
        Call clear_subtopiccombo(strcbotopicname)
        If strsubjectnames <> "" Then
            arrData = Split(strsubjectnames, "#")
            If UBound(arrData) > 0 Then
                intx = 0
                For intx = 0 To UBound(arrData) - 1
                    Call add_items_tosubtopiccombo(strcbotopicname, arrData(intx))
                Next intx
            ElseIf UBound(arrData) = 0 Then
                Call add_items_tosubtopiccombo(strcbotopicname, arrData(0))
            End If
        End If
    End Sub
    ''' <summary>
    ''' For "etopic2", appends the name to cboeditsubtopic and resets its text to the placeholder.
    ''' No item is selected, so SelectedIndex stays -1 until the user picks one. "atopic2" has no
    ''' target and is ignored.
    ''' </summary>
    Private Sub add_items_tosubtopiccombo(strcbotopicname As String, stritemvalue As String)
        If strcbotopicname = "atopic2" Then
        ElseIf strcbotopicname = "etopic2" Then
            cboeditsubtopic.Items.Add(stritemvalue)
        End If
        If strcbotopicname = "atopic2" Then
        ElseIf strcbotopicname = "etopic2" Then
            cboeditsubtopic.Text = "[SELECT]"
        End If
    End Sub
    ''' <summary>
    ''' Empties cboeditsubtopic only for "etopic2". A "0" reply, meaning no Level3 names, clears it
    ''' through this method.
    ''' </summary>
    Private Sub clear_subtopiccombo(strcbotopicname As String)
        If strcbotopicname = "atopic2" Then
        ElseIf strcbotopicname = "etopic2" Then
            cboeditsubtopic.Items.Clear()
            cboeditsubtopic.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Renames the Level1 chosen in cboeditsubject to the text in txteditsubject. The request is
    ''' sent only after validate_editsubject returns True.
    ''' </summary>
    Private Sub buteditsubject_Click(sender As Object, e As EventArgs) Handles buteditsubject.Click
        If validate_editsubject() = False Then
            Exit Sub
        End If
        Call procto_editsubject()
    End Sub
    ''' <summary>
    ''' Requires a real Level1 selection before checking the new name. The name checks are the same
    ''' four as for adding: required, allowed characters, not blank, and at most 40 characters.
    ''' </summary>
    Private Function validate_editsubject() As Boolean
        validate_editsubject = True
        Dim intsubjectselection As Integer = cboeditsubject.SelectedIndex
        If intsubjectselection = -1 Then
            MsgBox("Please select a Level1 to edit", MsgBoxStyle.Information, "Level1")
            validate_editsubject = False
            cboeditsubject.Focus()
            Exit Function
        End If
        If txteditsubject.Text = "" Then
            MsgBox("Please Enter Level1", MsgBoxStyle.Information, "Level1")
            validate_editsubject = False
            txteditsubject.Text = ""
            txteditsubject.Focus()
            Exit Function
        End If
        If validate_catname(txteditsubject.Text) = False Then
            MsgBox("Enter valid Level1 name, alphanumeric character, space and hyphen is allowed", MsgBoxStyle.Information, "Level1")
            validate_editsubject = False
            txteditsubject.Focus()
            Exit Function
        End If
        If Len(txteditsubject.Text) <= 0 Then
            MsgBox("Level1 Name cannot be blank", MsgBoxStyle.Information, "Level1")
            validate_editsubject = False
            txteditsubject.Text = ""
            txteditsubject.Focus()
            Exit Function
        End If
        If Len(txteditsubject.Text) > 40 Then
            MsgBox("Level1 Name cannot be more than 40 characters", MsgBoxStyle.Information, "Level1 Name")
            validate_editsubject = False
            txteditsubject.Text = ""
            txteditsubject.Focus()
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Sends op 14 with the old name (the combo text) and the new name, both trimmed, so stray
    ''' spaces do not break the match. Reply "1" means the old name was not found, "2" means the
    ''' edit failed, "3" means success and "4" means the new name is taken. Only "3" reloads all
    ''' Level1 combos through fetch_subjectdetails.
    ''' </summary>
    Private Sub procto_editsubject()
        Dim strtemp As String = "L1"
        Dim strname As String = cboeditsubject.Text
        strname = Trim(strname)
        Dim strnamenew As String = txteditsubject.Text
        strnamenew = Trim(strnamenew)
        Dim strvalue As String = "14"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & strname & "&NameNew=" & strnamenew & "&Type=" & strtemp
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & strname & "&NameNew=" & strnamenew & "&Type=" & strtemp
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                ' The reply codes for edits differ from the inserts. Here "1" is a failure, not a
                ' success, so they must not be read with the insert rules.
                If tmpstr = "1" Then
                    MsgBox("Level1 Name not found", MsgBoxStyle.Information, "Edit Level1")
                    Exit Sub
                ElseIf tmpstr = "2" Then
                    MsgBox("Could not Edit", MsgBoxStyle.Information, "Edit Level1")
                    Exit Sub
                ElseIf tmpstr = "3" Then
                    MsgBox("Edited successfully", MsgBoxStyle.Information, "Edit Level1")
                    txteditsubject.Text = ""
                    Call fetch_subjectdetails()
                    Exit Sub
                ElseIf tmpstr = "4" Then
                    MsgBox("New name given already exists", MsgBoxStyle.Information, "Edit Level1")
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
    ''' Deleting a Level1 needs a real selection in cboeditsubject and a Yes answer to the
    ''' confirmation. Any other answer leaves the server untouched.
    ''' </summary>
    Private Sub butdeletesubject_Click(sender As Object, e As EventArgs) Handles butdeletesubject.Click
        Dim intsubjectselection As Integer = cboeditsubject.SelectedIndex
        If intsubjectselection = -1 Then
            MsgBox("Please select a Level1 to delete", MsgBoxStyle.Information, "Delete Level1")
            cboeditsubject.Focus()
            Exit Sub
        End If
        Dim intmsg As Integer = MsgBox("Are you sure to Delete this Level1?", MsgBoxStyle.YesNo, "Confirmation")
        If intmsg = MsgBoxResult.Yes Then
            Call procto_deletesubject()
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected Level1 with op 19, sending both its trimmed name and its ID. The ID
    ''' lookup uses the untrimmed combo text while Name is the trimmed text.
    ''' </summary>
    Private Sub procto_deletesubject()
        Dim strtemp As String = "L1"
        Dim strname As String = cboeditsubject.Text
        strname = Trim(strname)
        Dim strsl1id As String = fetch_subjectidfortopic(cboeditsubject.Text)
        ' A Level1 delete has no Level2 to name, so the L2Id field carries the literal "NA"
        ' instead of an ID.
        Dim strsl2id As String = "NA"
        Dim strvalue As String = "19"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & strname & "&Type=" & strtemp & "&L1Id=" & strsl1id & "&L2Id=" & strsl2id
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & strname & "&Type=" & strtemp & "&L1Id=" & strsl1id & "&L2Id=" & strsl2id
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                ' The replies report which step of the delete stopped: "1" Level3 entries, "2"
                ' Level2 entries, "3" the Level1 itself, and "4" full success. Only "4" reloads
                ' the Level1 combos; the Level2 and Level3 combos keep whatever they showed.
                If tmpstr = "1" Then
                    MsgBox("Could not delete L3 values", MsgBoxStyle.Information, "delete Levels")
                    Exit Sub
                ElseIf tmpstr = "2" Then
                    MsgBox("Could not delete L2 values", MsgBoxStyle.Information, "delete Levels")
                    Exit Sub
                ElseIf tmpstr = "3" Then
                    MsgBox("Could not delete L1 values", MsgBoxStyle.Information, "delete Levels")
                    Exit Sub
                ElseIf tmpstr = "4" Then
                    MsgBox("Deleted successfuly", MsgBoxStyle.Information, "delete Levels")
                    Call fetch_subjectdetails()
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
    ''' Renames the Level2 chosen in cboedittopic1 under the Level1 in cboeditsubject1, using the
    ''' new text in txtedittopic. It runs only after validate_edittopic returns True.
    ''' </summary>
    Private Sub butedittopic_Click(sender As Object, e As EventArgs) Handles butedittopic.Click
        If validate_edittopic() = False Then
            Exit Sub
        End If
        Call procto_edittopic()
    End Sub
    ''' <summary>
    ''' The Level2 selection is checked before the Level1 selection, so with neither chosen the user
    ''' is asked for the Level2 first. The name rules are the same as elsewhere.
    ''' </summary>
    Private Function validate_edittopic() As Boolean
        validate_edittopic = True
        Dim intsubjectselection As Integer = cboeditsubject1.SelectedIndex
        Dim inttopicselection As Integer = cboedittopic1.SelectedIndex
        If inttopicselection = -1 Then
            MsgBox("Please select a Level2 to edit", MsgBoxStyle.Information, "Level2")
            validate_edittopic = False
            cboedittopic1.Focus()
            Exit Function
        End If
        If intsubjectselection = -1 Then
            MsgBox("Please select a Level1 ", MsgBoxStyle.Information, "Level2")
            validate_edittopic = False
            cboeditsubject1.Focus()
            Exit Function
        End If
        If txtedittopic.Text = "" Then
            MsgBox("Please Enter Level2", MsgBoxStyle.Information, "Level2")
            validate_edittopic = False
            txtedittopic.Text = ""
            txtedittopic.Focus()
            Exit Function
        End If
        If validate_catname(txtedittopic.Text) = False Then
            MsgBox("Enter valid Level2 name, alphanumeric character, space and hyphen is allowed", MsgBoxStyle.Information, "Level2")
            validate_edittopic = False
            txtedittopic.Focus()
            Exit Function
        End If
        If Len(txtedittopic.Text) <= 0 Then
            MsgBox("Level2 Name cannot be blank", MsgBoxStyle.Information, "Level2")
            validate_edittopic = False
            txtedittopic.Text = ""
            txtedittopic.Focus()
            Exit Function
        End If
        If Len(txtedittopic.Text) > 40 Then
            MsgBox("Level2 Name cannot be more than 40 characters", MsgBoxStyle.Information, "Level2")
            validate_edittopic = False
            txtedittopic.Text = ""
            txtedittopic.Focus()
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Sends op 15 with the trimmed old and new names and the Level1 ID. The reply codes match the
    ''' Level1 edit: "1" not found, "2" failed, "3" edited, "4" name taken. The list position is
    ''' captured before the request, so the success branch can remove exactly the entry that was
    ''' edited.
    ''' </summary>
    Private Sub procto_edittopic()
        Dim strtemp As String = "L2"
        Dim strsubjectid As String = fetch_subjectidfortopic(cboeditsubject1.Text)
        Dim stredittopic As String = cboedittopic1.Text
        stredittopic = Trim(stredittopic)
        Dim strtopicnew As String = txtedittopic.Text
        strtopicnew = Trim(strtopicnew)
        Dim strtopic As String = txtedittopic.Text
        Dim intlistposition As Integer = cboedittopic1.SelectedIndex
        Dim strvalue As String = "15"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & stredittopic & "&NameNew=" & strtopicnew & "&Type=" & strtemp & "&L1Id=" & strsubjectid
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & stredittopic & "&NameNew=" & strtopicnew & "&Type=" & strtemp & "&L1Id=" & strsubjectid
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                If tmpstr = "1" Then
                    MsgBox("Level Name not found", MsgBoxStyle.Information, "edit level")
                    Exit Sub
                ElseIf tmpstr = "2" Then
                    MsgBox("Could not Edit", MsgBoxStyle.Information, "edit level")
                    Exit Sub
                ElseIf tmpstr = "3" Then
                    MsgBox("Edited successfully", MsgBoxStyle.Information, "edit level")
                    ' Instead of reloading from the server, the old entry is removed at the
                    ' captured index and the new text is appended. The renamed entry therefore
                    ' moves to the end of cboedittopic1. For example, renaming the first of three
                    ' items leaves it third.
                    cboedittopic1.Items.RemoveAt(intlistposition)
                    cboedittopic1.Text = "[SELECT]"
                    cboedittopic1.Items.Add(strtopic)
                    txtedittopic.Text = ""
                    Exit Sub
                ElseIf tmpstr = "4" Then
                    MsgBox("New name already present", MsgBoxStyle.Information, "edit level")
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
    ''' Deleting a Level2 needs both the Level2 and the Level1 selection on the edit side, plus a
    ''' Yes confirmation. The Level2 check comes first, as in validate_edittopic.
    ''' </summary>
    Private Sub butdeletetopic_Click(sender As Object, e As EventArgs) Handles butdeletetopic.Click
        Dim intsubjectselection As Integer = cboeditsubject1.SelectedIndex
        Dim inttopicselection As Integer = cboedittopic1.SelectedIndex
        If inttopicselection = -1 Then
            MsgBox("Please select a Level2 to delete", MsgBoxStyle.Information, "delete Topic")
            cboedittopic1.Focus()
            Exit Sub
        End If
        If intsubjectselection = -1 Then
            MsgBox("Please select a Level1 ", MsgBoxStyle.Information, "delete Topic")
            cboeditsubject1.Focus()
            Exit Sub
        End If
        Dim intmsg As Integer = MsgBox("Are you sure to Delete this Level2?", MsgBoxStyle.YesNo, "Confirmation")
        If intmsg = MsgBoxResult.Yes Then
            Call procto_deletetopic()
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected Level2 with op 18, sending its trimmed name, its Level1 ID and its own
    ''' ID. Both IDs are looked up by name before the request, which adds two round trips. The list
    ''' index is captured up front for the local removal on success.
    ''' </summary>
    Private Sub procto_deletetopic()
        Dim strtemp As String = "L2"
        Dim strname As String = cboedittopic1.Text
        strname = Trim(strname)
        Dim strsl1id As String = fetch_subjectidfortopic(cboeditsubject1.Text)
        Dim strsl2id As String = fetchtopicidforsubtopic(strname)
        Dim intlistposition As Integer = cboedittopic1.SelectedIndex

        Dim strvalue As String = "18"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & strname & "&Type=" & strtemp & "&L1Id=" & strsl1id & "&L2Id=" & strsl2id
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & strname & "&Type=" & strtemp & "&L1Id=" & strsl1id & "&L2Id=" & strsl2id
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                If tmpstr = "1" Then
                    MsgBox("Could not delete L3 values", MsgBoxStyle.Information, "delete Topic")
                    Exit Sub
                ElseIf tmpstr = "2" Then
                    MsgBox("Could not delete L2 values", MsgBoxStyle.Information, "delete Topic")
                    Exit Sub
                ElseIf tmpstr = "3" Then
                    ' Reply "3" is success for this operation. "1" and "2" report that the Level3
                    ' or Level2 rows could not be removed. Only cboedittopic1 drops the entry; the
                    ' other Level2 combos keep showing the name until they are refilled.
                    cboedittopic1.Items.RemoveAt(intlistposition)
                    MsgBox(strname & " is deleted", MsgBoxStyle.Information, "delete Topic")
                    cboedittopic1.Text = "[SELECT]"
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
    ''' Renames the Level3 chosen in cboeditsubtopic, under the Level1/Level2 pair from
    ''' cboeditsubject2 and cboedittopic2, to the text in txteditsubtopic. It runs only after
    ''' validation passes.
    ''' </summary>
    Private Sub buteditsubtopic_Click(sender As Object, e As EventArgs) Handles buteditsubtopic.Click
        If validate_editsubtopic() = False Then
            Exit Sub
        End If
        Call procto_editsubtopic()
    End Sub
    ''' <summary>
    ''' All three edit-side selections must be real. They are checked in the order Level2, Level1,
    ''' Level3, and then the new Level3 name goes through the same four name rules.
    ''' </summary>
    Private Function validate_editsubtopic() As Boolean
        validate_editsubtopic = True
        Dim intsubjectselection As Integer = cboeditsubject2.SelectedIndex
        Dim inttopicselection As Integer = cboedittopic2.SelectedIndex
        Dim intsubtopicselection As Integer = cboeditsubtopic.SelectedIndex
        If inttopicselection = -1 Then
            MsgBox("Please select a Level2", MsgBoxStyle.Information, "Level2")
            validate_editsubtopic = False
            cboedittopic2.Focus()
            Exit Function
        End If
        If intsubjectselection = -1 Then
            MsgBox("Please select a Level1 ", MsgBoxStyle.Information, "Level1")
            validate_editsubtopic = False
            cboeditsubject2.Focus()
            Exit Function
        End If
        If intsubtopicselection = -1 Then
            MsgBox("Please select a Level3 to edit ", MsgBoxStyle.Information, "Level3")
            validate_editsubtopic = False
            cboeditsubtopic.Focus()
            Exit Function
        End If
        If txteditsubtopic.Text = "" Then
            MsgBox("Please Enter Level3 Name", MsgBoxStyle.Information, "Level3")
            validate_editsubtopic = False
            txteditsubtopic.Text = ""
            txteditsubtopic.Focus()
            Exit Function
        End If
        If validate_catname(txteditsubtopic.Text) = False Then
            MsgBox("Enter valid Level3 name, alphanumeric character, space and hyphen is allowed", MsgBoxStyle.Information, "level3")
            validate_editsubtopic = False
            txteditsubtopic.Focus()
            Exit Function
        End If
        If Len(txteditsubtopic.Text) <= 0 Then
            MsgBox("Level3 Name cannot be blank", MsgBoxStyle.Information, "Level3")
            validate_editsubtopic = False
            txteditsubtopic.Text = ""
            txteditsubtopic.Focus()
            Exit Function
        End If
        If Len(txteditsubtopic.Text) > 40 Then
            MsgBox("Level3 Name cannot be more than 40 characters", MsgBoxStyle.Information, "Level3")
            validate_editsubtopic = False
            txteditsubtopic.Text = ""
            txteditsubtopic.Focus()
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Sends op 16 with the trimmed old and new names and both parent IDs, each resolved by its own
    ''' lookup. The reply codes follow the other edits: "1" not found, "2" failed, "3" edited, "4"
    ''' duplicate.
    ''' </summary>
    Private Sub procto_editsubtopic()
        Dim strtemp As String = "L3"
        Dim strsubjectid As String = fetch_subjectidfortopic(cboeditsubject2.Text)
        Dim strtopicid As String = fetchtopicidforsubtopic(cboedittopic2.Text)
        Dim stredittopic As String = cboeditsubtopic.Text
        stredittopic = Trim(stredittopic)
        Dim strtopicnew As String = txteditsubtopic.Text
        strtopicnew = Trim(strtopicnew)
        Dim strtopic As String = txteditsubtopic.Text
        Dim intlistposition As Integer = cboeditsubtopic.SelectedIndex
        Dim strvalue As String = "16"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & stredittopic & "&NameNew=" & strtopicnew & "&Type=" & strtemp & "&L1Id=" & strsubjectid & "&L2Id=" & strtopicid
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & stredittopic & "&NameNew=" & strtopicnew & "&Type=" & strtemp & "&L1Id=" & strsubjectid & "&L2Id=" & strtopicid
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                If tmpstr = "1" Then
                    MsgBox("Level name not found", MsgBoxStyle.Information, "edit sub Topic")
                    Exit Sub
                ElseIf tmpstr = "2" Then
                    MsgBox("Could not Edit", MsgBoxStyle.Information, "edit sub Topic")
                    Exit Sub
                ElseIf tmpstr = "3" Then
                    MsgBox("Edited successfully", MsgBoxStyle.Information, "edit sub Topic")
                    ' As with the Level2 rename, the edited entry is removed at its captured index
                    ' and the new text is appended, so it moves to the end of cboeditsubtopic.
                    cboeditsubtopic.Items.RemoveAt(intlistposition)
                    cboeditsubtopic.Text = "[SELECT]"
                    cboeditsubtopic.Items.Add(strtopic)
                    txteditsubtopic.Text = ""
                    Exit Sub
                ElseIf tmpstr = "4" Then
                    MsgBox("New name already present", MsgBoxStyle.Information, "edit sub Topic")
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
    ''' Deleting a Level3 needs the Level2, Level1 and Level3 edit-side selections, checked in that
    ''' order, and a Yes confirmation before procto_deletesubtopic runs.
    ''' </summary>
    Private Sub butdeletesubtopic_Click(sender As Object, e As EventArgs) Handles butdeletesubtopic.Click
        Dim intsubjectselection As Integer = cboeditsubject2.SelectedIndex
        Dim inttopicselection As Integer = cboedittopic2.SelectedIndex
        Dim intsubtopicselection As Integer = cboeditsubtopic.SelectedIndex

        If inttopicselection = -1 Then
            MsgBox("Please select a Level2", MsgBoxStyle.Information, "Level2")
            cboedittopic2.Focus()
            Exit Sub
        End If
        If intsubjectselection = -1 Then
            MsgBox("Please select a Level1 ", MsgBoxStyle.Information, "Level1")
            cboeditsubject2.Focus()
            Exit Sub
        End If
        If intsubtopicselection = -1 Then
            MsgBox("Please select a Level3 to delete ", MsgBoxStyle.Information, "Level3")
            cboeditsubtopic.Focus()
            Exit Sub
        End If
        Dim intmsg As Integer = MsgBox("Are you sure to Delete this Level3?", MsgBoxStyle.YesNo, "Confirmation")
        If intmsg = MsgBoxResult.Yes Then
            Call procto_deletesubtopic()
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected Level3 with op 17, sending its trimmed name and both parent IDs. For
    ''' this operation "2" is success and "1" is failure, the reverse of the edit and insert codes.
    ''' Only on success is the entry removed at its captured index.
    ''' </summary>
    Private Sub procto_deletesubtopic()
        Dim strtemp As String = "L3"
        Dim strsl1id As String = fetch_subjectidfortopic(cboeditsubject2.Text)
        Dim strsl2id As String = fetchtopicidforsubtopic(cboedittopic2.Text)
        Dim stredittopic As String = cboeditsubtopic.Text
        stredittopic = Trim(stredittopic)
        Dim intlistposition As Integer = cboeditsubtopic.SelectedIndex
        Dim strvalue As String = "17"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim httpWReq As HttpWebRequest
                Dim uriString As Uri
                Dim postData As String
                Dim postBytes As Byte()
                Dim requestStream As Stream = Nothing
                Dim response As WebResponse
                uriString = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                httpWReq = DirectCast(WebRequest.Create(uriString), HttpWebRequest)
                postData = ""
                If gstrmode = "1" Then ' comes from exam author
                    postData = "&op=" & strvalue & "&adminid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & stredittopic & "&Type=" & strtemp & "&L1Id=" & strsl1id & "&L2Id=" & strsl2id
                ElseIf gstrmode = "2" Then 'comes from admin 
                    postData = "&op=" & strvalue & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & stredittopic & "&Type=" & strtemp & "&L1Id=" & strsl1id & "&L2Id=" & strsl2id
                End If
                postBytes = System.Text.Encoding.UTF8.GetBytes(postData)
                httpWReq.Method = "POST"
                httpWReq.ContentType = "application/x-www-form-urlencoded"
                requestStream = httpWReq.GetRequestStream
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()
                response = httpWReq.GetResponse
                requestStream = response.GetResponseStream
                Dim readStream As New StreamReader(requestStream)
                Dim tmpstr As String
                tmpstr = readStream.ReadToEnd
                readStream.Close()
                requestStream.Close()
                response.Close()
                ' Any reply other than "1" or "2" produces no message and leaves the list
                ' unchanged.
                If tmpstr = "1" Then
                    MsgBox("Could not delete", MsgBoxStyle.Information, "delete sub Topic")
                    Exit Sub
                ElseIf tmpstr = "2" Then
                    cboeditsubtopic.Items.RemoveAt(intlistposition)
                    MsgBox(stredittopic & " is deleted", MsgBoxStyle.OkOnly)
                    cboeditsubtopic.Text = "[SELECT]"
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
    ''' Form start-up loads the Level1 list first and then shows the string returned by
    ''' functo_display_domainname in lblcurserver. In mode "2" it then reads the admin details.
    ''' Because the list request runs before gstradminid is set here, the first listing uses
    ''' whatever value gstradminid held when the form opened.
    ''' </summary>
    Private Sub frmaddeditsubject_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call fetch_subjectdetails()
        Dim strtmpservername As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strtmpservername
        ' Only in admin mode is the admin id looked up. The result of fetch_adminid_forauthor is
        ' split into the global admin id and name, which the later admin-mode requests send as
        ' adminid.
        If gstrmode = "2" Then
            Dim str_adminid As String = fetch_adminid_forauthor()
            Call procto_extractadmin_details(str_adminid)
        End If

    End Sub

    ''' <summary>
    ''' Expects "id#name". For example, "7#x" sets gstradminid to "7" and gstradminname to "x". A
    ''' string with no '#' has UBound 0, so both globals keep their earlier values.
    ''' </summary>
    Private Sub procto_extractadmin_details(stradmindetails As String)
        Dim arrData() As String
        arrData = Split(stradmindetails, "#")
        If UBound(arrData) > 0 Then
            gstradminid = arrData(0)
            gstradminname = arrData(1)
        End If
    End Sub

    ''' <summary>
    ''' Hands a fixed help address to Process.Start, so the system's default handler opens the help
    ''' page outside the application.
    ''' </summary>
    Private Sub lblhelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblhelp.LinkClicked
        System.Diagnostics.Process.Start("https://help.example/LAAS/Help/author-content-title.html")
    End Sub
End Class

' Lets the user choose whose behalf to act on: themself, or another author linked to the current
' candidate on the server. The choice is handed back through shared global variables. On load the
' form posts an operation code to the server script, and only if the reply is "2" does it download
' the candidate's author XML file into the application folder, parse it and fill the drop-down.
' Two parallel arrays hold the author ids and email ids at the same index as each drop-down entry.
' OK writes the chosen id, tagged "#admin" or "#auth", and its email into the globals; cancelling
' leaves them empty.
Imports System.Net
Imports System.IO
Imports System.Xml
Public Class frmauthorlist1
    ''' <summary>
    ''' Author ids kept at the same index as the cboauthorname items, with index 0 holding the
    ''' candidate's own id. After each append the array grows by one, so its last slot is always
    ''' empty.
    ''' </summary>
    Dim strauthids() As String
    ''' <summary>
    ''' Author id given by the caller; the author with this id is left out of the list.
    ''' </summary>
    Dim strtempauthid As String
    ''' <summary>
    ''' Email ids kept in step with strauthids, index for index.
    ''' </summary>
    Dim stremailids() As String

    Sub New(ByVal str_tmpauthid As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strtempauthid = str_tmpauthid
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub frmauthorlist1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel As Boolean = e.Cancel
        Dim reason As CloseReason = e.CloseReason
        If reason = CloseReason.UserClosing Then
            ' Disposes the form when the user closes it, and writes Cancel back with the value it
            ' had on entry, so the close is not stopped.
            Dispose()
            e.Cancel = cancel
        End If
    End Sub
    'on pageload
    Private Sub frmauthorlist1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each load starts from one empty slot so the lists are rebuilt from scratch. The globals
        ' are cleared so that closing without OK leaves no author selected.
        ReDim strauthids(0)
        ReDim stremailids(0)
        gstrauthid = ""
        gstrauthemailid = ""
        'read current server name
        Dim currentdomain As String = functo_display_domainname()
        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & currentdomain
        ' The wait cursor stays up during the blocking web requests in populate_authordetails.
        Me.Cursor = Cursors.WaitCursor
        'display author details
        populate_authordetails()
        Me.Cursor = Cursors.Default
    End Sub
    'proc to send request to read xml file containing all author details
    Private Sub populate_authordetails()
        Dim operation As String = "2"
        Try
            ' With no network the user is told so and nothing is loaded, which leaves the
            ' drop-down empty.
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim req As HttpWebRequest
                Dim st As Stream = Nothing
                Dim uri As Uri
                uri = New Uri(gserverurl & "/AuthorOperations.php")
                req = CType(WebRequest.Create(uri), HttpWebRequest)
                Dim postData As String = ""
                ' The form body carries operation "2" and the current candidate id; the reply body
                ' is then compared as plain text.
                postData = "&op=" + operation + "&candidateid=" + gstrcandid
                Dim byte1 As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"
                st = req.GetRequestStream()
                st.Write(byte1, 0, byte1.Length)
                st.Close()
                Using response As WebResponse = req.GetResponse()
                    st = response.GetResponseStream()
                    Using objsr As New StreamReader(st)
                        Dim str As String = objsr.ReadToEnd()
                        ' A reply of "1" only shows a message, "2" starts the XML download, and
                        ' any other reply leaves the list empty.
                        If str = "1" Then
                            MsgBox("No record found", MsgBoxStyle.Information, "No authors found")
                        ElseIf str = "2" Then
                            proctoread_authordetfrom_xmlfile()
                        End If
                        objsr.Close()
                    End Using
                    st.Close()
                    response.Close()
                End Using
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            ' Any network or server error ends here as a message box, and the list stays as it
            ' was.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Author List")
        End Try
    End Sub

    'proc to download xml file containing all author details and display it
    Private Sub proctoread_authordetfrom_xmlfile()
        Dim tempurl As String = ""
        Dim tempstorepath As String = ""
        Dim strAuthorId, strfname, strlname, fullname, struseremailid As String
        Dim strFilename As String
        cboauthorname.Items.Clear()
        ' "Self" goes in first so that combo index 0 lines up with the candidate id at array index
        ' 0. For example, with authors X (the excluded id), Y and Z in the file, the combo becomes
        ' Self, Y, Z and strauthids becomes candidate, Y-id, Z-id plus an empty last slot.
        cboauthorname.Items.Add("Self")
        strauthids(UBound(strauthids)) = gstrcandid
        ReDim Preserve strauthids(UBound(strauthids) + 1)
        stremailids(UBound(stremailids)) = gstremailid
        ReDim Preserve stremailids(UBound(stremailids) + 1)
        strFilename = "User" & gstrcandid
        tempurl = gserverurl & "/" & strFilename & "/AuthorDetails.xml"
        tempstorepath = App_path() & "\AuthorDetails.xml"
        ' The old copy is deleted first because GetFile opens with OpenOrCreate, which does not
        ' truncate; a shorter download would otherwise keep trailing bytes of the previous file.
        If checkfor_fileexists(tempstorepath) = True Then
            procto_delete_file(tempstorepath)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
            ' If the download fails, only "Self" stays in the list.
            If GetFile(tempurl, tempstorepath) = True Then
                Dim xmlDoc As XmlDocument
                Dim allnodes, xmlnode As XmlNodeList
                Dim node As XmlNode
                xmlDoc = New XmlDocument
                xmlDoc.Load(tempstorepath)
                allnodes = xmlDoc.SelectNodes("Authors/AuthorDetails")
                For Each node In allnodes
                    ' Child elements are read by position: 0 is the id, 1 the first name, 2 the
                    ' last name and 3 the email.
                    strAuthorId = (node.ChildNodes.Item(0).InnerText)
                    strfname = (node.ChildNodes.Item(1).InnerText)
                    strlname = (node.ChildNodes.Item(2).InnerText)
                    fullname = strfname + " " + strlname
                    struseremailid = (node.ChildNodes.Item(3).InnerText)
                    If strAuthorId = strtempauthid Then
                        'ignore,db already updted
                    Else
                        cboauthorname.Items.Add(fullname)
                        strauthids(UBound(strauthids)) = strAuthorId
                        ReDim Preserve strauthids(UBound(strauthids) + 1)
                        stremailids(UBound(stremailids)) = struseremailid
                        ReDim Preserve stremailids(UBound(stremailids) + 1)
                    End If
                Next
            End If
        End If
        ' Preselects "Self", so OK works even if the user chooses nothing.
        cboauthorname.SelectedIndex = 0
    End Sub
    'proc to get file from server
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        Dim webReq As HttpWebRequest
        Dim webResp As HttpWebResponse = Nothing
        webReq = CType(WebRequest.Create(filename), HttpWebRequest)
        Try
            webResp = CType(webReq.GetResponse, HttpWebResponse)
            Dim stream1 As IO.Stream
            stream1 = webResp.GetResponseStream

            ' The VB upper bound is inclusive, so this buffer holds 1,000,001 bytes. Reading stops
            ' at the end of the stream or when the buffer is full, so at most that many bytes are
            ' saved.
            Dim response1(1000000) As Byte
            Dim i1 As Integer = response1.Length
            Dim bytesSize1 As Integer = 0
            Dim down_load1 As Integer
            While i1 > 0
                ' Read may return fewer bytes than asked for, so the offset moves forward and the
                ' remaining room shrinks until Read returns 0.
                down_load1 = stream1.Read(response1, bytesSize1, i1)
                If down_load1 = 0 Then
                    Exit While
                End If
                bytesSize1 += down_load1
                i1 -= down_load1
            End While
            Using newdownloadedFile As New System.IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
                newdownloadedFile.Write(response1, 0, bytesSize1)
                stream1.Close()
                newdownloadedFile.Close()
            End Using
            Return True
        Catch
            Return False
        Finally
            If webResp IsNot Nothing Then
                webResp.Close()
            End If
        End Try
    End Function
    'proc to check if file exists on since of not
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        ' The other path has no Return, so the function yields the Boolean default, False.
        If System.IO.File.Exists(strfname) = True Then
            Return True
        End If
    End Function
    'proc to delete file if exists
    Private Sub procto_delete_file(ByVal strfname As String)
        If System.IO.File.Exists(strfname) = True Then
            System.IO.File.Delete(strfname)
        End If
    End Sub
    Private Sub cboauthorname_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboauthorname.KeyPress
        ' Both branches mark every key as handled, so nothing can be typed into the combo.
        ' Together with KeyDown blocking Delete, this means entries can only be picked from the
        ' list.
        If e.KeyChar = ControlChars.Back Then
            e.Handled = True

        Else
            e.Handled = True

        End If
    End Sub

    Private Sub cboauthorname_KeyDown(sender As Object, e As KeyEventArgs) Handles cboauthorname.KeyDown
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Me.Cursor = Cursors.WaitCursor
        Dim intselecteditem As Integer = 0
        Dim strauthtype As String = ""
        ' An empty list means nothing was loaded; gstrauthid is then cleared and the form closes.
        If cboauthorname.Items.Count > 0 Then
            intselecteditem = cboauthorname.SelectedIndex
            If intselecteditem = -1 Then
                MsgBox("Select author from the drop down list", MsgBoxStyle.Information, "Author List")
                cboauthorname.Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                ' Index 0 gives the candidate id plus "#admin" and the candidate's own email. Any
                ' other index reads both arrays at that position; for example, picking index 2
                ' with strauthids(2) = "42" sets "42#auth" and the email from stremailids(2).
                If intselecteditem = 0 Then
                    strauthtype = "admin"
                    gstrauthid = gstrcandid & "#" & strauthtype
                    gstrauthemailid = gstremailid
                Else
                    strauthtype = "auth"
                    gstrauthid = strauthids(intselecteditem)
                    gstrauthid = gstrauthid & "#" & strauthtype
                    gstrauthemailid = stremailids(intselecteditem)
                End If
            End If
            Me.Cursor = Cursors.Default
            Me.Close()
        Else
            gstrauthid = ""
            Me.Cursor = Cursors.Default
            Me.Close()
        End If
    End Sub
End Class

' Lets the user pick one author from those the server reports as assigned to the current exam, and
' stores that author's id in gstrauthid. On load it posts op 2 to AuthorOperations.php; a reply of
' "2" leads to downloading the candidate's AuthorDetails.xml, and each author in it is checked
' with an op 9 post before being added to cboauthorname. Combo entries and strauthid are filled in
' step, so a combo index is also that author's index in strauthid. OK stores the selected id, or
' an empty string when the list is empty, and Cancel clears it.
Imports System.Net.NetworkInformation
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Windows.Documents
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Parsing
Imports System.Net.Mail
Imports Resizecontrol
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports LiveSwitch.TextControl

Public Class frmauthorlist
    ''' <summary>
    ''' Author ids in the same order as cboauthorname's items, with one spare empty slot at the end;
    ''' two listed authors fill indices 0 and 1 and leave UBound at 2.
    ''' </summary>
    Private strauthid() As String
    Private Sub frmauthorlist_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Resetting to one slot and clearing gstrauthid means that closing the window without OK
        ' also leaves gstrauthid empty.
        ReDim strauthid(0)
        gstrauthid = ""

        Dim strtempservname As String
        strtempservname = functo_display_domainname()

        lblcurserver.Text = ""
        lblcurserver.Text = "Currently using: " & strtempservname
        Me.Cursor = Cursors.WaitCursor
        populate_authordetails()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub procto_check_authorassigned()

    End Sub

    Private Sub populate_authordetails()
        Dim stroptype As String = "2"
        ' Every exception, including one raised while reading the XML, is reported here. The list
        ' keeps whatever authors were added before it.
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim respStream As Stream = Nothing
                Dim uri As Uri = New Uri(gserverurl + "/AuthorOperations.php")
                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(uri), HttpWebRequest)
                Dim PostParam As String = ""
                PostParam = "&op=" & stroptype & "&candidateid=" & gstrcandid
                Dim data As Byte() = Encoding.UTF8.GetBytes(PostParam)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim writer As Stream = request.GetRequestStream
                writer.Write(data, 0, data.Length)
                writer.Close()
                Dim response As WebResponse = request.GetResponse
                respStream = response.GetResponseStream
                Dim sr As StreamReader = New StreamReader(respStream)
                Dim s As String = sr.ReadToEnd
                ' Reply "1" means no authors and "2" means the XML is ready to fetch; any other
                ' reply adds nothing and shows no message.
                If s = "1" Then
                    MsgBox("No record found", MsgBoxStyle.Information, "No authors found")
                ElseIf s = "2" Then
                    proctoread_authordetfrom_xmlfile()
                End If
                sr.Close()
                respStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Author List")
        End Try
    End Sub
    Private Sub proctoread_authordetfrom_xmlfile()
        'loading author details available in AuthorDetails.xml file on the server
        Dim strfileonserver As String = ""
        Dim strfileonlocal As String = ""
        Dim intauthorid As Integer
        Dim strauthfirname, strauthsurname, strrole As String
        Dim intrown As Integer = 0
        Dim strauthname, strtempfold As String
        strtempfold = "User" & gstrcandid

        ' The file sits in a per-candidate folder; for example, candidate id 42 gives
        ' gserverurl/User42/AuthorDetails.xml.
        strfileonserver = gserverurl & "/" & strtempfold & "/" & "AuthorDetails.xml"
        strfileonlocal = App_path() & "\" & "AuthorDetails.xml"

        ' The old local copy is deleted first because GetFile opens with FileMode.OpenOrCreate,
        ' which does not truncate, so a shorter download would otherwise keep the trailing bytes
        ' of the previous file.
        If checkfor_fileexists(strfileonlocal) = True Then
            procto_delete_file(strfileonlocal)
        End If

        If NetworkInterface.GetIsNetworkAvailable = True Then
            ' When the download fails, nothing is parsed and the combo stays empty without a
            ' message.
            If GetFile(strfileonserver, strfileonlocal) = True Then
                Dim doc As New Xml.XmlDocument
                doc.Load(strfileonlocal)
                Dim nodes As Xml.XmlNodeList = doc.SelectNodes("Authors/AuthorDetails")

                For Each node As Xml.XmlNode In nodes
                    ' Fields are read by position: child 0 is the id, 1 the first name, 2 the
                    ' surname and 3 the role. A non-numeric id fails the implicit Integer
                    ' conversion, and the exception ends the loop.
                    intauthorid = node.ChildNodes.Item(0).InnerText
                    strauthfirname = node.ChildNodes.Item(1).InnerText
                    strauthsurname = node.ChildNodes.Item(2).InnerText
                    strauthname = strauthfirname & " " & strauthsurname
                    strrole = node.ChildNodes.Item(3).InnerText

                    ' Each author costs one op 9 post, and only authors the server confirms for
                    ' gfoldername are listed; the id goes into the current spare slot before a new
                    ' spare is added.
                    If check_author_assigneto_exam(strauthname, intauthorid, gfoldername) = True Then
                        cboauthorname.Items.Add(strauthname)
                        strauthid(UBound(strauthid)) = intauthorid
                        ReDim Preserve strauthid(UBound(strauthid) + 1)
                    End If
                    intrown = intrown + 1
                Next

            End If
        Else
        End If
    End Sub

    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim res As Boolean
        Dim Request As HttpWebRequest = DirectCast(WebRequest.Create(filename), HttpWebRequest)
        Dim Response As HttpWebResponse = Nothing
        Dim stream As Stream = Nothing
        Dim fs As FileStream = Nothing
        Try
            Response = DirectCast(Request.GetResponse, HttpWebResponse)
            stream = Response.GetResponseStream()
            Dim BufferSize As Integer = 1000000
            ' VB array bounds are inclusive, so this holds BufferSize + 1 = 1,000,001 bytes, and
            ' the whole download is read into this one buffer.
            Dim buffer As Byte() = New Byte(BufferSize) {}
            Dim Bytes As Integer = buffer.Length
            Dim Completed As Integer = 0
            Dim read As Integer
            ' Loops until the buffer is full or the stream ends. For example, a 2,500-byte reply
            ' brings Completed to 2,500, the next Read returns 0, and exactly 2,500 bytes are
            ' written; bytes beyond the buffer's size are never read.
            While Bytes > 0
                read = stream.Read(buffer, Completed, Bytes)
                If read = 0 Then
                    Exit While
                End If
                Completed += read
                Bytes -= read
            End While
            fs = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)
            fs.Write(buffer, 0, Completed)
            stream.Close()
            fs.Close()
            res = True
        Catch ex As Exception

            ' Any failure, from the request or from the file write, is reported only as False; the
            ' Finally block closes whatever was opened.
            res = False

        Finally
            If fs IsNot Nothing Then fs.Close()
            If stream IsNot Nothing Then stream.Close()
            If Response IsNot Nothing Then Response.Close()
        End Try
        Return res

    End Function
    Private Function checkfor_fileexists(strfname As String) As Boolean
        ' Returns the default False when the file is missing.
        If File.Exists(strfname) Then
            Return True
        End If
    End Function
    Private Sub procto_delete_file(strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub
    Private Function check_author_assigneto_exam(strauthname As String, intauthid As Integer, strtmpexname As String) As Boolean
        Dim stroptype As String = "9"
        Try
            If NetworkInterface.GetIsNetworkAvailable = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim respStream As Stream = Nothing
                Dim uri As Uri = New Uri(gserverurl + "/AuthorOperations.php")
                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(uri), HttpWebRequest)
                Dim PostParam As String = ""
                PostParam = "&op=" & stroptype & "&candidateid=" & gstrcandid & "&authid=" & intauthid & "&examname=" & Uri.EscapeDataString(strtmpexname)

                Dim data As Byte() = Encoding.UTF8.GetBytes(PostParam)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                Dim writer As Stream = request.GetRequestStream
                writer.Write(data, 0, data.Length)
                writer.Close()
                Dim response As WebResponse = request.GetResponse
                respStream = response.GetResponseStream
                Dim sr As StreamReader = New StreamReader(respStream)
                Dim s As String = sr.ReadToEnd
                ' Only reply "1" counts as assigned. Replies "2" and "3", any other reply, or no
                ' network return the default False. An exception goes to the caller.
                If s = "1" Then
                    check_author_assigneto_exam = True
                ElseIf s = "2" Then

                ElseIf s = "3" Then

                End If
                sr.Close()
                respStream.Close()
                response.Close()
            Else
                ' Without a network this message appears once for each author checked, and the
                ' function returns False.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Function
            End If
        Catch ex As Exception
            ' Rethrowing ends the caller's loop at this author.
            Throw
        End Try
    End Function

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Me.Cursor = Cursors.WaitCursor
        Dim i As Integer = 0
        If cboauthorname.Items.Count > 0 Then
            ' The selected index doubles as the index into strauthid, since both were filled
            ' together.
            i = cboauthorname.SelectedIndex
            If i = -1 Then
                MsgBox("Select author from the drop down list", MsgBoxStyle.Information, "Author List")
                cboauthorname.Focus()
                Me.Cursor = Cursors.Default
            Else
                gstrauthid = strauthid(i)
                Me.Cursor = Cursors.Default
                Me.Close()
            End If
        Else
            ' With no authors listed, OK acts like Cancel and leaves gstrauthid empty.
            gstrauthid = ""
            Me.Cursor = Cursors.Default
            Me.Close()
        End If

    End Sub

    Private Sub frmauthorlist_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim cancel As Boolean = e.Cancel
        Dim reason As System.Windows.Forms.CloseReason = e.CloseReason
        ' A user-initiated close, including Me.Close from the buttons, disposes the form; e.Cancel
        ' is written back with its original value, so the close is not cancelled.
        If reason = CloseReason.UserClosing Then
            Me.Dispose()
            e.Cancel = cancel
        End If
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        gstrauthid = ""
        Me.Close()
    End Sub


End Class

Imports System.Data.OleDb
Imports System.Net.NetworkInformation

Imports System.Security
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

Imports System.Xml
Imports System.Net

''' <summary>
''' Lists the author profiles fetched from the server in a grid, and lets the user pick one to edit
''' or delete. On load, a POST to AuthorOperations.php asks whether profiles exist. On reply "2",
''' AuthorDetails.xml is downloaded from the candidate's server folder to the application path,
''' parsed and written row by row into dgeditreuseract, with hidden values kept in cell Tags. Edit
''' packs the selected row into a #-joined record and hands it to frmaddauthor. Delete first shows
''' frmauthorlist1 modally and goes on only if the shared gstrauthid is then non-empty. It then
''' posts a reassign-and-delete request and removes the row only when the server answers "5".
''' </summary>
Public Class frmeditdeleteauthor
    ''' <summary>
    ''' Set only by delete_authorprofile when the server confirms deletion; butdelete_Click resets
    ''' it before each call and reads it afterwards to decide whether to remove the grid row.
    ''' </summary>
    Private blnauthdeleted As Boolean
    Private Sub butedit_Click(sender As Object, e As EventArgs) Handles butedit.Click
        Dim strauthemailid, strnewmsg, strauthname, strcompmagrid, strauthid, strexaminer1, strcandrecord As String
        strcandrecord = ""
        strauthemailid = ""
        strnewmsg = ""
        strauthname = ""
        strcompmagrid = ""
        strauthid = ""
        strexaminer1 = ""
        Dim j, i As Integer


        ' An empty grid, for example when loading found no records, stops here before any row
        ' lookup.
        If (dgeditreuseract.Rows.Count = 0) Then
            MsgBox("Author Profiles are not found", 64, "edit author profile")
            Return
        End If
        ' i stays -1 unless a selected row is found; because of Exit For, j is left equal to i, so
        ' the later Rows(j) reads address the first selected row.
        i = -1
        For j = 0 To dgeditreuseract.Rows.Count - 1
            If (dgeditreuseract.Rows(j).Selected = True) Then
                i = j
                Exit For
            End If
        Next
        If (i = -1) Then
            MsgBox("Please select a row for edit a profile", 64, "edit author profile")
            Return
        End If

        strauthid = dgeditreuseract.Rows(j).Cells(0).Tag
        ' Cell 0's Tag was written by display_authordet_ongrid as id#examiner, so result(0) is the
        ' author id and result(1) the examiner value.
        Dim result() As String = Split(strauthid, "#")
        strauthid = result(0)
        strexaminer1 = result(1)

        ' Cell 1 holds the first name as Value and the last name as Tag; cell 2 holds the email as
        ' Value and the password field as Tag.
        strauthname = dgeditreuseract.Rows(j).Cells(1).Value
        strcompmagrid = dgeditreuseract.Rows(j).Cells(1).Tag
        strauthemailid = dgeditreuseract.Rows(j).Cells(2).Value
        strnewmsg = dgeditreuseract.Rows(j).Cells(2).Tag


        ' Fields are joined with # in the order id, first name, last name, email, password,
        ' examiner, so the receiving form can split them by position; the "e" passed alongside is
        ' the mode argument.
        strcandrecord = strauthid & "#" & strauthname & "#" & strcompmagrid & "#" & _
                        strauthemailid & "#" & _
                        strnewmsg & "#" & strexaminer1
       
        Dim frmobj As frmaddauthor = New frmaddauthor("e", strcandrecord)
        frmobj.Show()
        ' The grid form is disposed rather than closed once frmaddauthor is shown.
        Me.Dispose()
    End Sub

    Private Sub butdelete_Click(sender As Object, e As EventArgs) Handles butdelete.Click
        Dim strauthemailid, strauthid As String

        strauthemailid = ""
        strauthid = ""

        Dim j, i, rcnt As Integer
        rcnt = dgeditreuseract.Rows.Count

        ' With no rows the whole handler does nothing, showing no message, unlike the edit
        ' handler.
        If (rcnt > 0) Then
            i = -1
            For j = 0 To dgeditreuseract.Rows.Count - 1
                If (dgeditreuseract.Rows(j).Selected = True) Then
                    i = j

                    Exit For
                End If
            Next
            If (i = -1) Then
                MsgBox("Please select a row to delete", 64, "delete author profile")
                Return
            End If

            ' Style 4 shows Yes/No buttons; answering No cancels before the reassignment dialog
            ' opens.
            If (MsgBox("Do you want to delete the Author?", 4, "delete author profile") = vbNo) Then
                Return
            End If

            strauthid = dgeditreuseract.Rows(j).Cells(0).Tag

            Dim result() As String = Split(strauthid, "#")

            strauthid = result(0)


            ' Shown modally, so execution waits here; afterwards the shared gstrauthid is read as
            ' the dialog's outcome.
            Dim frmobj As frmauthorlist1 = New frmauthorlist1(strauthid)

            frmobj.ShowDialog()


            ' Deletion continues only when gstrauthid is non-empty; delete_authorprofile expects
            ' it in id#type form and splits it.
            If (gstrauthid = "") Then
                MsgBox("Cannot delete, author information not assigned other author/admin", 64, "delete author profile")
                Return
            End If


            ' Rescans for the selected row rather than reusing i, reading the email and id afresh
            ' before the request.
            For j = 0 To dgeditreuseract.Rows.Count - 1
                If (dgeditreuseract.Rows(j).Selected = True) Then
                    Dim indexNumber As Integer
                    indexNumber = dgeditreuseract.CurrentRow.Index
                    i = j
                    strauthemailid = dgeditreuseract.Rows(j).Cells(2).Value

                    strauthid = dgeditreuseract.Rows(j).Cells(0).Tag

                    Dim result1() As String = Split(strauthid, "#")

                    ' The round trip through CInt normalises the id text, for example "007"
                    ' becomes "7"; a non-numeric id throws here, outside any Try in this handler.
                    strauthid = CStr(CInt(result1(0)))

                    ' Cleared before each request so a True left from an earlier deletion cannot
                    ' remove this row.
                    blnauthdeleted = False

                    delete_authorprofile(strauthemailid, strauthid)

                    If blnauthdeleted Then
                        ' The row is removed only on confirmed deletion; any other server reply
                        ' leaves the grid unchanged.
                        dgeditreuseract.Rows.Remove(dgeditreuseract.Rows(j))
                    End If

                    Exit For
                End If

            Next

        End If

    End Sub

    Private Sub delete_authorprofile(stremailid As String, strauthid1 As String)
        Dim opcode As String

        Dim result() As String
        Dim struserorexam As String
        struserorexam = ""

        ' gstrauthid arrives as id#type; the type goes into the request's type field and the
        ' global is overwritten with the bare id, so after this call it no longer carries the type
        ' part.
        result = Split(gstrauthid, "#")
        struserorexam = result(1)
        gstrauthid = result(0)
        
        ' Opcode 24 is the operation sent to AuthorCandOperations.php for reassign-and-delete.
        opcode = "24"
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ' Sets the protocols for every later connection in the process, not just this
                ' request, to TLS 1.2 or 1.1.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11
                Dim byteStream As IO.Stream = Nothing
                Dim mySP As Uri = New Uri(gserverurl & "/AuthorCandOperations.php")
                Dim myHttp As HttpWebRequest = DirectCast(HttpWebRequest.Create(mySP), HttpWebRequest)
                Dim myParameters As String = ""


                ' The emails are percent-encoded, so characters such as + are not misread in the
                ' form body; the ids and global values are sent as they are.
                myParameters = "&op=" & opcode & "&candidateid=" & gstrcandid & "&oldauthemail=" & Uri.EscapeDataString(stremailid) & "&oldauthid=" & strauthid1 & "&newauthemail=" & _
                    Uri.EscapeDataString(gstrauthemailid) & "&newauthid=" & gstrauthid & "&type=" & struserorexam & "&as=" & gstrmode


                Dim encoding As New System.Text.UTF8Encoding()

                Dim data As Byte() = encoding.GetBytes(myParameters)
                myHttp.Method = "POST"
                myHttp.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As IO.Stream = Nothing
                Dim myWebResponse As WebResponse = Nothing
                Dim Reader As IO.StreamReader = Nothing
                Try
                    newStream = myHttp.GetRequestStream()
                    newStream.Write(data, 0, data.Length)
                    newStream.Close()
                    newStream = Nothing
                    ' GetResponse throws for HTTP error statuses; the Finally releases the
                    ' streams, then the outer Catch shows the message.
                    myWebResponse = myHttp.GetResponse()
                    newStream = myWebResponse.GetResponseStream()
                    Reader = New IO.StreamReader(newStream)

                    Dim strresult As String = Reader.ReadToEnd()
                    ' Reply codes: 0 author not found, 1 reassignment failed, 2 deletion failed, 5
                    ' success; any other reply is ignored silently and blnauthdeleted stays False.
                    If (strresult = "0") Then
                        MsgBox("Author not found", 64, "delete author profile")
                    ElseIf (strresult = "1") Then
                        MsgBox("Could not reassign author", 64, "delete author profile")
                    ElseIf (strresult = "2") Then
                        MsgBox("could not delete the author", 64, "delete author profile")

                    ElseIf (strresult = "5") Then
                        blnauthdeleted = True
                        MsgBox("Reassigned and deleted", 64, "delete author profile")

                    End If

                Finally
                    ' Closes whichever of the reader, stream and response were opened, on every
                    ' exit path from the inner Try.
                    If Reader IsNot Nothing Then Reader.Close()
                    If newStream IsNot Nothing Then newStream.Close()
                    If myWebResponse IsNot Nothing Then myWebResponse.Close()
                End Try
            Else
                MsgBox("You need internet connection to use this feature", 64, "No internet connection")
                Return

            End If

        Catch ex As Exception
            MsgBox("could not delete the author: " & ex.Message, 64, "delete author profile")
        End Try
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a user-initiated close opens frmaddexam; closes for other reasons, such as application
    ''' shutdown, just let the form close.
    ''' </summary>
    Private Sub frmeditdeleteauthor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim add_cand As frmaddexam = New frmaddexam
                add_cand.Show()
                Me.Dispose()
        End Select
    End Sub

    Private Sub frmeditdeleteauthor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid is filled before the form is resized to its fixed 636 by 382 size.
        fetch_authordetails_from_server()
        Me.Size = New System.Drawing.Size(636, 382)
    End Sub

    Private Sub fetch_authordetails_from_server()
        Dim opcode As String
        ' Opcode 2 on AuthorOperations.php asks whether this candidate has author records.
        opcode = "2"

        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11
                Dim byteStream As IO.Stream = Nothing
                Dim mySP As Uri = New Uri(gserverurl & "/AuthorOperations.php")
                Dim myHttp As HttpWebRequest = DirectCast(HttpWebRequest.Create(mySP), HttpWebRequest)
                Dim myParameters As String = ""


                ' Only the operation code and the global candidate id are posted.
                myParameters = "&op=" & opcode & "&candidateid=" & gstrcandid

                Dim encoding As New System.Text.UTF8Encoding()

                Dim data As Byte() = encoding.GetBytes(myParameters)
                myHttp.Method = "POST"
                myHttp.ContentType = "application/x-www-form-urlencoded"
                Dim newStream As IO.Stream = myHttp.GetRequestStream()
                newStream.Write(data, 0, data.Length)
                newStream.Close()
                Dim myWebResponse As WebResponse = myHttp.GetResponse()
                newStream = myWebResponse.GetResponseStream()
                Dim Reader As New IO.StreamReader(newStream)

                Dim strresult As String = Reader.ReadToEnd()
                ' Reply 1 means no records; reply 2 means the XML list is ready to download;
                ' anything else leaves the grid untouched and shows no message.
                If (strresult = "1") Then
                    MsgBox("No record found", 64, "author profile")
                ElseIf (strresult = "2") Then
                    ' Called inside this Try, so an XML parse error or a non-numeric author id in
                    ' the file is reported by the Catch below.
                    proctoread_authordetfrom_xmlfile()

                End If

                ' These closes run only on success; after an exception the objects are not closed
                ' here.
                Reader.Close()
                newStream.Close()
                myWebResponse.Close()
            Else
                MsgBox("You need internet connection to use this feature", 64, "No internet connection")
                Return

            End If

        Catch ex As Exception
            MsgBox("Could not load author profiles: " & ex.Message, 64, "author profile")
        End Try

    End Sub
    Private Sub proctoread_authordetfrom_xmlfile()

        Dim strurltodload, struname, downloadfilepath As String
        strurltodload = ""
        struname = ""
        downloadfilepath = ""

        Dim strauthfname, strauthlname, strauthemailid As String
        Dim intauthid As Integer
        Dim strpass, strexaminer As String

        Dim i As Integer = 0

        ' The file is served from a per-candidate folder named "User" plus the candidate id;
        ' candidate 12 gives .../User12/AuthorDetails.xml.
        struname = "User" & gstrcandid

        strurltodload = gserverurl & "/" & struname & "/AuthorDetails.xml"
        downloadfilepath = App_path() & "\AuthorDetails.xml"
        ' Any earlier copy is deleted first because GetFile opens the file with OpenOrCreate,
        ' which does not truncate; a shorter new download would otherwise keep the old file's
        ' trailing bytes.
        If checkfor_fileexists(downloadfilepath) = True Then
            procto_delete_file(downloadfilepath)
        End If

        If NetworkInterface.GetIsNetworkAvailable Then
            If GetFile(strurltodload, downloadfilepath) Then


                ' The grid is cleared only after a successful download, so on failure the existing
                ' rows stay; clearing also makes row indexes start at 0 to match i.
                dgeditreuseract.Rows.Clear()


                Dim xDoc As XmlDocument = New XmlDocument()
                xDoc.Load(downloadfilepath)
                Dim xNodes As XmlNodeList = xDoc.SelectNodes("Authors/AuthorDetails")

                For Each xN As XmlNode In xNodes
                    ' Children are read by position, not by name: id, first name, last name,
                    ' email, password, examiner; CInt throws if the id is not numeric.
                    intauthid = CInt(xN.ChildNodes.Item(0).InnerText)
                    strauthfname = xN.ChildNodes.Item(1).InnerText
                    strauthlname = xN.ChildNodes.Item(2).InnerText
                    strauthemailid = xN.ChildNodes.Item(3).InnerText
                    strpass = xN.ChildNodes.Item(4).InnerText
                    strexaminer = xN.ChildNodes.Item(5).InnerText
                    display_authordet_ongrid(i, strauthfname, strauthlname, strauthemailid, CStr(intauthid), strpass, strexaminer)
                    i = i + 1


                Next

            End If

        End If
    End Sub
    ''' <summary>
    ''' Returns False when the file is absent, since bln starts False.
    ''' </summary>
    Private Function checkfor_fileexists(strfname As String) As Boolean
        Dim bln As Boolean
        If File.Exists(strfname) = True Then
            bln = True
        End If
        Return bln
    End Function
    Private Sub procto_delete_file(strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If

    End Sub
    ''' <summary>
    ''' Streams the body at the URL in filename into the local path newFile and returns True; any
    ''' exception, including an HTTP error status, returns False.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11
        Dim httpReq As HttpWebRequest
        Dim httpResp As HttpWebResponse = Nothing
        Dim httpStream As IO.Stream = Nothing
        Dim writeStream As IO.FileStream = Nothing
        httpReq = DirectCast(WebRequest.Create(filename), HttpWebRequest)

        Try
            httpResp = DirectCast(httpReq.GetResponse(), HttpWebResponse)
            httpStream = httpResp.GetResponseStream()
            ' The VB upper bound gives 1,000,001 bytes; the loop reads chunks of up to that size
            ' until Read returns 0 at the end of the stream.
            Dim buffer(1000000) As Byte
            Dim bytesRead As Integer = buffer.Length
            Dim count As Integer = 0
            ' OpenOrCreate writes over an existing file from its start without truncating it.
            writeStream = New IO.FileStream(newFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            While bytesRead > 0
                bytesRead = httpStream.Read(buffer, 0, buffer.Length)
                If bytesRead = 0 Then
                    Exit While
                End If
                writeStream.Write(buffer, 0, bytesRead)
                count += bytesRead
            End While

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Finally closes the file even after Return True has been chosen, so the download is
            ' flushed before the caller loads it.
            If writeStream IsNot Nothing Then writeStream.Close()
            If httpStream IsNot Nothing Then httpStream.Close()
            If httpResp IsNot Nothing Then httpResp.Close()
        End Try

    End Function

    Private Sub display_authordet_ongrid(i As Integer, strauthfname As String, strauthlname As String, strauthemailid As String, strauthid As String, strpass As String, strexaminer As String)

        ' Relies on the grid having been cleared and rows being added in order, so the new row has
        ' index i.
        dgeditreuseract.Rows.Add()

        ' The visible first column is a 1-based serial number, so i = 0 shows 1; the real author
        ' id is kept only in the Tag.
        dgeditreuseract.Rows(i).Cells(0).Value = i + 1

        dgeditreuseract.Rows(i).Cells(0).Tag = strauthid & "#" & strexaminer

        dgeditreuseract.Rows(i).Cells(1).Value = strauthfname

        dgeditreuseract.Rows(i).Cells(1).Tag = strauthlname
        dgeditreuseract.Rows(i).Cells(2).Value = strauthemailid
        dgeditreuseract.Rows(i).Cells(2).Tag = strpass

    End Sub

End Class

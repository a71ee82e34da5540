Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text
Imports System.Text.RegularExpressions
' What the content screens (frmaddlessons, frmreviewnotes, frmviewnotes, frmcreatecontentmodule) share: the calls to
' AuthorCreatedbNotes.php, the level lists, the notes CSVs the server writes for the export, and the content files
' kept under User<id>_NotesFiles/<type>/ (HTTP to read, FTP to write and delete).
Module modnotes
    Public Function functoret_notesfolder() As String
        If gstrmode = "1" Then
            Return "User" & gstrcandid & "_NotesFiles"
        End If
        Return "User" & gstradminid & "_NotesFiles"
    End Function

    ''' <summary>
    ''' Posts op, the admin id and the given name/value pairs to AuthorCreatedbNotes.php and returns the reply; "" when
    ''' there is no network or the call fails.
    ''' </summary>
    Public Function functo_postnotes(ByVal strop As String, ByVal ParamArray strfields() As String) As String
        Dim strpost As String
        If gstrmode = "1" Then
            strpost = "&op=" & strop & "&adminid=" & gstrcandid & "&as=" & gstrmode
        Else
            strpost = "&op=" & strop & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & gstrmode
        End If
        For k As Integer = 0 To UBound(strfields) - 1 Step 2
            strpost = strpost & "&" & strfields(k) & "=" & Uri.EscapeDataString(strfields(k + 1))
        Next
        Try
            If NetworkInterface.GetIsNetworkAvailable() = False Then
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return ""
            End If
            Return functoret_serverreply("AuthorCreatedbNotes.php", strpost)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Fills a level combo with the names of op 6/7/8 (L1, L2 of a Level1, L3 of a Level2) and shows "[SELECT]".
    ''' </summary>
    Public Sub fill_levelcombo(ByVal cbolevel As ComboBox, ByVal strtype As String, Optional ByVal strl1id As String = "0", Optional ByVal strl2id As String = "0")
        cbolevel.Items.Clear()
        Dim strreply As String = ""
        If strtype = "L1" Then
            strreply = functo_postnotes("6", "Type", strtype)
        ElseIf strl1id <> "0" And (strtype = "L2" Or strl2id <> "0") Then
            strreply = functo_postnotes(If(strtype = "L2", "7", "8"), "Type", strtype, "L1Id", strl1id, "L2Id", strl2id)
        End If
        If strreply <> "" And strreply <> "0" Then
            Dim words() As String = Split(strreply, "#")
            If UBound(words) > 0 Then
                For knt As Integer = 0 To UBound(words) - 1
                    cbolevel.Items.Add(words(knt))
                Next
            Else
                cbolevel.Items.Add(words(0))
            End If
        End If
        cbolevel.Text = "[SELECT]"
    End Sub

    ''' <summary>
    ''' Id of a level name (op 5); "0" when nothing is selected or the name is not found.
    ''' </summary>
    Public Function functoret_levelid(ByVal cbolevel As ComboBox, ByVal strtype As String) As String
        If cbolevel.SelectedIndex = -1 Then
            Return "0"
        End If
        Dim strreply As String = functo_postnotes("5", "Name", cbolevel.Text, "Type", strtype)
        Return If(strreply = "", "0", strreply)
    End Function

    ''' <summary>
    ''' The content of a Level1, from the Notes.csv and NotesCategories.csv that op 22 writes for the export: SrNo, Title,
    ''' Notes, Type, L1, L2, L3, plus Level2Name and Level3Name ("NA" for content with no such level).
    ''' </summary>
    Public Function functo_fetch_notes(ByVal strl1id As String) As DataTable
        Dim dtnotes As New DataTable
        Dim strlevelnames As New Dictionary(Of String, String)
        Dim strreply As String = functo_postnotes("22", "L1Id", strl1id)
        If strreply <> "" And strreply <> "0" Then
            If functo_getnotesfile("NotesCategories.csv", App_path() & "/NotesCategories.csv") Then
                For Each row As DataRow In get_datafrom_csv(App_path() & "/NotesCategories.csv").Rows
                    strlevelnames(Convert.ToString(row("SrNo"))) = Convert.ToString(row("Name"))
                Next
            End If
            If functo_getnotesfile("Notes.csv", App_path() & "/Notes.csv") Then
                dtnotes = get_datafrom_csv(App_path() & "/Notes.csv")
            End If
            File.Delete(App_path() & "/NotesCategories.csv")
            File.Delete(App_path() & "/Notes.csv")
        End If
        dtnotes.Columns.Add("Level2Name")
        dtnotes.Columns.Add("Level3Name")
        For Each row As DataRow In dtnotes.Rows
            row("Level2Name") = If(strlevelnames.ContainsKey(Convert.ToString(row("L2"))), strlevelnames(Convert.ToString(row("L2"))), "NA")
            row("Level3Name") = If(strlevelnames.ContainsKey(Convert.ToString(row("L3"))), strlevelnames(Convert.ToString(row("L3"))), "NA")
        Next
        Return dtnotes
    End Function

    Private Function get_datafrom_csv(ByVal sfilepath As String) As DataTable
        Dim dtcsv As New DataTable
        Dim strfolder As String = Path.GetDirectoryName(Path.GetFullPath(sfilepath))
        Dim strcon As String = "Provider=Microsoft.jet.OLEDB.4.0;Data Source=""" & strfolder & "\"";Extended Properties=""text;HDR=YES;FMT=Delimited"""
        Dim da As New OleDb.OleDbDataAdapter("Select * FROM [" & Path.GetFileName(sfilepath) & "]", strcon)
        da.Fill(dtcsv)
        da.Dispose()
        Return dtcsv
    End Function

    ''' <summary>
    ''' Downloads gserverurl/User&lt;id&gt;_NotesFiles/&lt;strrelpath&gt; by HTTP into strlocalfile; False when it cannot be had.
    ''' </summary>
    Public Function functo_getnotesfile(ByVal strrelpath As String, ByVal strlocalfile As String) As Boolean
        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Dim req As HttpWebRequest = CType(WebRequest.Create(gserverurl & "/" & functoret_notesfolder() & "/" & strrelpath), HttpWebRequest)
            Using resp As WebResponse = req.GetResponse(), fs As New FileStream(strlocalfile, FileMode.Create, FileAccess.Write)
                resp.GetResponseStream().CopyTo(fs)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs an FTP request on &lt;ftp base&gt;/User&lt;id&gt;_NotesFiles/&lt;strrelpath&gt;: UploadFile (strlocalfile is sent),
    ''' DeleteFile or GetFileSize. False when it fails; "not logged in" reopens frmftplogin up to three times.
    ''' </summary>
    Public Function functo_ftpnotesfile(ByVal strrelpath As String, ByVal strmethod As String, Optional ByVal strlocalfile As String = "") As Boolean
        Dim intretry As Integer = 0
        checkfor_ftploginfile()
        While True
            Try
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Dim req As FtpWebRequest = CType(WebRequest.Create(functoretfinalftppath() & "/" & functoret_notesfolder() & "/" & strrelpath), FtpWebRequest)
                req.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)
                req.Method = strmethod
                If strmethod = WebRequestMethods.Ftp.UploadFile Then
                    Dim bytfile As Byte() = File.ReadAllBytes(strlocalfile)
                    Using reqstream As Stream = req.GetRequestStream()
                        reqstream.Write(bytfile, 0, bytfile.Length)
                    End Using
                End If
                req.GetResponse().Close()
                Return True
            Catch ex As WebException
                Dim resp As FtpWebResponse = TryCast(ex.Response, FtpWebResponse)
                If resp Is Nothing OrElse resp.StatusCode <> FtpStatusCode.NotLoggedIn Then
                    Return False
                End If
                If intretry >= 3 Or gblnftplogincancel Then
                    MsgBox("Login failed or canceled", MsgBoxStyle.Information, "FTP login failure")
                    gblnftplogincancel = False
                    Return False
                End If
                Dim objlogin As New frmftplogin
                objlogin.ShowDialog()
                intretry = intretry + 1
            End Try
        End While
        Return False
    End Function

    ''' <summary>
    ''' Checks the content typed or browsed on a content screen: title, and the text (TEXT), the address (URL) or the file
    ''' of any other type. blnnewfile is False when the file is the one already on the server.
    ''' </summary>
    Public Function validate_notes(ByVal txttitle As TextBox, ByVal strtype As String, ByVal txtnotes As TextBox, ByVal blnnewfile As Boolean) As Boolean
        If Trim(txttitle.Text) = "" Or Len(txttitle.Text) > 50 Or validate_imagefile(txttitle.Text & ".txt") = False Then
            MsgBox("Enter valid content title, up to 50 alphanumeric characters, space, hyphen and underscore", MsgBoxStyle.Information, "Content")
            txttitle.Focus()
            Return False
        End If
        If Trim(txtnotes.Text) = "" Then
            MsgBox(If(strtype = "URL", "Please enter the URL", If(strtype = "TEXT", "Please enter the content text", "Please browse the content file")), MsgBoxStyle.Information, "Content")
            txtnotes.Focus()
            Return False
        End If
        If strtype <> "TEXT" And strtype <> "URL" And blnnewfile Then
            If File.Exists(txtnotes.Text) = False Then
                MsgBox("Please browse the content file", MsgBoxStyle.Information, "Content")
                Return False
            End If
            If validate_imagefile(Path.GetFileName(txtnotes.Text)) = False Then
                MsgBox("Enter valid file name, alphanumeric character, space, hyphen and underscore allowed", MsgBoxStyle.Information, "Content")
                Return False
            End If
            If checkfor_filesize(txtnotes.Text) = False Then
                MsgBox("File size cannot be more than 20 MB", MsgBoxStyle.Information, "Content")
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' The local file of a content item: TEXT content is written to &lt;title&gt;.txt in the temporary folder, any
    ''' other type is the browsed file.
    ''' </summary>
    Public Function functoret_notesfile(ByVal strtitle As String, ByVal strtype As String, ByVal strnotes As String) As String
        If strtype = "TEXT" Then
            File.WriteAllText(Path.GetTempPath() & strtitle & ".txt", strnotes)
            Return Path.GetTempPath() & strtitle & ".txt"
        End If
        Return strnotes
    End Function

    ''' <summary>
    ''' Puts a content file on the server under &lt;type&gt;/, and for HTML the images its IMG tags name by a relative
    ''' path (the export fetches them from the same folder).
    ''' </summary>
    Public Function functo_uploadnotes(ByVal strfile As String, ByVal strtype As String) As Boolean
        If functo_ftpnotesfile(strtype & "/" & Path.GetFileName(strfile), WebRequestMethods.Ftp.UploadFile, strfile) = False Then
            Return False
        End If
        If strtype = "HTML" Then
            For Each imgmatch As Match In Regex.Matches(File.ReadAllText(strfile), "<img[^>]+src\s*=\s*[""']?([^""' >]+)", RegexOptions.IgnoreCase)
                Dim strimg As String = Path.Combine(Path.GetDirectoryName(strfile), imgmatch.Groups(1).Value)
                If imgmatch.Groups(1).Value.Contains(":") = False AndAlso File.Exists(strimg) Then
                    functo_ftpnotesfile(strtype & "/" & imgmatch.Groups(1).Value, WebRequestMethods.Ftp.UploadFile, strimg)
                End If
            Next
        End If
        Return True
    End Function
End Module

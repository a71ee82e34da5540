Imports System.IO
Imports System.Net
Imports System.Data.OleDb
Imports System.IO.Compression
Imports ExamModuleandTestEngine.ModCreateFolder
Imports Syncfusion.Licensing
Partial Public Class frmauthoraddeditques
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Posts a new group name for the current account to AuthorCandOperations.php with op code 9.
    ''' The reply is read, but no branch acts on it, and any exception is caught and dropped, so the
    ''' caller never learns whether the server stored the group.
    ''' </summary>
    Friend Sub save_groupdetails_toserver(strgrpname As String)

        ' In mode "1" the shared gstradminid itself is overwritten with "0", not just the posted
        ' copy, so any code that reads gstradminid after this call also sees "0".
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        ' Trimming runs after the mode override, so a padded id read elsewhere is posted without
        ' spaces.
        gstradminid = Trim(gstradminid)

        Dim strpostdata As String
        Dim strreturnmsg As String
        Dim strmessage As String
        Dim struploadcode As String = "9"
        Try
            ' GetIsNetworkAvailable only reports that some network interface is up. An unreachable
            ' server still passes this test and then fails in GetRequestStream or GetResponse,
            ' where the Catch below takes the exception silently.
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                'added for tls 1.2
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                Dim request As Net.HttpWebRequest
                Dim response As Net.WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim data As Byte()
                Dim dataStream As Stream = Nothing
                Dim responseFromServer As String

                Dim finalsrting As String

                ' gserverurl is joined straight onto the script name, so it must hold scheme and
                ' host. A malformed value makes the Uri constructor throw, and the Catch swallows
                ' that too.
                address = New Uri(gserverurl & "/AuthorCandOperations.php")

                ' Create the web request  
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim strdata1 As String
                strdata1 = ""
                ' Example: candidate 12, group "A", mode "2", admin "5" gives the body
                ' "&op=9&candidateid=12&groupname=A&as=2&adminid=5". The leading "&" only adds an
                ' empty pair, and the group name is inserted as it stands.
                strdata1 = "&op=" & struploadcode & "&candidateid=" & gstrcandid _
                    & "&groupname=" & strgrpname _
                    & "&as=" & gstrmode & "&adminid=" & gstradminid

                ' data.Length is the UTF-8 byte count, which is what Write needs, so names with
                ' non-ASCII letters are sent whole.
                data = System.Text.Encoding.UTF8.GetBytes(strdata1)

                ' Set type to POST  
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                ' Get the request stream.  
                dataStream = request.GetRequestStream()

                ' Write the data to the request stream.  
                dataStream.Write(data, 0, data.Length)

                ' Close the Stream object.  
                dataStream.Close()

                ' Get the response.  
                response = request.GetResponse()
                ' Get the stream containing content returned by the server.  
                dataStream = response.GetResponseStream()

                ' Open the stream using a StreamReader for easy access.  
                Dim reader1 As New StreamReader(dataStream)
                ' Read the content.  
                responseFromServer = reader1.ReadToEnd()
                'disply 1-successfull insertion 2-failed
                If responseFromServer = "1" Then
                    'successfully added
                ElseIf responseFromServer = "2" Then
                    'failed
                ElseIf responseFromServer = "3" Then
                    'failed
                End If


                ' Clean up the streams.  
                reader1.Close()
                ' These closes run only when the whole exchange succeeds. An exception jumps
                ' straight to the Catch without reaching them.
                dataStream.Close()
                response.Close()
            Else
                ' Exit Sub only reaches End Sub. The message box is the only sign the caller gets
                ' that nothing was sent.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Posts a section under a group to AuthorOpScript.php with op code 1. The same number means a
    ''' candidate add on AuthorCandOperations.php, so an op code has meaning only together with the
    ''' script it is sent to.
    ''' </summary>
    Private Sub save_sectiondetails_toserver(strsecname As String, strgrpname As String)

        ' Same override of the shared admin id as in save_groupdetails_toserver.
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        ' Only the group name is trimmed. The section name is posted exactly as passed.
        strgrpname = Trim(strgrpname)
        gstradminid = Trim(gstradminid)

        Dim strpostdata As String
        Dim strreturnmsg As String
        Dim strmessage As String
        Dim struploadcode As String = "1"
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                'added for tls 1.2
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                Dim request As Net.HttpWebRequest
                Dim response As Net.WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim data As Byte()
                Dim dataStream As Stream = Nothing
                Dim responseFromServer As String

                Dim finalsrting As String

                ' Section and subsection saves go to AuthorOpScript.php, while group and candidate
                ' saves go to AuthorCandOperations.php.
                address = New Uri(gserverurl & "/AuthorOpScript.php")

                ' Create the web request  
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim strdata1 As String
                strdata1 = ""
                ' Example: group "X", section "B", mode "1" gives
                ' "&op=1&candidateid=...&groupname=X&sectionname=B&as=1&adminid=0", because mode
                ' "1" forced the admin id to "0" above.
                strdata1 = "&op=" & struploadcode & "&candidateid=" & gstrcandid _
                    & "&groupname=" & strgrpname _
                    & "&sectionname=" & strsecname _
                    & "&as=" & gstrmode & "&adminid=" & gstradminid

                data = System.Text.Encoding.UTF8.GetBytes(strdata1)

                ' Set type to POST  
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                ' Get the request stream.  
                dataStream = request.GetRequestStream()

                ' Write the data to the request stream.  
                dataStream.Write(data, 0, data.Length)

                ' Close the Stream object.  
                dataStream.Close()

                ' Get the response.  
                response = request.GetResponse()
                ' Get the stream containing content returned by the server.  
                dataStream = response.GetResponseStream()

                ' Open the stream using a StreamReader for easy access.  
                Dim reader1 As New StreamReader(dataStream)
                ' Read the content.  
                responseFromServer = reader1.ReadToEnd()
                ' Clean up the streams before the reply's Exit Sub.  
                reader1.Close()
                ' The streams are closed before the reply is checked because each branch below
                ' leaves with Exit Sub. A reply other than "1", "2" or "3" falls through to the
                ' same end.
                dataStream.Close()
                response.Close()
                'disply 1-successfull insertion 2-failed
                If responseFromServer = "1" Then
                    'successfully added
                    Exit Sub
                ElseIf responseFromServer = "2" Then
                    'failed
                    Exit Sub
                ElseIf responseFromServer = "3" Then
                    'failed
                    Exit Sub
                End If

            Else
                ' Exit Sub only skips to End Sub; no status is handed back.
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Posts a subsection under a group and section with op code 2. The body adds subsectionname
    ''' after adminid, and otherwise the request is built and sent as in
    ''' save_sectiondetails_toserver.
    ''' </summary>
    Private Sub save_subsectiondetails_toserver(strsubsec As String, strgrpname As String, strsecname As String)

        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        ' As with sections, only the group name is trimmed. The section and subsection names go
        ' out unchanged.
        strgrpname = Trim(strgrpname)

        gstradminid = Trim(gstradminid)
        Dim strpostdata As String
        Dim strreturnmsg As String
        Dim strmessage As String
        Dim struploadcode As String = "2"
        Try
            If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                'added for tls 1.2
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                Dim request As Net.HttpWebRequest
                Dim response As Net.WebResponse = Nothing
                Dim reader As StreamReader
                Dim address As Uri
                Dim data As Byte()
                Dim dataStream As Stream = Nothing
                Dim responseFromServer As String

                Dim finalsrting As String

                address = New Uri(gserverurl & "/AuthorOpScript.php")

                ' Create the web request  
                request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                Dim strdata1 As String
                strdata1 = ""
                ' Example: subsection "S1" under group "X", section "B" ends the body with
                ' "&adminid=...&subsectionname=S1", after the same fields the section save sends.
                strdata1 = "&op=" & struploadcode & "&candidateid=" & gstrcandid _
                    & "&groupname=" & strgrpname _
                    & "&sectionname=" & strsecname _
                    & "&as=" & gstrmode & "&adminid=" & gstradminid & "&subsectionname=" & strsubsec

                data = System.Text.Encoding.UTF8.GetBytes(strdata1)

                ' Set type to POST  
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                ' Get the request stream.  
                dataStream = request.GetRequestStream()

                ' Write the data to the request stream.  
                dataStream.Write(data, 0, data.Length)

                ' Close the Stream object.  
                dataStream.Close()

                ' Get the response.  
                response = request.GetResponse()
                ' Get the stream containing content returned by the server.  
                dataStream = response.GetResponseStream()

                ' Open the stream using a StreamReader for easy access.  
                Dim reader1 As New StreamReader(dataStream)
                ' Read the content.  
                responseFromServer = reader1.ReadToEnd()
                ' Clean up the streams before the reply's Exit Sub.  
                reader1.Close()
                dataStream.Close()
                ' Closed before the reply check, since every matching reply leaves with Exit Sub.
                response.Close()
                'disply 1-successfull insertion 2-failed
                If responseFromServer = "1" Then
                    'successfully added
                    Exit Sub
                ElseIf responseFromServer = "2" Then
                    'failed
                    Exit Sub
                ElseIf responseFromServer = "3" Then
                    'failed
                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds one candidate on the server. It first uploads the profile picture by FTP when one is
    ''' named, then posts the candidate fields with op code 1 to AuthorCandOperations.php, but only
    ''' if the upload step left strexmessage empty.
    ''' </summary>
    Friend Sub save_candidatedetailsto_server(strcandname As String, strcandemailid As String, strcandpasswd As String, strcanduserid As String, strcandprofpic As String)

        Dim struserid As String
        struserid = strcanduserid
        Dim strprofpic As String
        strprofpic = strcandprofpic
        ' "NA" marks a candidate with no picture. Any other value is taken as a file name that
        ' proctoupload_candprofpic reads from the local import_candidates folder.
        If strcandprofpic <> "NA" Then
            proctoupload_candprofpic(strprofpic)
        End If
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strUploadcode As String = "1"
        ' proctoupload_candprofpic leaves strexmessage empty after a successful upload and sets it
        ' to the exception text after a failed one. A failed picture upload therefore stops the
        ' candidate post and ends in the FTP message at the bottom.
        If strexmessage = "" Then
            Try
                Dim strpostdata As String
                Dim strreturnmsg As String
                Dim strmessage As String

                If (System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()) Then
                    'added for tls 1.2
                    System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                    Dim request As Net.HttpWebRequest
                    Dim response As Net.WebResponse = Nothing
                    Dim reader As StreamReader
                    Dim address As Uri
                    Dim data As Byte()
                    Dim dataStream As Stream = Nothing
                    Dim responseFromServer As String

                    Dim finalsrting As String

                    address = New Uri(gserverurl & "/AuthorCandOperations.php")

                    ' Create the web request  
                    request = DirectCast(WebRequest.Create(address), HttpWebRequest)

                    Dim strdata1 As String
                    strdata1 = ""
                    ' The text fields go through Uri.EscapeDataString, so a name like "A & B" is
                    ' sent as "A%20%26%20B" and cannot start a new field. The candidate id, mode
                    ' and admin id are appended unescaped.
                    strdata1 = "&op=" & strUploadcode & "&candidateid=" & gstrcandid _
                        & "&candname=" & Uri.EscapeDataString(strcandname) _
                        & "&candemailid=" & Uri.EscapeDataString(strcandemailid) _
                        & "&candpasswd=" & Uri.EscapeDataString(strcandpasswd) _
                        & "&as=" & gstrmode _
                        & "&adminid=" & gstradminid _
                        & "&userid=" & Uri.EscapeDataString(struserid) _
                        & "&candprofpic=" & Uri.EscapeDataString(strprofpic)

                    ' Escaped text is plain ASCII, so the UTF-8 bytes here match the characters
                    ' one to one.
                    data = System.Text.Encoding.UTF8.GetBytes(strdata1)

                    ' Set type to POST  
                    request.Method = "POST"
                    request.ContentType = "application/x-www-form-urlencoded"

                    ' Get the request stream.  
                    dataStream = request.GetRequestStream()

                    ' Write the data to the request stream.  
                    dataStream.Write(data, 0, data.Length)

                    ' Close the Stream object.  
                    dataStream.Close()

                    ' Get the response.  
                    response = request.GetResponse()
                    ' Get the stream containing content returned by the server.  
                    dataStream = response.GetResponseStream()

                    ' Open the stream using a StreamReader for easy access.  
                    Dim reader1 As New StreamReader(dataStream)
                    ' Read the content.  
                    responseFromServer = reader1.ReadToEnd()
                    'disply 1-successfull insertion 2-failed
                    If responseFromServer = "1" Then
                        'successfully added
                    ElseIf responseFromServer = "2" Then
                        'failed
                        MsgBox("Candidate " & strcandemailid & " is not added", MsgBoxStyle.Information, "Add candidate")
                    ElseIf responseFromServer = "3" Then
                        'failed
                        MsgBox("Candidate " & strcandemailid & " is not added", MsgBoxStyle.Information, "Add candidate")
                    ElseIf responseFromServer = "4" Then
                        'failed
                        MsgBox("Candidate " & strcandemailid & " is not added", MsgBoxStyle.Information, "Add candidate")
                    End If


                    ' Clean up the streams.  
                    reader1.Close()
                    ' Replies "2", "3" and "4" all show the same "not added" message. A reply of
                    ' "1" or any other text passes with no message.
                    dataStream.Close()
                    response.Close()
                Else
                    MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                    Exit Sub
                End If
            Catch ex As Exception
                ' Unlike the group and section saves, a failure here is shown to the author as the
                ' exception text.
                MsgBox(ex.Message)
            End Try

        Else
            ' Reached when the picture upload left an error in strexmessage, so no candidate data
            ' was posted.
            MsgBox("Candidate is not added,check your ftp login credentials to upload picture", MsgBoxStyle.Information, "ftp login failure")
        End If

    End Sub

    ''' <summary>
    ''' Uploads one picture from the local import_candidates folder into a per-user folder on the
    ''' FTP server, retrying after a login dialog when the server answers NotLoggedIn. The outcome
    ''' is left in the shared strexmessage for save_candidatedetailsto_server to check.
    ''' </summary>
    Private Sub proctoupload_candprofpic(strprofpic As String)
        Dim strftpaddress As String
        ' The FTP base path comes from functoretfinalftppath once and is reused on every retry.
        strftpaddress = functoretfinalftppath()

        Dim strinitialftp As String
        Dim ftpRequest As System.Net.FtpWebRequest
        Dim struserid1 As String

        Dim counter As Integer
        counter = 0
        Dim login As Boolean
        login = False
        ' strexmessage is cleared before any attempt, so only this upload's result decides whether
        ' the caller goes on.
        strexmessage = ""
        checkfor_ftploginfile()
        ' Trace: on the first pass login is False, so no dialog shows. A NotLoggedIn failure with
        ' counter 0, 1 or 2 sets login True, and each repeat shows frmftplogin and adds 1 to
        ' counter before retrying. After the fourth failed attempt counter is 3 and the loop
        ' stops, so there are at most four uploads and three dialogs.
        Do

            If login = True Then
                Dim frmftplg As frmftplogin
                frmftplg = New frmftplogin()
                frmftplg.ShowDialog()
                login = False
                counter += 1
            End If
            Me.Cursor = Cursors.WaitCursor

            ' Mode "1" files the picture under "User" plus the candidate id and mode "2" under
            ' "User" plus the admin id. For example, admin id 7 and "photo.jpg" give
            ' ".../User7/photo.jpg".
            If gstrmode = "1" Then
                struserid1 = "User" & gstrcandid
            ElseIf gstrmode = "2" Then
                struserid1 = "User" & gstradminid
            End If
            ' The picture must already be in import_candidates; copyfilesfromfoldertoanotherfolder
            ' puts CSV-listed pictures there.
            strinitialftp = App_path() & "\import_candidates\" & strprofpic
            Try
                'added for tls 1.2
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                ftpRequest = DirectCast(System.Net.WebRequest.Create(strftpaddress & "/" & struserid1 & "/" & strprofpic), Net.FtpWebRequest)
                ' Credentials are read from gstrserusername and gstrserpasswd on every pass, so a
                ' retry uses whatever those hold after the login dialog closes.
                ftpRequest.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
                ftpRequest.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                Dim b() As Byte
                '' Copy the contents of the file to the request stream.
                b = File.ReadAllBytes(strinitialftp)
                Dim s As Stream = ftpRequest.GetRequestStream()
                s.Write(b, 0, b.Length)
                s.Close()
                s.Dispose()
                ' Cleared again on success, so a failure from an earlier pass of this loop does
                ' not block the candidate post.
                strexmessage = ""
                Me.Cursor = Cursors.Default
                Exit Do
            Catch ex As Exception
                strexmessage = ex.Message
                ' Only a WebException whose response is an FtpWebResponse with status NotLoggedIn
                ' leads to a retry. Any other error keeps login False, so the loop ends after that
                ' try with strexmessage set.
                If TypeOf ex Is WebException AndAlso TypeOf CType(ex, WebException).Response Is FtpWebResponse AndAlso CType(CType(ex, WebException).Response, FtpWebResponse).StatusCode = FtpStatusCode.NotLoggedIn Then
                    If counter < 3 Then
                        login = True
                    Else
                        MsgBox("Login failed or canceled", MsgBoxStyle.Information, "FTP login failure")
                        ' The failure text stays in strexmessage, so the caller also shows its own
                        ' FTP message and skips the post.
                        gblnftplogincancel = False
                        login = False
                        Me.Cursor = Cursors.Default
                        Exit Do
                    End If
                End If

            End Try
        Loop While login = True

    End Sub


    ''' <summary>
    ''' Lets the author pick an Excel or CSV file, copies it into App_path()\import_candidates and
    ''' returns its bare file name. Cancelling, picking the reserved sample name or refusing to
    ''' replace returns Nothing, because the function name is never assigned on those paths, and VB
    ''' compares Nothing equal to "".
    ''' </summary>
    Private Function opendialog() As String
        Dim fileopen As New OpenFileDialog()
        Dim filename1 As String
        Dim fullpathfilename As String
        Dim filenameonly As String
        filenameonly = ""
        Dim newfilenameandpath As String
        Dim extension As String
        ' The folder is created up front so the file copy and later picture reads have a target.
        If Not Directory.Exists(App_path() & "\import_candidates") Then
            Directory.CreateDirectory(App_path() & "\import_candidates")
        End If
        fileopen.Filter = "Excel File|*.xlsx;*.xls;*.csv"
        fileopen.DefaultExt = ".xls"
        fileopen.InitialDirectory = App_path()
        If fileopen.ShowDialog() = DialogResult.OK Then
            fullpathfilename = fileopen.FileName
            filenameonly = fileopen.FileName
            filenameonly = System.IO.Path.GetFileName(fullpathfilename)
            filename1 = System.IO.Path.GetFileName(fullpathfilename)
            extension = System.IO.Path.GetExtension(filenameonly)
            ' The sample file name is refused by exact, case-sensitive match, even when the file
            ' is not the sample itself.
            If filenameonly = "SampleCandExcelfile.xls" Then
                MsgBox("Cannot import, file with this name already exist give a different name")
                Exit Function
            Else
                newfilenameandpath = App_path() & "\import_candidates\" & filenameonly
                'check if the destination file is already exist, ask user, if the user press cancel exit from sub or 
                '' replace the file
                If fullpathfilename <> newfilenameandpath Then
                    ' The replace prompt only appears when the chosen file lies outside
                    ' import_candidates and a file of that name is already there.
                    If File.Exists(App_path() & "\import_candidates\" & filenameonly) Then
                        If MsgBox("File with this name already exist do you want to replace?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            copy_thefiles_toapppath(fullpathfilename, filename1)
                        Else
                            Exit Function
                        End If
                    Else
                        copy_thefiles_toapppath(fullpathfilename, filename1)
                    End If
                Else
                    ' Picking a file already inside import_candidates makes source and destination
                    ' equal, so the copy routine is called without any prompt.
                    copy_thefiles_toapppath(fullpathfilename, filename1)
                End If
            End If
        Else
            Exit Function
        End If
        ' The extension is compared case-sensitively, so a file ending in ".CSV" skips the picture
        ' copy.
        If extension = ".csv" Then
            copyfilesfromfoldertoanotherfolder(fullpathfilename)
        End If
        ' Only the name is returned. Callers find the copy by joining it with the
        ' import_candidates folder.
        opendialog = filenameonly

    End Function
    ''' <summary>
    ''' Reads the chosen CSV with the Jet text driver and copies each picture named in its
    ''' ProfilePic column from the CSV's own folder into import_candidates, where
    ''' proctoupload_candprofpic later reads it.
    ''' </summary>
    Private Sub copyfilesfromfoldertoanotherfolder(strfilepath As String)
        Dim dtimportdata As New DataTable
        Dim oldfilepath As String
        oldfilepath = strfilepath
        Dim intpos As Integer

        ' Example: "C:\data\cands.csv" has its last separator at position 8, so strfilepath
        ' becomes "C:\data", the folder the picture names are resolved against.
        intpos = InStrRev(strfilepath, Path.DirectorySeparatorChar)
        If intpos > 0 Then
            strfilepath = Mid$(strfilepath, 1, intpos - 1)
        End If
        Dim strimprofpic As String
        Dim fileName As String = Path.GetFullPath(oldfilepath)
        Dim shortFileName As String = Path.GetFileName(fileName)
        Dim directory As String = Path.GetDirectoryName(fileName)
        ' With the Jet text driver the folder is the data source and the file name is the table.
        ' HDR=YES makes the first line the column names, so the file needs a "ProfilePic" header
        ' or the row lookup below throws.
        Dim constr As String = "Provider=Microsoft.jet.OLEDB.4.0;Data Source=""" & directory & "\"";Extended Properties=""text;HDR=YES;FMT=Delimited"""
        ' Closing brackets are doubled so the name stays one identifier. For example, "a]b.csv"
        ' becomes "[a]]b.csv]".
        Dim query As String = "SELECT * FROM [" & shortFileName.Replace("]", "]]") & "]"
        Dim adp As New System.Data.OleDb.OleDbDataAdapter(query, constr)
        adp.Fill(dtimportdata)
        adp.Dispose()

        For Each item1 As DataRow In dtimportdata.Rows
            ' Empty or DBNull cells both become "" and are skipped.
            strimprofpic = IIf(IsDBNull(item1("ProfilePic")), "", item1("ProfilePic"))
            If (strimprofpic) <> "" Then
                If File.Exists(strfilepath & "\" & strimprofpic) Then
                    ' A picture already in import_candidates is kept, so a same-named picture from
                    ' another import is not replaced.
                    If (File.Exists(App_path() & "\import_candidates\" & strimprofpic) = False) Then
                        File.Copy(strfilepath & "\" & strimprofpic, App_path() & "\import_candidates\" & strimprofpic)
                    End If
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Checks one sheet of candidate rows and returns "" when every row passes. Otherwise it
    ''' returns the sheet name, a line break and one line per problem, most of them starting with
    ''' "Srl No.: " and the row's Slno.
    ''' </summary>
    Private Function validateData(ByVal dtsheetone As DataTable, ByVal currentwrksheetname As String) As String
        Dim strfinalvalidatemessage As String
        strfinalvalidatemessage = ""
        ' Both arrays are reset for each sheet, so duplicates are only looked for within this
        ' sheet.
        ReDim strcandemailidarr1(0)
        ReDim strcanduseridarr1(0)
        ' The last character of the sheet name is dropped, so "Sheet1$" becomes "Sheet1". The name
        ' must have at least one character, or Left gets a negative length and throws.
        currentwrksheetname = Strings.Left(currentwrksheetname, Len(currentwrksheetname) - 1)
        ' A failed column check returns at once, before any row is read.
        If validatecolumninfo(dtsheetone) = False Then
            strfinalvalidatemessage = "Unable to import from " & currentwrksheetname & "invalid excel file format or sheet Is empty.,please check" & Environment.NewLine
            Return currentwrksheetname & Environment.NewLine & strfinalvalidatemessage
        End If
        ' Blank rows are removed before the count test, so a sheet holding only empty rows returns
        ' "No Data Found."
        proctodelete_blankrowsfromdatatable(dtsheetone)
        Dim strslno As String
        Dim strcandname As String
        Dim strcandemailid As String
        Dim strcandpassword As String
        Dim strcanduserid As String
        Dim strclassname As String
        Dim strsectioname As String
        Dim strgroupname As String
        Dim strcandprofpic As String

        If dtsheetone.Rows.Count = 0 Then
            strfinalvalidatemessage = "No Data Found."
            Return currentwrksheetname & Environment.NewLine & strfinalvalidatemessage
        End If

        ' First pass: each non-empty id is stored in the last slot, then the array grows by one.
        ' For example, ids "u1" and "u2" give {"u1", "u2", ""}, so the arrays always end in one
        ' empty slot.
        For Each item1 As DataRow In dtsheetone.Rows
            strcanduserid = IIf(IsDBNull(item1("UserId")), "", item1("UserId"))
            If strcanduserid <> "" Then
                strcanduseridarr1(UBound(strcanduseridarr1)) = strcanduserid
                ReDim Preserve strcanduseridarr1(UBound(strcanduseridarr1) + 1)
            End If
            strcandemailid = IIf(IsDBNull(item1("EmailId")), "", item1("EmailId"))
            If strcandemailid <> "" Then
                strcandemailidarr1(UBound(strcandemailidarr1)) = strcandemailid
                ReDim Preserve strcandemailidarr1(UBound(strcandemailidarr1) + 1)
            End If
        Next
        ' Second pass: every problem in every row is added to the message instead of stopping at
        ' the first one.
        For Each item As DataRow In dtsheetone.Rows
            strslno = IIf(IsDBNull(item("Slno")), "", item("Slno"))
            ' A blank Slno is reported here, and validate_slno still runs on the blank value, so
            ' the row's messages carry an empty number.
            If strslno = "" Then
                strfinalvalidatemessage = strfinalvalidatemessage & "Srl No.: " & strslno & " Slno cannot be blank" & Environment.NewLine
            End If
            If validate_slno(strslno) = False Then
                strfinalvalidatemessage = strfinalvalidatemessage & "Srl No.: " & strslno & " Invalid Slno, only numeric" & Environment.NewLine
            End If
            strcandname = IIf(IsDBNull(item("Name")), "", item("Name"))

            Dim strmessage As String = validate_candidatename(strcandname)

            If strmessage <> "" Then
                strfinalvalidatemessage = strfinalvalidatemessage & "Srl No.: " & strslno & " " & strmessage & Environment.NewLine
            End If
            strclassname = IIf(IsDBNull(item("ClassName")), "", item("ClassName"))
            ' Class, section and group names all go through validate_groupname, with "class",
            ' "section" or "subsec" passed as the kind.
            strmessage = validate_groupname(strclassname, "class")
            If strmessage <> "" Then
                strfinalvalidatemessage = strfinalvalidatemessage & "Srl No.: " & strslno & " " & strmessage & Environment.NewLine
            End If
            strsectioname = IIf(IsDBNull(item("SectionName")), "", item("SectionName"))
            strmessage = validate_groupname(strsectioname, "section")
            If strmessage <> "" Then
                strfinalvalidatemessage = strfinalvalidatemessage & "Srl No.: " & strslno & " " & strmessage & Environment.NewLine
            End If
            strgroupname = IIf(IsDBNull(item("GroupName")), "", item("GroupName"))
            strmessage = validate_groupname(strgroupname, "subsec")
            If strmessage <> "" Then
                strfinalvalidatemessage = strfinalvalidatemessage & "Srl No.: " & strslno & " " & strmessage & Environment.NewLine
            End If
            ' The user id is optional: only non-empty ids are validated and checked for repeats.
            ' Every email id, even a blank one, goes through validate_emailid and
            ' check_emailidsame.
            strcanduserid = IIf(IsDBNull(item("UserId")), "", item("UserId"))
            If strcanduserid <> "" Then
                strmessage = validate_userid(strcanduserid)
                If strmessage <> "" Then
                    strfinalvalidatemessage = strfinalvalidatemessage & "Srl No.: " & strslno & " " & strmessage & Environment.NewLine
                End If
                If check_useridsame(strcanduserid) = True Then
                    ' The duplicate message carries no Slno, so the author must find the repeated
                    ' id in the sheet.
                    strfinalvalidatemessage = strfinalvalidatemessage & "Srl No.: Two user ids cannot be same please check" & Environment.NewLine
                End If


            End If
            strcandemailid = IIf(IsDBNull(item("EmailId")), "", item("EmailId"))
            strmessage = validate_emailid(strcandemailid)
            If strmessage <> "" Then
                strfinalvalidatemessage = strfinalvalidatemessage & "Srl No.: " & strslno & " " & strmessage & Environment.NewLine
            End If
            If check_emailidsame(strcandemailid) = True Then
                strfinalvalidatemessage = strfinalvalidatemessage & "Srl No.: Two email-ids cannot be same please check" & Environment.NewLine
            End If
            strcandpassword = IIf(IsDBNull(item("Password")), "", item("Password"))
            strmessage = validate_password(strcandpassword)
            If strmessage <> "" Then
                strfinalvalidatemessage = strfinalvalidatemessage & "Srl No.: " & strslno & " " & strmessage & Environment.NewLine
            End If
            strcandprofpic = IIf(IsDBNull(item("ProfilePic")), "", item("ProfilePic"))
            If (strcandprofpic) <> "" Then
                ' File.Exists gets the cell value as written, so a relative name is resolved
                ' against the process's current directory, not the sheet's folder.
                If File.Exists(strcandprofpic) = False Then
                    strfinalvalidatemessage = strfinalvalidatemessage & "Srl No.: " & strslno & " Invalid profile pic path or file doesn't exist " & Environment.NewLine
                End If
            End If
        Next
        ' The sheet name is only added when a problem was found, so an empty return means the
        ' sheet passed.
        If Not (strfinalvalidatemessage = "") Then
            strfinalvalidatemessage = currentwrksheetname & Environment.NewLine & strfinalvalidatemessage
        End If
        Return strfinalvalidatemessage

    End Function

    ''' <summary>
    ''' Returns the message of the first rule that fails, or "" when the name passes. The checks run
    ''' in order: empty, then validate_candidate_name, then length, so a name that fails
    ''' validate_candidate_name gets that message even if it is also too long.
    ''' </summary>
    Friend Function validate_candidatename(ByVal strcandname As String) As String
        If strcandname <> "" Then
            If validate_candidate_name(strcandname) = False Then
                Return "Enter valid candidate name, alphanumeric character and space is allowed"
            End If
            If Len(strcandname) <= 0 Then
                Return "Candidate name cannot be blank"
            End If
            ' 25 characters are accepted and 26 are rejected.
            If Len(strcandname) > 25 Then
                Return "Candidate name cannot be more than 25 characters"
            End If
        Else
            Return "Candidate Name cannot be blank"
        End If
        Return ""
    End Function

End Class

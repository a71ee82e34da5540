Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Text.Encoding
Imports System.Text.RegularExpressions

Partial Public Class clsrestrorebackup

    ''' <summary>
    ''' Applies Delete to every row of dtlevel1conf whose slno is 0, then AcceptChanges commits the
    ''' result so none of those rows stay in the table as pending deletions.
    ''' </summary>
    Private Sub delete_rowfrom_datatable()
        Dim r As DataRow
        For i As Integer = 0 To dtlevel1conf.Rows.Count - 1
            r = dtlevel1conf.Rows(i)
            If r.Item("slno") = 0 Then
                r.Delete()
            End If
        Next
        dtlevel1conf.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Posts op 1 to AuthorCreatedbNotes.php using the current account ids. The client takes no
    ''' further action whatever the answer is.
    ''' </summary>
    Private Sub check_addnotestableexists()
        Dim stroptype As String = "1"
        Dim strmode As String = gstrmode
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim responseStream As Stream = Nothing
                Dim uri As Uri
                uri = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                ' Create a new WebRequest object to the mentioned URL.
                Dim myWebRequest As HttpWebRequest = WebRequest.Create(uri)

                Dim postData As String = ""
                ' Mode "1" sends gstrcandid as adminid. Mode "2" sends gstradminid as adminid and
                ' gstrcandid as authorid. Any other mode leaves postData empty, so an empty body
                ' is posted.
                If gstrmode = "1" Then
                    postData = "&op=" & stroptype & "&adminid=" & gstrcandid & "&as=" & strmode
                ElseIf gstrmode = "2" Then
                    postData = "&op=" & stroptype & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & strmode
                End If

                ' Convert the string into an array of bytes.
                Dim byteArray As Byte() = UTF8.GetBytes(postData)

                ' Set the ContentType field of the Webrequest object.
                myWebRequest.Method = "POST"
                myWebRequest.ContentType = "application/x-www-form-urlencoded"

                ' Get Request stream.
                responseStream = myWebRequest.GetRequestStream()

                ' Write the data to the Request Stream.
                responseStream.Write(byteArray, 0, byteArray.Length)
                responseStream.Close()

                ' Get the response.
                Dim response As WebResponse = myWebRequest.GetResponse()

                responseStream = response.GetResponseStream()
                Dim objreader As StreamReader = New StreamReader(responseStream)
                Dim res As String = objreader.ReadToEnd

                ' Both reply codes have empty branches, so the answer is read but not used.
                If res = "0" Then
                ElseIf res = "1" Then

                End If

                ' Close the Readers.
                objreader.Close()
                responseStream.Close()
                response.Close()
            Else

                ' Without a network the user is told and the method returns before any request is
                ' built.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the levels CSV (Name, Type, L1, L2) and posts each row as a level 1, 2 or 3 entry
    ''' according to its Type. A null Type becomes "NA" and matches no branch, so such rows only
    ''' advance the progress.
    ''' </summary>
    Private Sub procto_add_levelstoserver(ByVal destfilepath As String)
        Dim dtlevels As DataTable
        dtlevels = get_datafrom_csv(destfilepath)

        Dim strlvlname As String = ""
        Dim strlvltype As String = ""
        Dim strL1 As String = ""
        Dim strL2 As String = ""
        Dim strlvlactive As String = ""


        Dim readrow As DataRow

        Dim intexistcnt As Integer = 0

        intexistcnt = functoret_level1cnt()


        For Each readrow In dtlevels.Rows

            strlvlname = IIf(IsDBNull(readrow("Name")) = True, "", readrow("Name"))
            strlvltype = IIf(IsDBNull(readrow("Type")) = True, "NA", readrow("Type"))
            strL1 = IIf(IsDBNull(readrow("L1")) = True, "", readrow("L1"))
            strL2 = IIf(IsDBNull(readrow("L2")) = True, "", readrow("L2"))

            ' The two branches differ only in the cap on level 1 entries; levels 2 and 3 are
            ' always posted.
            If gblndefserv Then
                If strlvltype = "L1" Then
                    ' Under gblndefserv, level 1 entries are capped at 3, counting those returned
                    ' by functoret_level1cnt. The counter rises for every L1 row, saved or not.
                    ' For example, with 2 existing entries the first L1 row is saved (count
                    ' becomes 3) and every later L1 row is skipped.
                    If intexistcnt < 3 Then

                        save_level1_toserver(strlvlname, strlvltype, strL1, strL2)

                    End If
                    intexistcnt = intexistcnt + 1
                ElseIf strlvltype = "L2" Then
                    save_level2_toserver(strlvlname, strlvltype, strL1, strL2)
                ElseIf strlvltype = "L3" Then
                    save_level3_toserver(strlvlname, strlvltype, strL1, strL2)
                End If
            Else
                If strlvltype = "L1" Then
                    save_level1_toserver(strlvlname, strlvltype, strL1, strL2)

                ElseIf strlvltype = "L2" Then
                    save_level2_toserver(strlvlname, strlvltype, strL1, strL2)
                ElseIf strlvltype = "L3" Then
                    save_level3_toserver(strlvlname, strlvltype, strL1, strL2)

                End If
            End If


            procto_increment_progress()
        Next
    End Sub
    ''' <summary>
    ''' Posts a level 1 name as op 2. The L1 and L2 arguments are accepted but not sent at this
    ''' level. With a mode other than "1" or "2" the body is empty.
    ''' </summary>
    Private Sub save_level1_toserver(ByVal strlvlname As String, ByVal strlvltype As String, ByVal strl1id As String, ByVal strl2id As String)
        Dim stroptype As String = "2"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim responseStream As Stream = Nothing
                Dim uri As Uri
                uri = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                ' Create a new WebRequest object to the mentioned URL.
                Dim myWebRequest As HttpWebRequest = WebRequest.Create(uri)

                Dim postData As String = ""
                If gstrmode = "1" Then
                    ' WebUtility.UrlEncode turns spaces into "+", which form decoding reads back
                    ' as spaces. The Type value goes in unencoded.
                    postData = "&op=" & stroptype & "&as=" & gstrmode & "&adminid=" & gstrcandid & "&Name=" & WebUtility.UrlEncode(strlvlname) & "&Type=" & strlvltype
                ElseIf gstrmode = "2" Then
                    postData = "&op=" & stroptype & "&as=" & gstrmode & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&Name=" & WebUtility.UrlEncode(strlvlname) & "&Type=" & strlvltype
                End If
                ' Convert the string into an array of bytes.
                Dim byteArray As Byte() = UTF8.GetBytes(postData)

                ' Set the ContentType field of the Webrequest object.
                myWebRequest.Method = "POST"
                myWebRequest.ContentType = "application/x-www-form-urlencoded"

                ' Get Request stream.
                responseStream = myWebRequest.GetRequestStream()

                ' Write the data to the Request Stream.
                responseStream.Write(byteArray, 0, byteArray.Length)
                responseStream.Close()

                ' Get the response.
                Dim response As WebResponse = myWebRequest.GetResponse()

                responseStream = response.GetResponseStream()
                Dim objreader As StreamReader = New StreamReader(responseStream)
                Dim res As String = objreader.ReadToEnd
                ' Close the Readers.
                objreader.Close()
                responseStream.Close()
                response.Close()

                ' All three replies, "0" (exists), "1" (created) and "2" (failed), end the method
                ' with nothing further done, so the caller never learns the outcome.
                If res = "0" Then
                    'Record Already exists
                    Exit Sub
                ElseIf res = "1" Then
                    'Record not exists - success
                ElseIf res = "2" Then
                    'Record not exists - failed
                    Exit Sub
                End If

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            ' Errors are shown and swallowed, so the import loop carries on with the next row.
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Same request as for level 1, sent as op 3 with the parent L1 id from the CSV added; the L2
    ''' argument is not sent.
    ''' </summary>
    Private Sub save_level2_toserver(ByVal strlvlname As String, ByVal strlvltype As String, ByVal strl1id As String, ByVal strl2id As String)
        Dim stroptype As String = "3"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim responseStream As Stream = Nothing
                Dim uri As Uri
                uri = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                ' Create a new WebRequest object to the mentioned URL.
                Dim myWebRequest As HttpWebRequest = WebRequest.Create(uri)

                Dim postData As String = ""
                If gstrmode = "1" Then
                    postData = "&op=" & stroptype & "&adminid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & WebUtility.UrlEncode(strlvlname) & "&Type=" & strlvltype & "&L1=" & strl1id
                ElseIf gstrmode = "2" Then
                    postData = "&op=" & stroptype & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & WebUtility.UrlEncode(strlvlname) & "&Type=" & strlvltype & "&L1=" & strl1id
                End If
                ' Convert the string into an array of bytes.
                Dim byteArray As Byte() = UTF8.GetBytes(postData)

                ' Set the ContentType field of the Webrequest object.
                myWebRequest.Method = "POST"
                myWebRequest.ContentType = "application/x-www-form-urlencoded"

                ' Get Request stream.
                responseStream = myWebRequest.GetRequestStream()

                ' Write the data to the Request Stream.
                responseStream.Write(byteArray, 0, byteArray.Length)
                responseStream.Close()

                ' Get the response.
                Dim response As WebResponse = myWebRequest.GetResponse()

                responseStream = response.GetResponseStream()
                Dim objreader As StreamReader = New StreamReader(responseStream)
                Dim res As String = objreader.ReadToEnd
                ' Close the Readers.
                objreader.Close()
                responseStream.Close()
                response.Close()

                If res = "0" Then
                    'Record Already exists
                    Exit Sub
                ElseIf res = "1" Then
                    'Record not exists - success
                ElseIf res = "2" Then
                    'Record not exists - failed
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
    ''' Same request again, sent as op 4 with both the L1 and L2 parent ids, so a level 3 entry
    ''' carries its full place in the hierarchy.
    ''' </summary>
    Private Sub save_level3_toserver(ByVal strlvlname As String, ByVal strlvltype As String, ByVal strl1id As String, ByVal strl2id As String)
        Dim stroptype As String = "4"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim responseStream As Stream = Nothing
                Dim uri As Uri
                uri = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                ' Create a new WebRequest object to the mentioned URL.
                Dim myWebRequest As HttpWebRequest = WebRequest.Create(uri)

                Dim postData As String = ""
                If gstrmode = "1" Then
                    postData = "&op=" & stroptype & "&adminid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & WebUtility.UrlEncode(strlvlname) & "&Type=" & strlvltype & "&L1=" & strl1id & "&L2=" & strl2id
                ElseIf gstrmode = "2" Then
                    postData = "&op=" & stroptype & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & gstrmode & "&Name=" & WebUtility.UrlEncode(strlvlname) & "&Type=" & strlvltype & "&L1=" & strl1id & "&L2=" & strl2id
                End If
                ' Convert the string into an array of bytes.
                Dim byteArray As Byte() = UTF8.GetBytes(postData)

                ' Set the ContentType field of the Webrequest object.
                myWebRequest.Method = "POST"
                myWebRequest.ContentType = "application/x-www-form-urlencoded"

                ' Get Request stream.
                responseStream = myWebRequest.GetRequestStream()

                ' Write the data to the Request Stream.
                responseStream.Write(byteArray, 0, byteArray.Length)
                responseStream.Close()

                ' Get the response.
                Dim response As WebResponse = myWebRequest.GetResponse()

                responseStream = response.GetResponseStream()
                Dim objreader As StreamReader = New StreamReader(responseStream)
                Dim res As String = objreader.ReadToEnd
                ' Close the Readers.
                objreader.Close()
                responseStream.Close()
                response.Close()

                If res = "0" Then
                    'Record Already exists
                    Exit Sub
                ElseIf res = "1" Then
                    'Record not exists - success
                ElseIf res = "2" Then
                    'Record not exists - failed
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
    ''' Reads the notes CSV (Title, Notes, Type, L1, L2, L3) and posts each row. A null Notes
    ''' becomes "NA"; a null Title, Type or level id becomes empty.
    ''' </summary>
    Private Sub procto_add_notestoserver(ByVal destfilepath As String)
        Dim dtnotes As DataTable
        dtnotes = get_datafrom_csv(destfilepath)

        Dim strtitle As String = ""
        Dim strnotes As String = ""
        Dim strnotestype As String
        Dim strL1 As String = ""
        Dim strL2 As String = ""
        Dim strL3 As String = ""

        Dim stractive As String = ""
        Dim intexistcnt As Integer


        Dim readrow As DataRow
        For Each readrow In dtnotes.Rows

            strtitle = IIf(IsDBNull(readrow("Title")) = True, "", readrow("Title"))
            strnotes = IIf(IsDBNull(readrow("Notes")) = True, "NA", readrow("Notes"))
            strnotestype = IIf(IsDBNull(readrow("Type")) = True, "", readrow("Type"))

            strL1 = IIf(IsDBNull(readrow("L1")) = True, "", readrow("L1"))
            strL2 = IIf(IsDBNull(readrow("L2")) = True, "", readrow("L2"))
            strL3 = IIf(IsDBNull(readrow("L3")) = True, "", readrow("L3"))

            ' The count is requested afresh for every row, keyed by the row's L1 id, rather than
            ' tracked in this loop. Under gblndefserv a note is saved only while that count is
            ' below 10.
            intexistcnt = functoretnotescnt(strL1)

            If gblndefserv Then
                If intexistcnt < 10 Then
                    save_notes_toserver(strtitle, strnotes, strnotestype, strL1, strL2, strL3)


                End If

            Else
                save_notes_toserver(strtitle, strnotes, strnotestype, strL1, strL2, strL3)
            End If


            procto_increment_progress()
        Next

    End Sub
    ''' <summary>
    ''' Posts a note as op 9. When the server answers "1" (created), it uploads the files the note
    ''' refers to. For every type except URL, the Notes value is used as a file name under the
    ''' backup's NotesFiles\&lt;Type&gt; folder. The empty Catch silences every error here,
    ''' including exceptions raised during those uploads.
    ''' </summary>
    Private Sub save_notes_toserver(ByVal strtitle As String, ByVal strnotes As String, ByVal strnotestype As String, ByVal strl1id As String, ByVal strl2id As String, ByVal strl3id As String)
        Dim stroptype As String = "9"

        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim responseStream As Stream = Nothing
                Dim uri As Uri
                uri = New Uri(gserverurl & "/AuthorCreatedbNotes.php")
                ' Create a new WebRequest object to the mentioned URL.
                Dim myWebRequest As HttpWebRequest = WebRequest.Create(uri)

                Dim postData As String = ""
                If gstrmode = "1" Then
                    ' Title and Notes are form-encoded; Type and the three level ids go in as
                    ' plain text.
                    postData = "&op=" & stroptype & "&adminid=" & gstrcandid & "&as=" & gstrmode & "&Notes=" & WebUtility.UrlEncode(strnotes) & "&Type=" & strnotestype & "&L1Id=" & strl1id & "&L2Id=" & strl2id & "&L3Id=" & strl3id & "&Title=" & WebUtility.UrlEncode(strtitle)
                ElseIf gstrmode = "2" Then
                    postData = "&op=" & stroptype & "&adminid=" & gstradminid & "&authorid=" & gstrcandid & "&as=" & gstrmode & "&Notes=" & WebUtility.UrlEncode(strnotes) & "&Type=" & strnotestype & "&L1Id=" & strl1id & "&L2Id=" & strl2id & "&L3Id=" & strl3id & "&Title=" & WebUtility.UrlEncode(strtitle)
                End If
                ' Convert the string into an array of bytes.
                Dim byteArray As Byte() = UTF8.GetBytes(postData)

                ' Set the ContentType field of the Webrequest object.
                myWebRequest.Method = "POST"
                myWebRequest.ContentType = "application/x-www-form-urlencoded"

                ' Get Request stream.
                responseStream = myWebRequest.GetRequestStream()

                ' Write the data to the Request Stream.
                responseStream.Write(byteArray, 0, byteArray.Length)
                responseStream.Close()

                ' Get the response.
                Dim response As WebResponse = myWebRequest.GetResponse()

                responseStream = response.GetResponseStream()
                Dim objreader As StreamReader = New StreamReader(responseStream)
                Dim res As String = objreader.ReadToEnd
                ' Close the Readers.
                objreader.Close()
                responseStream.Close()
                response.Close()

                If res = "0" Then
                    'Record Already exists
                    Exit Sub
                ElseIf res = "1" Then
                    'Record not exists - success
                    procto_upload_files(strnotes, strnotestype)
                ElseIf res = "2" Then
                    'Record not exists - failed
                    Exit Sub
                End If

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds App_path\User&lt;id&gt;_Backup\User&lt;id&gt;_Notes\NotesFiles from strbackupadminid.
    ''' URL notes have no file to send; every other type uploads the named file. For HTML notes,
    ''' each image the page references is then uploaded after the page itself.
    ''' </summary>
    Private Sub procto_upload_files(ByVal strnotes As String, ByVal strnotestype As String)
        Dim strzipfname As String = ""
        Dim strdbfiledir As String = "NotesFiles"

        strzipfname = "User" & strbackupadminid & "_Notes"
        Dim strbackupfilespath As String = App_path() & "\" & "User" & strbackupadminid & "_Backup" & "\" & strzipfname & "\" & strdbfiledir
        If strnotestype <> "URL" Then
            upload_files_toftpserver(strbackupfilespath, strnotestype, strnotes)

        End If

        If strnotestype = "HTML" Then
            functoextractimage_fromhtmlfile(strbackupfilespath, strnotes, strnotestype)
        End If

    End Sub
    ''' <summary>
    ''' Uploads NotesFiles\&lt;type&gt;\&lt;name&gt; from the backup to &lt;ftp
    ''' root&gt;/User&lt;id&gt;_NotesFiles/&lt;type&gt;/&lt;name&gt;. The id is gstrcandid in mode
    ''' "1" and gstradminid in mode "2". strexmessage keeps the last WebException message and is
    ''' cleared on success.
    ''' </summary>
    Private Sub upload_files_toftpserver(ByVal strfilepath As String, ByVal strnotestype As String, ByVal strnotesfname As String)
        Dim loginTry As Integer = 0
        Dim needLogin As Boolean = False   'set a flag to tell if login is needed
        strexmessage = ""
        checkfor_ftploginfile()
        ' While (1) converts 1 to True, so the loop ends only through Exit While; each pass is one
        ' upload attempt.
        While (1)

            If needLogin Then
                Dim dlg As New frmftplogin
                dlg.ShowDialog()        'show the login form modal
                needLogin = False
                loginTry = loginTry + 1  'count number of times asked for passwd
            End If
            ' The FTP root and folder name are rebuilt on each pass, after any login prompt has
            ' run.
            Dim strftpmain As String = functoretfinalftppath()

            Dim strolderdirname As String = ""
            If gstrmode = "1" Then
                strolderdirname = "User" & gstrcandid & "_NotesFiles"
            ElseIf gstrmode = "2" Then
                strolderdirname = "User" & gstradminid & "_NotesFiles"
            End If

            Dim srcfile As String = strfilepath & "\" & strnotestype & "\" & strnotesfname
            Dim skfile As String = strnotesfname
            ' Only WebException is caught, so a missing local file makes ReadAllBytes throw out of
            ' this method; save_notes_toserver's empty Catch absorbs it further up.
            Try
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim request As FtpWebRequest = CType(WebRequest.Create(strftpmain & "/" & strolderdirname & "/" & strnotestype & "/" & skfile), FtpWebRequest)
                ' Credentials are read from the globals on every pass, so values changed during
                ' the login prompt apply to the retry.
                request.Credentials = New NetworkCredential(gstrserusername.Normalize(), gstrserpasswd.Normalize())
                request.Method = WebRequestMethods.Ftp.UploadFile

                ' Copy the contents of the file to the request stream.
                Dim bt As Byte() = System.IO.File.ReadAllBytes(srcfile)
                Dim reqStream As Stream = request.GetRequestStream()
                reqStream.Write(bt, 0, bt.Length)
                reqStream.Close()
                reqStream.Dispose()
                strexmessage = ""
            Catch ex As WebException

                strexmessage = ex.Message
                ' Only "not logged in" leads to a prompt. Up to three prompts are shown (loginTry
                ' 0, 1, 2), and the fourth rejection shows a message and stops. Any other FTP
                ' error falls through to Exit While with its message kept in strexmessage.
                If TypeOf ex.Response Is FtpWebResponse AndAlso CType(ex.Response, FtpWebResponse).StatusCode = FtpStatusCode.NotLoggedIn Then
                    If (loginTry < 3) And Not (gblnftplogincancel) Then
                        needLogin = True
                        Continue While      'retry the upload
                    Else
                        MsgBox("Login failed or canceled")  'failed the third time
                        needLogin = False
                        ' Clearing the cancel flag lets the next upload prompt for a login again.
                        gblnftplogincancel = False
                        Exit While
                    End If

                End If
            End Try

            Exit While      'exit if upload succeeded
        End While

    End Sub
    ''' <summary>
    ''' Scans the HTML note line by line and uploads each image named in an IMG tag's SRC attribute
    ''' from the same type folder, keeping any relative path in the remote name. It returns nothing.
    ''' The file is opened read-only and closed through the reader after the last line.
    ''' </summary>
    Private Function functoextractimage_fromhtmlfile(ByVal strpath As String, ByVal strfilename As String, ByVal strnotestype As String)
        Dim strimgsrc As String
        Dim strimgfname As String
        Dim srcpos As Integer
        Dim quotpos As Integer
        Dim strtextreader As StreamReader
        Dim fs As FileStream
        Dim strreadline As String = ""
        Dim strtagname As String = "IMG"
        ' Regex.Escape leaves "IMG" unchanged. Matching ignores case, so "img" also matches,
        ' including inside longer words.
        strtagname = Regex.Escape(strtagname)
        Dim strantihtmlstring As String
        Dim strhtmlfilename As String = strpath & "\" & strnotestype & "\" & strfilename

        If File.Exists(strhtmlfilename) Then
            fs = New FileStream(strhtmlfilename, FileMode.Open, FileAccess.Read)
            strtextreader = New StreamReader(fs)

            Do While strtextreader.Peek <> -1
                strimgsrc = ""
                strreadline = strtextreader.ReadLine()
                strreadline = Trim(strreadline)
                ' Blank lines are skipped, and each line is handled on its own, so a tag split
                ' across two lines is not found.
                If strreadline <> "" Then
                    strantihtmlstring = strreadline

                    For Each sMatch As Match In Regex.Matches(strantihtmlstring, strtagname, RegexOptions.IgnoreCase)
                        ' A match at index 0 of the trimmed line is skipped, so only tags starting
                        ' after the first character are read.
                        If sMatch.Index > 0 Then
                            ' InStr is 1-based, so Index + 1 starts the search at the match
                            ' itself. CompareMethod.Text lets "src" match as well.
                            srcpos = InStr(sMatch.Index + 1, strantihtmlstring, "SRC", CompareMethod.Text)

                            If srcpos > 0 Then

                                ' This assumes the text SRC=" with no spaces: quotpos is the
                                ' 1-based position of the opening quote, which equals the 0-based
                                ' index just after it. For <img src="a.png">, srcpos is 6 and
                                ' quotpos is 10. IndexOf then finds the closing quote at 15, and
                                ' Substring(9, 6) gives "a.png with its leading quote, which
                                ' Replace drops to leave a.png.
                                quotpos = srcpos + 4

                                Dim nextquotposition As Integer = strantihtmlstring.IndexOf("""", quotpos)
                                ' If the closing quote is not on the same line, the tag is passed
                                ' over.
                                If nextquotposition > -1 Then
                                    strimgsrc = strantihtmlstring.Substring(quotpos - 1, nextquotposition + 1 - quotpos)
                                    strimgsrc = strimgsrc.Replace("""", "")
                                    strimgfname = Path.GetFileName(strimgsrc)

                                    ' Each image runs its own login loop, so a rejected login can
                                    ' prompt again for every image.
                                    Call upload_files_toftpserver(strpath, strnotestype, strimgsrc)

                                End If
                            End If
                        End If

                    Next
                End If

            Loop


            strtextreader.Close()


        End If
    End Function

    ''' <summary>
    ''' Takes the text after the last slash or backslash, keeps the part before the first
    ''' underscore, and drops the four characters of "User". For C:\tmp\User42_Backup.zip it gives
    ''' "42". A path with no separator yields an empty string.
    ''' </summary>
    Private Function functoretbackupadminid(ByVal strzipfname As String) As String
        Dim stradminid As String = ""
        Dim intslashpos As Integer
        Dim strarray() As String
        intslashpos = InStrRev(strzipfname.Replace("/", "\"), "\")
        If intslashpos > 0 Then
            stradminid = Mid(strzipfname, intslashpos + 1)
        End If

        strarray = Split(stradminid, "_")

        stradminid = strarray(0)

        Dim strfinaladminid As String
        strfinaladminid = Mid(stradminid, Len("User") + 1)

        Return strfinaladminid

    End Function

    ''' <summary>
    ''' Posts an author as op 14 to AuthorOperations.php under gstrcandid, with names, email and
    ''' password form-encoded. Every listed reply code just returns and the empty Catch hides
    ''' errors; only a missing network is reported to the user.
    ''' </summary>
    Private Sub save_authordetailsto_server(ByVal strauthfname As String, ByVal strauthlname As String, ByVal strauthemailid As String, ByVal strauthpasswd As String, ByVal strtype As String, ByVal stractive As String, ByVal strexaminer As String)
        Dim stroptype As String = "14"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = True Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim responseStream As Stream = Nothing
                Dim uri As Uri
                uri = New Uri(gserverurl & "/AuthorOperations.php")
                ' Create a new WebRequest object to the mentioned URL.
                Dim myWebRequest As HttpWebRequest = WebRequest.Create(uri)

                Dim postData As String = ""
                postData = "&op=" & stroptype & "&candidateid=" & gstrcandid & "&authfirstname=" & WebUtility.UrlEncode(strauthfname) & "&authlastname=" & WebUtility.UrlEncode(strauthlname) & "&authemailid=" & WebUtility.UrlEncode(strauthemailid) & "&authpasswd=" & WebUtility.UrlEncode(strauthpasswd) & "&dlink=" & gserverurl & "&type=" & strtype & "&active=" & stractive & "&examiner=" & strexaminer

                ' Convert the string into an array of bytes.
                Dim byteArray As Byte() = UTF8.GetBytes(postData)

                ' Set the ContentType field of the Webrequest object.
                myWebRequest.Method = "POST"
                myWebRequest.ContentType = "application/x-www-form-urlencoded"

                ' Get Request stream.
                responseStream = myWebRequest.GetRequestStream()

                ' Write the data to the Request Stream.
                responseStream.Write(byteArray, 0, byteArray.Length)
                responseStream.Close()

                ' Get the response.
                Dim response As WebResponse = myWebRequest.GetResponse()

                responseStream = response.GetResponseStream()
                Dim objreader As StreamReader = New StreamReader(responseStream)
                Dim res As String = objreader.ReadToEnd
                ' Close the Readers.
                objreader.Close()
                responseStream.Close()
                response.Close()

                If res = "1" Then
                    Exit Sub
                ElseIf res = "2" Then
                    Exit Sub
                ElseIf res = "3" Then
                    Exit Sub
                ElseIf res = "4" Then
                    Exit Sub
                ElseIf res = "5" Then
                    Exit Sub
                End If

            Else

                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
        End Try
    End Sub


End Class

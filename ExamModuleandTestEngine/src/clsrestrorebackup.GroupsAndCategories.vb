Imports System.Net.NetworkInformation
Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports System.Text

Partial Public Class clsrestrorebackup

    ''' <summary>
    ''' Uploads one picture file to the user's folder on the FTP server. If the server answers "not
    ''' logged in", it shows the FTP login form and jumps back to retry, giving up after the third
    ''' prompt. Any other failure only leaves its message in strexmessage.
    ''' </summary>
    Private Sub proctoupload_candprofpic(strprofpic As String, strfilepath As String)

        Dim strcandprofpicpath As String = functoretfinalftppath()
        Dim strfinaluploadpath As String = ""
        Dim srcfilename As String
        Dim i As Integer = 0
        Dim blncredinvalid As Boolean = False
        ' strexmessage is cleared here and again after a successful write, so after the call it is
        ' empty on success and holds the last exception text on failure.
        strexmessage = ""
        checkfor_ftploginfile()
1:      If blncredinvalid Then
            Dim frmftplgn As New frmftplogin
            frmftplgn.ShowDialog()
            blncredinvalid = False
            i = i + 1
        End If

        ' Mode "1" files the picture under the candidate id and mode "2" under the admin id. With
        ' any other mode the folder segment stays empty.
        If gstrmode = "1" Then
            strfinaluploadpath = "User" & gstrcandid
        ElseIf gstrmode = "2" Then
            strfinaluploadpath = "User" & gstradminid
        End If

        srcfilename = strfilepath & "\" & strprofpic
        Try
            ' SecurityProtocol is a process-wide ServicePointManager setting, so this assignment
            ' also applies to every later web request in the application.
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3

            Dim reqFTP As FtpWebRequest

            ' The URI is the base path from functoretfinalftppath, then the User folder, then the
            ' file name. For example, with mode "1", candidate id "42" and picture "a.jpg", it
            ' becomes base/User42/a.jpg.
            reqFTP = FtpWebRequest.Create(strcandprofpicpath & "/" & strfinaluploadpath & "/" & strprofpic)
            reqFTP.Credentials = New NetworkCredential(gstrserusername, gstrserpasswd)

            reqFTP.Method = WebRequestMethods.Ftp.UploadFile
            ' The whole file is read into memory before connecting. A missing file throws here,
            ' and the Catch block only records its message, because it is not a NotLoggedIn
            ' response.
            Dim fileContents() As Byte = File.ReadAllBytes(srcfilename)
            ' For an FTP upload, opening the request stream is where the connection and login
            ' happen, so a credential rejection surfaces as a WebException at this call.
            Dim requestStream As Stream = reqFTP.GetRequestStream
            requestStream.Write(fileContents, 0, fileContents.Length)

            requestStream.Close()
            requestStream.Dispose()
            strexmessage = ""
        Catch ex As Exception
            strexmessage = ex.Message
            ' Only a WebException that carries an FtpWebResponse with status NotLoggedIn leads to
            ' a retry. Every other error falls through with just strexmessage set.
            If TypeOf ex Is WebException AndAlso TypeOf CType(ex, WebException).Response Is FtpWebResponse AndAlso CType(CType(ex, WebException).Response, FtpWebResponse).StatusCode = FtpStatusCode.NotLoggedIn Then
                ' i counts the login prompts already shown. While it is below 3 the flag is set
                ' and control returns to the label, so the form appears at most three times before
                ' the failure message.
                If i < 3 Then
                    blncredinvalid = True
                    GoTo 1
                Else
                    MsgBox("Login failed Or canceled")
                    gblnftplogincancel = False
                    blncredinvalid = False
                    Exit Sub
                End If
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Restores groups from a CSV backup, sending one server request per row with a non-null
    ''' groupname. When gblndefserv is True, rows are only sent while the running count, seeded from
    ''' functoret_groupcount, is below 3.
    ''' </summary>
    Private Sub procto_add_groupdetailstoserver(destfilepath As String)

        Dim strtmpgroupname As String = ""
        Dim tmpdatatable As DataTable = get_datafrom_csv(destfilepath)
        Dim intcurrentgroupcount = functoret_groupcount()

        For Each row As DataRow In tmpdatatable.Rows
            ' IIf returns Object, so the value is converted to String. A null cell becomes "NA",
            ' which means a group literally named "NA" is skipped as well.
            strtmpgroupname = IIf(IsDBNull(row("groupname")), "NA", row("groupname"))


            If strtmpgroupname <> "NA" Then
                'First check the default batch creation.If default is true Allow max 3 records only
                If gblndefserv = True Then
                    ' Example: if functoret_groupcount returns 1, the first two rows are sent at
                    ' counts 1 and 2, and every row after that is skipped once the count reaches
                    ' 3.
                    If intcurrentgroupcount < 3 Then
                        save_groupdetails_toserver(strtmpgroupname)
                    End If
                Else
                    save_groupdetails_toserver(strtmpgroupname)
                End If
            End If
            ' The count rises for every row, skipped or not, so blank rows also use up the
            ' three-group allowance under gblndefserv.
            intcurrentgroupcount = intcurrentgroupcount + 1
            ' Progress advances once per CSV row, whether or not a request was sent.
            procto_increment_progress()
        Next
    End Sub
    ''' <summary>
    ''' Loads a whole CSV file into a DataTable through the Jet OLE DB text driver. The driver
    ''' treats the folder as the database and the file name as the table.
    ''' </summary>
    Private Function get_datafrom_csv(sfilepath As String) As DataTable
        Dim strcon As String
        Dim dt As New DataTable
        Dim strfilename As String, strfilepath As String
        ' The path is made absolute first, because the connection string needs the folder and the
        ' SELECT needs the bare file name.
        strfilepath = Path.GetFullPath(sfilepath)
        strfilename = Path.GetFileName(strfilepath)
        Dim Fpath As String = Path.GetDirectoryName(strfilepath)
        ' HDR=YES makes the first CSV line the column names, which the callers index by name, such
        ' as "groupname" or "CatName". The Jet 4.0 provider is only available to 32-bit processes,
        ' and the driver infers each column's type from the data.
        strcon = ("Provider=Microsoft.jet.OLEDB.4.0;Data Source=" + ("""" _
                        + (Fpath + ("\"";Extended Properties=""text;HDR=YES;FMT=Delimited"""))))

        ' The file name is bracketed so that names with spaces or dots can be used as the table
        ' name.
        Dim strselect As String = ("Select * FROM [" + (strfilename + "]"))
        Dim oledbadapter As System.Data.OleDb.OleDbDataAdapter = New System.Data.OleDb.OleDbDataAdapter(strselect, strcon)
        ' Fill opens and closes the connection itself, so nothing else needs opening. Any driver
        ' or parse error propagates to the caller, since nothing here catches it.
        oledbadapter.Fill(dt)
        oledbadapter.Dispose()
        Return dt
    End Function

    ''' <summary>
    ''' Posts one group name to AuthorCandOperations.php as op 9. The server's reply is read but
    ''' none of its values changes anything, and any exception is shown in a message box, so the
    ''' caller's row loop carries on.
    ''' </summary>
    Private Sub save_groupdetails_toserver(strgrpname As String)

        ' In mode "1" the shared gstradminid is overwritten with "0", and the value stays in place
        ' for all later code that reads it.
        If gstrmode = "1" Then
            gstradminid = "0"

        End If
        gstradminid = Trim(gstradminid)

        Dim op As String = "9"
        Try


            ' Availability is checked on every call, so with no network the message box appears
            ' once for each CSV row that reaches this method.
            If NetworkInterface.GetIsNetworkAvailable() Then

                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3


                Dim fileReader As String
                Dim request As HttpWebRequest


                Dim requestStream As Stream = Nothing


                Dim myurl As Uri = New Uri(gserverurl & "/AuthorCandOperations.php")
                request = WebRequest.Create(myurl)

                Dim parsedContent As String = ""
                ' Only the group name is escaped. The other values are inserted as they are, and
                ' the body starts with "&". Example:
                ' "&op=9&candidateid=42&groupname=Grp%20A&as=1&adminid=0".
                parsedContent = "&op=" & op & "&candidateid=" & gstrcandid & "&groupname=" & Uri.EscapeDataString(strgrpname) & "&as=" & gstrmode & "&adminid=" & gstradminid


                Dim bytes As Byte() = Encoding.UTF8.GetBytes(parsedContent)

                request.Method = "POST"

                request.ContentType = "application/x-www-form-urlencoded"

                requestStream = request.GetRequestStream()

                requestStream.Write(bytes, 0, bytes.Length)

                requestStream.Close()

                Dim response As WebResponse

                ' GetResponse throws a WebException for HTTP error statuses, which lands in the
                ' Catch block.
                response = request.GetResponse()

                requestStream = response.GetResponseStream()
                Dim reader As StreamReader = New StreamReader(requestStream)
                fileReader = reader.ReadToEnd

                If fileReader = "1" Then

                ElseIf fileReader = "2" Then
                ElseIf fileReader = "3" Then

                End If


                reader.Close()

                requestStream.Close()
                response.Close()
            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Restores sections from CSV, translating each row's numeric groupid into a group name with
    ''' functoretgroupname before sending.
    ''' </summary>
    Private Sub procto_add_sectiondetailstoserver(destfilepath As String)
        Dim strtmpgrpname As String = "", strgroupid As String, strsection As String
        Dim igroupid As Integer
        Dim tmpdatatable As DataTable = get_datafrom_csv(destfilepath)
        For Each row As DataRow In tmpdatatable.Rows
            strsection = IIf(IsDBNull(row("sectionname")), "NA", row("sectionname"))
            strgroupid = IIf(IsDBNull(row("groupid")), "0", row("groupid"))
            ' A null groupid becomes "0". A non-numeric value makes CInt throw, which is not
            ' caught here and ends the whole loop.
            igroupid = CInt(strgroupid)
            strtmpgrpname = functoretgroupname(igroupid)
            ' Only the section name is checked for "NA". The looked-up group name is passed as it
            ' comes back.
            If strsection <> "NA" Then
                save_sectiondetails_toserver(strtmpgrpname, strsection)
            End If
            procto_increment_progress()
        Next
    End Sub

    ''' <summary>
    ''' Restores subsections. Both the parent group id and the section id are turned into names,
    ''' through functoretgroupname and functoretsecname, before sending.
    ''' </summary>
    Private Sub procto_add_subsectiondetailstoserver(destfilepath As String)
        Dim strtmpgrpname As String = "", strgroupid As String, strsectionid As String, strsection As String, strsubsectionname As String
        Dim igroupid, isectionid As Integer
        Dim tmpdatatable As DataTable = get_datafrom_csv(destfilepath)
        For Each row As DataRow In tmpdatatable.Rows
            strsubsectionname = IIf(IsDBNull(row("subsectionname")), "NA", row("subsectionname"))
            strgroupid = IIf(IsDBNull(row("groupid")), "0", row("groupid"))
            igroupid = CInt(strgroupid)
            strtmpgrpname = functoretgroupname(igroupid)

            strsectionid = IIf(IsDBNull(row("sectionid")), "0", row("sectionid"))
            isectionid = CInt(strsectionid)
            strsection = functoretsecname(isectionid)
            ' A row is sent only when both the subsection cell and the looked-up section name
            ' differ from "NA", but progress advances for every row either way.
            If strsection <> "NA" AndAlso strsubsectionname <> "NA" Then
                save_subgroupdetails_toserver(strtmpgrpname, strsection, strsubsectionname)

            End If

            procto_increment_progress()
        Next
    End Sub
    ''' <summary>
    ''' Restores one exam's questions from its backup folder. dest is expected to look like
    ''' prefix_examname.
    ''' </summary>
    Private Sub procto_readexamqusdetails(dest As String)

        'Split the dest name
        Dim strpath As String = Modcon.App_path & "\" & "User" & strbackupadminid & "_Backup" & "\" & dest
        ' strpath is the exam's own backup folder, while strexpath is the User folder inside the
        ' same backup root, and the exam details are read from there.
        Dim strexpath As String = Modcon.App_path & "\" & "User" & strbackupadminid & "_Backup" & "\" & "User" & strbackupadminid
        Dim tmpexamname As String = ""
        ' Example: "Exam_Physics" splits into two parts and gives "Physics". With no underscore
        ' UBound is 0 and the restore flag is cleared. For "Exam_Physics_2" only "Physics" is
        ' used.
        Dim strexamname() As String = Split(dest, "_")
        ' gblnrestore is set True up front. Only the name check, the folder check and the CSV
        ' check outside mode "1" set it back to False, while the mode "1" exits leave it True.
        gblnrestore = True
        'If exam backup then fetch the data from server and check whether that name is available.If not available create or display error
        If UBound(strexamname) > 0 Then
            If Not String.IsNullOrEmpty(strpath) Then
                tmpexamname = strexamname(1)
                If gstrmode = "1" Then
                    ' In mode "1" a backup exam name that the server does not know has to pass
                    ' check_noofexams, the CSV check and a Yes answer before anything is created.
                    If checkexam_already_exists(tmpexamname) = False Then
                        If check_noofexams() = True Then
                            If checkcsvfileexists(strpath) = True Then
                                If MsgBox(tmpexamname & " Not found Do you want To create?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    ' Order matters: the exam record is created from strexpath
                                    ' before its categories, questions, subtests, paper
                                    ' configuration and admin configuration are uploaded.
                                    procto_send_examdetailsto_server(tmpexamname, strexpath)
                                    procto_send_examqusdetailstoserver(tmpexamname, strpath)
                                    procto_upload_subtests(tmpexamname, strpath)
                                    procto_upload_ppepaperconffile(tmpexamname, strpath)
                                    procto_update_adminconftable(dest, tmpexamname)
                                    procto_increment_progress()
                                Else
                                    Exit Sub
                                End If
                            Else
                                Exit Sub
                            End If
                        Else
                            Exit Sub
                        End If
                    Else
                        'fetch the examname type and questions answers category and send that to server

                        If checkcsvfileexists(strpath) = True Then
                            ' functoret_examtype runs before the question upload, whose Online or
                            ' PPE branch reads strexamtype.
                            Call functoret_examtype(tmpexamname, strexpath)
                            procto_send_examqusdetailstoserver(tmpexamname, strpath)
                            procto_upload_subtests(tmpexamname, strpath)
                            procto_upload_ppepaperconffile(tmpexamname, strpath)
                            procto_update_adminconftable(dest, tmpexamname)
                            procto_increment_progress()
                        Else
                            Exit Sub
                        End If
                    End If
                Else
                    'fetch the examname type and questions answers category and send that to server

                    If checkcsvfileexists(strpath) = True Then
                        Call functoret_examtype(tmpexamname, strexpath)
                        procto_send_examqusdetailstoserver(tmpexamname, strpath)
                        procto_upload_subtests(tmpexamname, strpath)
                        procto_upload_ppepaperconffile(tmpexamname, strpath)
                        procto_update_adminconftable(dest, tmpexamname)
                        procto_increment_progress()
                    Else
                        gblnrestore = False
                    End If
                End If

            Else
                gblnrestore = False
            End If
        Else
            gblnrestore = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when Categories.csv, Questions.csv and Answers.csv all exist in the
    ''' folder. Otherwise the function keeps its default False. SubCategories.csv is not required.
    ''' </summary>
    Private Function checkcsvfileexists(strfilepath As String) As Boolean
        Dim strcatpath As String
        Dim blncatfilexists As Boolean = False, blnquspathexists As Boolean = False, blnanspathexits As Boolean = False
        strcatpath = strfilepath & "\" & "Categories.csv"
        If System.IO.File.Exists(strcatpath) Then
            blncatfilexists = True
        End If
        strcatpath = strfilepath & "\" & "Questions.csv"
        If System.IO.File.Exists(strcatpath) Then
            blnquspathexists = True
        End If
        strcatpath = strfilepath & "\" & "Answers.csv"
        If System.IO.File.Exists(strcatpath) Then
            blnanspathexits = True
        End If
        If blnanspathexits = True And blnquspathexists = True And blncatfilexists = True Then
            checkcsvfileexists = True
        End If
    End Function
    ''' <summary>
    ''' Sends an exam's CSV contents in dependency order: categories, then the optional
    ''' subcategories, then questions with their answers.
    ''' </summary>
    Private Sub procto_send_examqusdetailstoserver(strexname As String, strfilepath As String)
        Dim strdestfile As String
        strdestfile = strfilepath & "\" & "Categories.csv"
        If System.IO.File.Exists(strdestfile) Then
            procto_add_categorydetailstoserver(strdestfile, strexname)
        Else
            gblnrestore = False
            Exit Sub
        End If
        ' Subcategories come after categories because each subcategory row is posted with its
        ' parent category's name, looked up by MainCatId.
        strdestfile = strfilepath & "\" & "SubCategories.csv"
        If System.IO.File.Exists(strdestfile) Then
            procto_add_subcategorydetailstoserver(strdestfile, strexname)
        End If
        Dim strquesfile As String = strfilepath & "\" & "Questions.csv"
        Dim strans As String = strfilepath & "\" & "Answers.csv"
        If System.IO.File.Exists(strquesfile) Then
            If System.IO.File.Exists(strans) Then
                ' If strexamtype is neither "Online" nor "PPE", no questions are sent and
                ' gblnrestore is left as it was.
                If strexamtype = "Online" Then
                    procto_add_qusanswerstoserver(strquesfile, strans, strexname, strfilepath)
                ElseIf strexamtype = "PPE" Then
                    procto_add_PPEqusanswerstoserver(strquesfile, strans, strexname, strfilepath)
                End If
            Else
                gblnrestore = False
            End If
        Else
            gblnrestore = False
        End If
    End Sub
    ''' <summary>
    ''' Sends each named category from Categories.csv with its three score values.
    ''' </summary>
    Private Sub procto_add_categorydetailstoserver(destfilepath As String, strexname As String)

        Dim strtmpcategoryname As String = ""
        Dim tmpdatatable As DataTable = get_datafrom_csv(destfilepath)
        Dim intcurrentcategorycount = functoret_catcount()

        Dim intmaximumscore As Integer = 0
        Dim intpassscore As Integer = 0
        Dim intmustpassscore As Integer = 0
        For Each row As DataRow In tmpdatatable.Rows
            strtmpcategoryname = IIf(IsDBNull(row("CatName")), "NA", row("CatName"))
            ' The CatMinScore column is stored in intmaximumscore and posted as categorymin. A
            ' null gives the string "0", which is implicitly converted to Integer, so non-numeric
            ' text throws out of the loop.
            intmaximumscore = IIf(IsDBNull(row("CatMinScore")), "0", row("CatMinScore"))
            intpassscore = IIf(IsDBNull(row("CatPassScore")), "0", row("CatPassScore"))
            intmustpassscore = IIf(IsDBNull(row("CatMustPass")), "0", row("CatMustPass"))


            If strtmpcategoryname <> "NA" Then

                save_categorydetails_toserver(strtmpcategoryname, strexname, intmaximumscore, intpassscore, intmustpassscore)

                intcurrentcategorycount = intcurrentcategorycount + 1


            End If
            ' Progress advances once per row, including rows skipped for a null name.
            procto_increment_progress()
        Next
    End Sub
    ''' <summary>
    ''' Sends each subcategory. The numeric MainCatId is resolved per row to the parent category
    ''' name within this exam through functoretcatname.
    ''' </summary>
    Private Sub procto_add_subcategorydetailstoserver(destfilepath As String, strexname As String)

        Dim strtmpsubcategoryname As String = ""
        Dim tmpdatatable As DataTable = get_datafrom_csv(destfilepath)
        Dim strmaincatid As String
        Dim imaincatid As Integer

        Dim intmaximumscore As Integer = 0
        Dim intpassscore As Integer = 0
        Dim intmustpassscore As Integer = 0
        Dim strmaincatname As String = ""
        For Each row As DataRow In tmpdatatable.Rows
            strtmpsubcategoryname = IIf(IsDBNull(row("SubCatName")), "NA", row("SubCatName"))
            ' A null MainCatId becomes 0 before the name lookup.
            strmaincatid = IIf(IsDBNull(row("MainCatId")), "0", row("MainCatId"))
            intmaximumscore = IIf(IsDBNull(row("SubCatMinScore")), "0", row("SubCatMinScore"))
            intpassscore = IIf(IsDBNull(row("SubCatPassScore")), "0", row("SubCatPassScore"))
            intmustpassscore = IIf(IsDBNull(row("SubCatMustPass")), "0", row("SubCatMustPass"))
            imaincatid = CInt(strmaincatid)
            strmaincatname = functoretcatname(imaincatid, strexname)
            ' functoret_subcatcount is called once per row, whether or not the row is then sent.
            Dim intcurrentsubcategorycount = functoret_subcatcount(strmaincatname)
            If strtmpsubcategoryname <> "NA" Then

                save_subcategorydetails_toserver(strtmpsubcategoryname, strexname, strmaincatname, intmaximumscore, intpassscore, intmustpassscore)
                intcurrentsubcategorycount = intcurrentsubcategorycount + 1

            End If
            procto_increment_progress()
        Next
    End Sub
    ''' <summary>
    ''' Posts one subcategory as op 17 to AuthorExamOperations.php. The reply is read and every
    ''' branch simply returns, and errors are reported only through message boxes.
    ''' </summary>
    Private Sub save_subcategorydetails_toserver(strsubcategoryname As String, strexname As String, strmaincatname As String, intmaxscore As Integer, intpassscore As Integer, intmustpass As Integer)


        Dim op As String = "17"
        Try


            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3
                Dim fileReader As String
                Dim request As HttpWebRequest


                Dim requestStream As Stream = Nothing


                Dim myurl As Uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = WebRequest.Create(myurl)

                Dim parsedContent As String = ""
                ' WebUtility.UrlEncode turns spaces into "+", while the integer scores are
                ' appended as they are. Example:
                ' "&op=17&candidateid=42&examname=Math+I&category=Alg&as=1&subcategory=Lin&subcategorymin=10&subcategorypass=5&subcategorymust=1".
                parsedContent = "&op=" & op & "&candidateid=" & gstrcandid & "&examname=" & WebUtility.UrlEncode(strexname) & "&category=" & WebUtility.UrlEncode(strmaincatname) & "&as=" & gstrmode & "&subcategory=" & WebUtility.UrlEncode(strsubcategoryname) & "&subcategorymin=" & intmaxscore & "&subcategorypass=" & intpassscore & "&subcategorymust=" & intmustpass

                Dim bytes As Byte() = Encoding.UTF8.GetBytes(parsedContent)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                requestStream = request.GetRequestStream()

                requestStream.Write(bytes, 0, bytes.Length)

                requestStream.Close()

                Dim response As WebResponse

                response = request.GetResponse()

                requestStream = response.GetResponseStream()
                Dim reader As StreamReader = New StreamReader(requestStream)
                fileReader = reader.ReadToEnd
                reader.Close()
                requestStream.Close()
                response.Close()

                If fileReader = "1" Then
                    Exit Sub
                ElseIf fileReader = "2" Then
                    Exit Sub
                ElseIf fileReader = "3" Then
                    Exit Sub

                End If


            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Posts one category as op 1 to AuthorExamOperations.php with its min, pass and must-pass
    ''' values, following the same request and reply pattern as the subcategory upload.
    ''' </summary>
    Private Sub save_categorydetails_toserver(strcategoryname As String, strexname As String, intmaxscore As Integer, intpassscore As Integer, intmustpass As Integer)


        Dim op As String = "1"
        Try


            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3
                Dim fileReader As String
                Dim request As HttpWebRequest


                Dim requestStream As Stream = Nothing


                Dim myurl As Uri = New Uri(gserverurl & "/AuthorExamOperations.php")
                request = WebRequest.Create(myurl)

                Dim parsedContent As String = ""
                parsedContent = "&op=" & op & "&candidateid=" & gstrcandid & "&examname=" & WebUtility.UrlEncode(strexname) & "&category=" & WebUtility.UrlEncode(strcategoryname) & "&as=" & gstrmode & "&categorymin=" & intmaxscore & "&categorypass=" & intpassscore & "&categorymust=" & intmustpass

                Dim bytes As Byte() = Encoding.UTF8.GetBytes(parsedContent)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"

                requestStream = request.GetRequestStream()

                requestStream.Write(bytes, 0, bytes.Length)

                requestStream.Close()

                Dim response As WebResponse

                response = request.GetResponse()

                requestStream = response.GetResponseStream()
                Dim reader As StreamReader = New StreamReader(requestStream)
                fileReader = reader.ReadToEnd
                ' strcategoryname is a ByVal parameter, so storing the reply in it does not reach
                ' the caller.
                strcategoryname = fileReader
                reader.Close()
                requestStream.Close()
                response.Close()

                If fileReader = "1" Then
                    Exit Sub
                ElseIf fileReader = "2" Then
                    Exit Sub
                ElseIf fileReader = "3" Then
                    Exit Sub

                End If


            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reports whether an exam name already exists among the server's online or PPE exams. It
    ''' refreshes both lists before comparing them.
    ''' </summary>
    Private Function checkexam_already_exists(strexname As String) As Boolean
        Dim i As Integer
        Dim tmpexamid As String = ""
        checkexam_already_exists = False
        ' Each fetch is followed by its fill call, and the two arrays strtmpexamname and
        ' strtmpexamname1 are then searched.
        procto_fetch_examdetails_fromserver()
        procto_fill_examdetails()

        'PPE exams code
        procto_fetch_ppeexamdetails_fromserver()
        procto_fill_ppeexamdetails()

        For i = 0 To UBound(strtmpexamname) - 1
            tmpexamid = strtmpexamname(i)
            tmpexamid = Trim(tmpexamid)
            strexname = Trim(strexname)
            ' Both sides are trimmed and upper-cased, so " physics" matches "Physics".
            If UCase(tmpexamid) = UCase(strexname) Then
                checkexam_already_exists = True
                Exit Function
            End If
        Next

        For i = 0 To UBound(strtmpexamname1) - 1
            tmpexamid = strtmpexamname1(i)
            tmpexamid = Trim(tmpexamid)
            strexname = Trim(strexname)
            If UCase(tmpexamid) = UCase(strexname) Then
                checkexam_already_exists = True
                Exit Function
            End If
        Next


    End Function
    ''' <summary>
    ''' Asks AuthorCreatedb.php (op 2) for the online exams of the current candidate and leaves the
    ''' raw reply in the shared strexams.
    ''' </summary>
    Private Sub procto_fetch_examdetails_fromserver()
        Dim op As String = "2"
        Dim examtype As String = "Online"
        Try


            If NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3
                Dim fileReader As String
                Dim request As HttpWebRequest
                Dim requestStream As Stream = Nothing
                Dim myurl As Uri = New Uri(gserverurl & "/AuthorCreatedb.php")
                request = WebRequest.Create(myurl)
                Dim parsedContent As String = ""
                parsedContent = "&op=" & op & "&candidateid=" & gstrcandid & "&examtype=" & examtype
                Dim bytes As Byte() = Encoding.UTF8.GetBytes(parsedContent)
                request.Method = "POST"
                request.ContentType = "application/x-www-form-urlencoded"
                requestStream = request.GetRequestStream()
                requestStream.Write(bytes, 0, bytes.Length)
                requestStream.Close()
                Dim response As WebResponse
                response = request.GetResponse()
                requestStream = response.GetResponseStream()
                Dim reader As StreamReader = New StreamReader(requestStream)
                fileReader = reader.ReadToEnd
                ' The reply is stored as it is. A reply of "1" stays in strexams, while "2" clears
                ' it below.
                strexams = fileReader
                reader.Close()
                requestStream.Close()
                response.Close()
                If fileReader = "1" Then
                    Exit Sub
                ElseIf fileReader = "2" Then
                    ' With no network, strexams keeps whatever the previous call left in it. Only
                    ' a "2" reply or an exception empties it.
                    strexams = ""

                    Exit Sub
                End If
            Else
                MsgBox("You need internet connection To use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            strexams = ""
            MsgBox(ex.Message)
        End Try
    End Sub
End Class

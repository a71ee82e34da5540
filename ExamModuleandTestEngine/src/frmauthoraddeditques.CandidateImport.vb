Imports System.Data.OleDb
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.IO
Imports System.Xml

Partial Public Class frmauthoraddeditques
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads every sheet of a workbook in the import_candidates folder in two passes: first all
    ''' sheets are validated and nothing is saved if any fails, then each row saves its class,
    ''' section and group, followed by the candidate and its group link. Candidates whose email is
    ''' already on the server are skipped or overwritten according to the dialog answer.
    ''' DataAdapter.Fill opens a closed connection by itself, so closing the connection after each
    ''' sheet does not stop the next sheet from being read.
    ''' </summary>
    Private Sub procto_import_candidatedetails_fromexcel(ByVal strexcelfilename As String)
        Dim connection As OleDbConnection = Nothing
        Try
            ' An empty file name reports "Operation cancelled" and imports nothing.
            If strexcelfilename <> "" Then
                Dim dataset1 As DataSet
                Dim adapter1 As OleDbDataAdapter
                Dim connstring2 As String
                Dim table1 As DataTable
                Dim dtsheets As DataTable = Nothing
                Dim count As Integer
                Dim tablename As String
                Dim strcandname As String
                Dim strcandemailid As String
                Dim strcandpasswd As String
                Dim strcanduserid As String
                Dim strcandprofpic As String
                Dim strclassname As String
                Dim strsecname As String
                Dim strcandslno As String
                Dim strgrpname As String
                Dim strfilename1 As String
                Dim strfilename As String
                Dim strdialogmess As String

                Dim strerrormsg As String
                Dim arrdirectory() As String

                ' The admin id and its details are loaded before any server call below uses
                ' gstradminid.
                gstradminid = fetch_adminid_forauthor()
                procto_extractadmin_details(gstradminid)
                ' Jet 4.0 with Excel 8.0 reads .xls workbooks, and the file must sit under
                ' App_path\import_candidates.
                connstring2 = "provider=Microsoft.jet.OLEDB.4.0;Data Source=" & App_path() & "\import_candidates\" & strexcelfilename &
                   ";Extended Properties=Excel 8.0;"
                connection = New OleDbConnection(connstring2)
                connection.Open()
                ' Each row of the Tables schema names one sheet or named range, which is then read
                ' as a table.
                dtsheets = connection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing)

                If dtsheets Is Nothing Then

                End If
                strerrormsg = ""

                ' Fills strcandemailidarr with the emails already on the server;
                ' check_candidateemaild_alreadyexists needs it before any row is checked.
                Call fetch_canddetails_from_server()


                ' Messages from every sheet are added together, so the log shows all problems at
                ' once rather than only the first sheet's.
                For Each Row As DataRow In dtsheets.Rows
                    tablename = Row("TABLE_NAME").ToString
                    adapter1 = New OleDbDataAdapter("Select * from [" & tablename & "]", connection)
                    adapter1.TableMappings.Add("Table", "TestTable")
                    dataset1 = New DataSet
                    adapter1.Fill(dataset1)

                    table1 = dataset1.Tables(0)
                    connection.Close()
                    strerrormsg += validateData(table1, tablename)
                Next
                'Exit this procedure if validation error
                If strerrormsg <> "" Then
                    MessageBox.Show("Error occured while importing from excel file,please refer log file for details", "import from excel")
                    Dim frm1 As New frmexcelfileerrorlog(strerrormsg)
                    frm1.ShowDialog()
                    Exit Sub
                End If

                ' One slot per sheet; count is advanced once per sheet and indexes this array.
                ReDim arrdirectory(dtsheets.Rows.Count - 1)
                For Each Row As DataRow In dtsheets.Rows
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    ' The "all" choice is reset per sheet, so skip all or overwrite all holds only
                    ' until the next sheet starts.
                    blnskipoverwriteall = False
                    strdialogmess = ""
                    gstrdialogtext = ""
                    arrdirectory(count) = Row("TABLE_NAME").ToString
                    tablename = arrdirectory(count)

                    adapter1 = New OleDbDataAdapter("Select * from [" & tablename & "]", connection)
                    adapter1.TableMappings.Add("Table", "TestTable")
                    dataset1 = New DataSet
                    adapter1.Fill(dataset1)
                    table1 = dataset1.Tables(0)
                    connection.Close()
                    'Delete the empty rows
                    proctodelete_blankrowsfromdatatable(table1)
                    For Each row_et1 As DataRow In table1.Rows
                        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                        ' Empty cells become "", except UserId and ProfilePic, which become "NA";
                        ' "NA" is what later code treats as no picture.
                        strcandname = IIf(IsDBNull(row_et1("Name")) = True, "", row_et1("Name"))
                        strcanduserid = IIf(IsDBNull(row_et1("UserId")) = True, "NA", row_et1("UserId"))
                        strcandslno = IIf(IsDBNull(row_et1("Slno")) = True, "", row_et1("Slno"))
                        strcandemailid = IIf(IsDBNull(row_et1("EmailId")) = True, "", row_et1("EmailId"))
                        strcandpasswd = IIf(IsDBNull(row_et1("Password")) = True, "", row_et1("Password"))
                        strcandprofpic = IIf(IsDBNull(row_et1("ProfilePic")) = True, "NA", row_et1("ProfilePic"))

                        ' The picture is copied into the import folder and renamed from the email,
                        ' so the stored value is the new file name, not the path in the sheet.
                        If strcandprofpic <> "NA" Then
                            strfilename = strcandprofpic
                            strfilename1 = Path.GetFileName(strfilename)
                            strcandprofpic = Path.GetFileName(strcandprofpic)
                            Call copy_thefiles_toapppath(strfilename, strfilename1)
                            strcandprofpic = proctorenameimage(strfilename1, strcandemailid)
                        End If

                        strclassname = IIf(IsDBNull(row_et1("ClassName")) = True, "", row_et1("ClassName"))
                        strsecname = IIf(IsDBNull(row_et1("SectionName")) = True, "", row_et1("SectionName"))
                        strgrpname = IIf(IsDBNull(row_et1("GroupName")) = True, "", row_et1("GroupName"))

                        'send it to server
                        Call save_groupdetails_toserver(strclassname)
                        ' Class, section and group are sent in that order, each parent before the
                        ' entry that names it.
                        Call save_sectiondetails_toserver(strsecname, strclassname)
                        Call save_subsectiondetails_toserver(strgrpname, strclassname, strsecname)
                        If check_candidateemaild_alreadyexists(strcandemailid) = False Then
                            Call save_candidatedetailsto_server(strcandname, strcandemailid, strcandpasswd, strcanduserid, strcandprofpic)
                            Call save_Tbl_Examgrouplink(strclassname, strcandemailid, strsecname, strgrpname)
                        ElseIf check_candidateemaild_alreadyexists(strcandemailid) = True Then
                            If blnskipoverwriteall = False Then
                                strdialogmess = "Slno: " & strcandslno & " Candidate already exist do you want to skip or overwrite it"
                                Dim frm1 As New frmdialog(strdialogmess)
                                frm1.ShowDialog()
                            End If
                            If gstrdialogtext <> "" Then
                                If gstrdialogtext = "overwrite" Then
                                    blnskipoverwriteall = False
                                    Call update_canddetails_toserver(strcandname, strcandemailid, strcandpasswd, strcanduserid, strcandprofpic)
                                    Call save_Tbl_Examgrouplink(strclassname, strcandemailid, strsecname, strgrpname)
                                ElseIf gstrdialogtext = "skip" Then
                                    blnskipoverwriteall = False
                                ElseIf gstrdialogtext = "skipall" Then
                                    blnskipoverwriteall = True
                                ElseIf gstrdialogtext = "overwriteall" Then
                                    blnskipoverwriteall = True
                                    Call update_canddetails_toserver(strcandname, strcandemailid, strcandpasswd, strcanduserid, strcandprofpic)
                                    Call save_Tbl_Examgrouplink(strclassname, strcandemailid, strsecname, strgrpname)
                                End If
                            End If
                        End If
                    Next
                    count = count + 1
                Next
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MsgBox("Imported successfully", MsgBoxStyle.Information, "importing from excel")
            Else
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MsgBox("Operation cancelled", MsgBoxStyle.Information, "import excel")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Finally
            If connection IsNot Nothing Then
                connection.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Copies a file into import_candidates unless it already is that file; an existing target is
    ''' deleted first because File.Copy without overwrite throws when the target exists. Example:
    ''' "D:\pics\a.jpg" goes to App_path\import_candidates\a.jpg, replacing any earlier a.jpg.
    ''' </summary>
    Friend Sub copy_thefiles_toapppath(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim savefilename As String
        savefilename = App_path() & "\import_candidates\" & strfilename1
        If savefilename <> strfilename Then
            If File.Exists(App_path() & "\import_candidates\" & strfilename1) Then
                File.Delete(App_path() & "\import_candidates\" & strfilename1)
            End If
            File.Copy(strfilename, savefilename)
        Else
            If Not File.Exists(App_path() & "\import_candidates\" & strfilename1) Then
                File.Copy(strfilename, savefilename)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Op 6 asks the server about this account's candidates; "1" means there is nothing to load and
    ''' "2" means Candidates.xml is ready to download. Errors are rethrown to the caller, whose
    ''' Catch shows them.
    ''' </summary>
    Private Sub fetch_canddetails_from_server()
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim strop As String = "6"
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim objuri As Uri
                Dim httpreq As HttpWebRequest
                Dim postString As String
                Dim rstream As Stream = Nothing
                Dim wresponse As WebResponse
                Dim rsreader As StreamReader
                Dim responsedata As String
                'prepare the web page we will be asking for

                objuri = New Uri(gserverurl & "/AuthorCandOperations.php")
                httpreq = WebRequest.Create(objuri)
                'and this is the data, in the correct format
                postString = ""
                ' Values are joined unescaped into a form body that begins with "&".
                postString = "&op=" + strop + "&candidateid=" + gstrcandid + "&as=" + gstrmode +
                        "&adminid=" + gstradminid
                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postString)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"
                rstream = httpreq.GetRequestStream()
                rstream.Write(byteArray, 0, byteArray.Length)
                rstream.Close()

                wresponse = httpreq.GetResponse()
                rstream = wresponse.GetResponseStream()
                rsreader = New StreamReader(rstream)
                responsedata = rsreader.ReadToEnd()
                If responsedata = "1" Then
                    rsreader.Close()
                    rstream.Close()
                    wresponse.Close()
                    Exit Sub
                ElseIf responsedata = "2" Then
                    Call proctoread_canddetfrom_xmlfile()

                End If
                rsreader.Close()
                rstream.Close()
                wresponse.Close()


            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds strcandemailidarr and strcanduseridarr from the server's Candidates.xml, found in
    ''' folder "User" plus the candidate id in mode "1" or plus the admin id in mode "2"; any other
    ''' mode leaves the folder name empty.
    ''' </summary>
    Private Sub proctoread_canddetfrom_xmlfile()
        Dim strqueanssourceurl As String = ""
        Dim strqueanssource As String = ""
        Dim slnoint As Integer
        Dim list_count As Integer = 0


        Dim stremailid As String
        Dim strcanduserid As String
        Dim strfoldername As String
        stremailid = ""
        strfoldername = ""
        strcanduserid = ""
        ReDim strcandemailidarr(0)
        ReDim strcanduseridarr(0)
        If gstrmode = "1" Then
            strfoldername = "User" & gstrcandid

        ElseIf gstrmode = "2" Then
            strfoldername = "User" & gstradminid
        End If

        strqueanssourceurl = gserverurl & "/" & strfoldername & "/Candidates.xml"

        ' An earlier local copy is removed before the download, and the file is parsed only when
        ' GetFile reports success.
        strqueanssource = App_path() & "\Candidates.xml"
        If checkfor_fileexists(strqueanssource) = True Then
            Call procto_delete_file(strqueanssource)
        End If
        If NetworkInterface.GetIsNetworkAvailable() = True Then
            If GetFile(strqueanssourceurl, strqueanssource) Then
                Dim doc As XmlDocument = New XmlDocument
                doc.Load(strqueanssource)
                Dim results As XmlNodeList = doc.SelectNodes("Candidates/CandDetails")
                For Each xn As XmlNode In results
                    ' Child nodes are read by position: 0 is the serial number, 2 the email and 4
                    ' the user id. The serial number text is converted to Integer, which throws if
                    ' it is not numeric.
                    slnoint = xn.ChildNodes.Item(0).InnerText
                    stremailid = xn.ChildNodes.Item(2).InnerText
                    ' Each value goes into the last slot and the array then grows by one, so the
                    ' arrays always end with one empty slot. Example: two nodes fill slots 0 and 1
                    ' and leave UBound at 2.
                    strcandemailidarr(UBound(strcandemailidarr)) = stremailid
                    ReDim Preserve strcandemailidarr(UBound(strcandemailidarr) + 1)
                    strcanduserid = xn.ChildNodes.Item(4).InnerText
                    strcanduseridarr(UBound(strcanduseridarr)) = strcanduserid
                    ReDim Preserve strcanduseridarr(UBound(strcanduseridarr) + 1)
                    list_count = list_count + 1
                Next
            End If
        End If
    End Sub
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        ' A missing file falls through and returns False, the Boolean default.
        If File.Exists(strfname) Then
            Return True
        End If
    End Function

    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) Then
            File.Delete(strfname)
        End If
    End Sub
    ''' <summary>
    ''' Uploads the profile picture first when it is not "NA", and sends op 15 only if strexmessage
    ''' is empty afterwards. Returns True only for reply "2"; reply "1", no network or an error give
    ''' False.
    ''' </summary>
    Friend Function update_canddetails_toserver(ByVal strcandname As String, ByVal strcandemailid As String, ByVal strcandpasswd As String,
                                                 ByVal strcanduserid As String, ByVal strcandprofpic As String) As Boolean
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            If gstrmode = "1" Then
                gstradminid = "0"
            End If
            Dim struserid As String = strcanduserid
            Dim strprofpic As String = strcandprofpic
            If strprofpic <> "NA" Then
                Call proctoupload_candprofpic(strprofpic)
            End If
            Dim strop As String = "15"
        If strexmessage = "" Then
            Try
                If NetworkInterface.GetIsNetworkAvailable() = True Then
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                    Dim objuri As Uri
                    Dim httpreq As HttpWebRequest
                    Dim postString As String
                    Dim rstream As Stream = Nothing
                    Dim wresponse As WebResponse
                    Dim rsreader As StreamReader
                    Dim responsedata As String
                    'For updating candidate details to server
                    objuri = New Uri(gserverurl & "/AuthorCandOperations.php")
                    httpreq = WebRequest.Create(objuri)
                    postString = ""
                    ' Unlike the other requests here, every candidate field is escaped with
                    ' Uri.EscapeDataString.
                    postString = "&op=" + strop + "&candidateid=" + gstrcandid +
                        "&candname=" + Uri.EscapeDataString(strcandname) + "&candemailid=" + Uri.EscapeDataString(strcandemailid) + "&candpasswd=" + Uri.EscapeDataString(strcandpasswd) +
                        "&as=" + gstrmode + "&adminid=" + gstradminid + "&userid=" + Uri.EscapeDataString(struserid) +
                        "&candprofpic=" + Uri.EscapeDataString(strprofpic)
                    Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postString)
                    httpreq.Method = "POST"
                    httpreq.ContentType = "application/x-www-form-urlencoded"
                    rstream = httpreq.GetRequestStream()
                    rstream.Write(byteArray, 0, byteArray.Length)
                    rstream.Close()
                    wresponse = httpreq.GetResponse()
                    rstream = wresponse.GetResponseStream()
                    rsreader = New StreamReader(rstream)
                    responsedata = rsreader.ReadToEnd()
                    If responsedata = "1" Then
                        update_canddetails_toserver = False
                    ElseIf responsedata = 2 Then
                        update_canddetails_toserver = True
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                    End If
                    rsreader.Close()


                    rstream.Close()

                    wresponse.Close()

                Else
                    MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                End If

            Catch ex As Exception
                MsgBox(ex.Message)

            End Try
        Else
            MsgBox("Candidate is not updated,check your ftp login credentials to upload picture")

            Return False

        End If

    End Function

    Private Function check_candidateemaild_alreadyexists(ByVal stremailid As String) As Boolean
        Dim i As Integer = 0
        Dim blnalreadyexists As Boolean = False
        For i = 0 To UBound(strcandemailidarr) - 1
            If UCase(strcandemailidarr(i)) = UCase(stremailid) Then
                blnalreadyexists = True
                Exit For
            End If
        Next
        Return blnalreadyexists
    End Function
    ''' <summary>
    ''' The first argument takes the class name: the import passes strclassname here. Links the
    ''' candidate, found by email through op 3, to the class, section and group with op 2 and type
    ''' "cg". Reply "2" reports a failed insert, and "1" and "3" are silent.
    ''' </summary>
    Friend Sub save_Tbl_Examgrouplink(ByVal strgrpname As String, ByVal stremailid As String, ByVal strsecname As String,
                                       ByVal strsubsec As String)
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim intcandid As Integer = fetch_candidateid_fromserver(stremailid)

        Dim strop As String = "2"
        Dim strtype As String = "cg"
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim objuri As Uri
                Dim httpreq As HttpWebRequest
                Dim postString As String
                Dim rstream As Stream = Nothing
                Dim wresponse As WebResponse
                Dim rsreader As StreamReader
                Dim responsedata As String
                'prepare the web page we will be asking for

                objuri = New Uri(gserverurl & "/AuthorCandOperations.php")
                httpreq = WebRequest.Create(objuri)
                'and this is the data, in the correct format

                postString = ""
                ' The group, section and subsection names are joined unescaped.
                postString = "&op=" + strop + "&candidateid=" + gstrcandid + "&typeid=" + strtype +
                    "&candid=" + CStr(intcandid) + "&groupname=" + strgrpname + "&as=" + gstrmode + "&adminid=" + gstradminid +
                    "&sectionname=" + strsecname + "&subsectionname=" + strsubsec
                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postString)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"
                rstream = httpreq.GetRequestStream()
                rstream.Write(byteArray, 0, byteArray.Length)
                rstream.Close()
                wresponse = httpreq.GetResponse()
                rstream = wresponse.GetResponseStream()
                rsreader = New StreamReader(rstream)
                responsedata = rsreader.ReadToEnd()
                If responsedata = "1" Then
                    rsreader.Close()
                    rstream.Close()
                    wresponse.Close()
                    Exit Sub
                ElseIf responsedata = "2" Then
                    MsgBox("Could not insert")
                ElseIf responsedata = "3" Then
                End If
                rsreader.Close()


                rstream.Close()

                wresponse.Close()


            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try


    End Sub
    ''' <summary>
    ''' Op 3 returns the candidate id for an email as text. Reply "0", no network, or a reply CInt
    ''' cannot convert (shown as a message) all return 0, the Integer default.
    ''' </summary>
    Friend Function fetch_candidateid_fromserver(ByVal stremailid As String) As Integer
        If gstrmode = "1" Then
            gstradminid = "0"
        End If
        Dim intcandid As Integer
        Dim strop As String = "3"
        Try
            If NetworkInterface.GetIsNetworkAvailable() = True Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim objuri As Uri
                Dim httpreq As HttpWebRequest
                Dim postString As String
                Dim rstream As Stream = Nothing
                Dim wresponse As WebResponse
                Dim rsreader As StreamReader
                Dim responsedata As String
                'prepare the web page we will be asking for

                objuri = New Uri(gserverurl & "/AuthorCandOperations.php")
                httpreq = WebRequest.Create(objuri)
                'and this is the data, in the correct format

                postString = ""
                postString = "&op=" + strop + "&candidateid=" + gstrcandid + "&candidatemailid=" + stremailid +
                        "&as=" + gstrmode + "&adminid=" + gstradminid
                Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(postString)
                httpreq.Method = "POST"
                httpreq.ContentType = "application/x-www-form-urlencoded"
                rstream = httpreq.GetRequestStream()
                rstream.Write(byteArray, 0, byteArray.Length)
                rstream.Close()
                wresponse = httpreq.GetResponse()
                rstream = wresponse.GetResponseStream()
                rsreader = New StreamReader(rstream)
                responsedata = rsreader.ReadToEnd()
                rsreader.Close()
                rstream.Close()
                wresponse.Close()
                intcandid = CInt(responsedata)
                If responsedata = "0" Then
                    Exit Function
                Else
                    Return intcandid
                End If


            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try


    End Function

    ''' <summary>
    ''' Renames the copied picture in import_candidates to a name built from the email, keeping the
    ''' extension. Example: "a.b@c-d.com" with "pic.jpg" gives "abccdcom" plus a number, such as
    ''' "abccdcom4521.jpg". RenameFile throws if that name is already taken.
    ''' </summary>
    Friend Function proctorenameimage(ByVal strfilename1 As String, ByVal stremailid As String) As String
        Dim stroriginalstring As String = stremailid
        Dim strnewstring As String = ""
        Dim struniquestring As String = ""
        Dim strextension As String = ""

        struniquestring = getuniquefilenamr(stroriginalstring)
        strextension = Path.GetExtension(strfilename1)
        strnewstring = App_path() & "\import_candidates\" & strfilename1
        My.Computer.FileSystem.RenameFile(strnewstring, struniquestring & strextension)
        Return struniquestring & strextension
    End Function
    Private Function getuniquefilenamr(ByVal s_input As String) As String

        ' Dots, "@" and hyphens are removed before the number is appended.
        s_input = Replace(s_input, ".", "")
        s_input = Replace(s_input, "@", "")
        s_input = Replace(s_input, "-", "")

        Dim ran As New Random
        ' Next(100, 9999) excludes its upper bound, so the suffix is 100 to 9998.
        s_input &= ran.Next(100, 9999)


        Return s_input
    End Function
    ''' <summary>
    ''' Like copy_thefiles_toapppath but targets the App_path folder itself. Slashes are normalised
    ''' before comparing, so "C:/app/x.png" and "C:\app\x.png" count as the same file and it is not
    ''' deleted and copied onto itself.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim savefilename As String
        savefilename = App_path() & "\" & strfilename1
        If savefilename.Replace("\", "/") <> strfilename.Replace("\", "/") Then
            If File.Exists(App_path() & "\" & strfilename1) Then
                File.Delete(App_path() & "\" & strfilename1)
            End If
            File.Copy(strfilename, savefilename)
        Else
            If Not File.Exists(App_path() & "\" & strfilename1) Then
                File.Copy(strfilename, savefilename)
            End If
        End If
    End Sub


End Class

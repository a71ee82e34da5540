Imports dllConvertDB
Imports dllscreencapture
Imports dllConvertDBLesson

Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports System.Windows.Forms.Timer
Imports System.Drawing.Imaging
Imports System.Net.NetworkInformation
Imports System.Xml
Partial Public Class frmauthoraddeditques
    Inherits System.Windows.Forms.Form

#Region "menuitems"
    ''' <summary>
    ''' Help-menu handlers open fixed web pages or dialogs, and the update check fetches an XML
    ''' manifest from the URL in My.Settings.updatesurl. CheckExamEngineUpdates saves the manifest
    ''' to Author.xml in the application folder and compares its version with the running assembly's
    ''' version. It also stores the manifest's download link in DwLink, which
    ''' mnucheckforupdate_Click passes to frmDownload before running the downloaded file and ending
    ''' the program. The group-menu handlers do nothing in preview mode. Otherwise they open an
    ''' admin-selection form when the author has several admins, or load the single admin's details
    ''' and check the server before opening a group form.
    ''' </summary>
    Private Sub mnuflowchart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuflowchart.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/LAAS/laas-flowchart.html")

    End Sub

    Private Sub mnudisclaimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnudisclaimer.Click
        Dim objfrm As New Frmflowchartanddisclaimer("d")
        objfrm.ShowDialog()
    End Sub

    Private Sub mnuviewhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuviewhelp.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/LAAS/Help/laas-help-index.html")

    End Sub

    Private Sub mnucheckhistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucheckhistory.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/LAAS/laas-version-updates.html")

    End Sub

    Private Sub mnucheckforupdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucheckforupdate.Click
        Dim ans As Boolean = False
        Dim opt As MsgBoxResult
        ' Besides returning whether a newer version exists, this call sets DwLink from the
        ' manifest, so the link handed to frmDownload below comes from the manifest just fetched.
        ans = CheckExamEngineUpdates()
        If ans = True Then
            opt = MsgBox("New version of LAAS Author Engine is available.Do you want to update now?", MsgBoxStyle.YesNo, "Updates Available")
            If opt = MsgBoxResult.Yes Then
                frmDownload.url = Trim(Modcon.DwLink)
                frmDownload.ShowDialog()
                ' frmDownload is modal, so this form is hidden only after the download dialog
                ' closes, and its DwCancel flag then picks which branch runs.
                Me.Hide()
                If frmDownload.DwCancel = True Then
                    MsgBox("Download cancelled by user", MsgBoxStyle.Information, "Download Updates Cancelled")
                    MyBase.Show()
                Else
                    MsgBox("Closing the LAAS Author Engine for updation " & DownloadedFileLink, MsgBoxStyle.Information, "Closing Application")
                    ' ShellandWait blocks until the downloaded file's process exits, and End then
                    ' stops the whole application at once without the usual form closing sequence.
                    ShellandWait(Trim(DownloadedFileLink))
                    End
                End If
            End If
        Else
            MsgBox("You have latest version of LAAS Author Engine", MsgBoxStyle.Information, "Check For Updates")
        End If
    End Sub

    Private Function CheckExamEngineUpdates() As Boolean
        ' Any Author.xml left from an earlier run is deleted before GetFile writes a new copy, so
        ' the document loaded below is the one written by this call's download.
        Dim outfile As String = App_path() & "\Author.xml"
        If (File.Exists(outfile)) Then
            File.Delete(outfile)
        End If

        Dim infile As String = My.Settings.updatesurl
        Dim VerNo As String = ""
        Dim curversion As String = My.Application.Info.Version.ToString()
        Try
            Dim network As Boolean = NetworkInterface.GetIsNetworkAvailable()
            If (network = True) Then

                If (GetFile(infile, outfile) = True) Then
                    Dim xmlfile As New Xml.XmlDocument
                    xmlfile.Load(outfile)

                    Dim GetNode As XmlNodeList
                    ' The XPath "Author" is evaluated against the document, so it matches only a
                    ' root element named Author. Child 0 holds the version, child 2 holds the
                    ' download link, and child 1 is not read.
                    GetNode = xmlfile.SelectNodes("Author")
                    For Each row As XmlNode In GetNode
                        VerNo = row.ChildNodes.Item(0).InnerText
                        DwLink = row.ChildNodes.Item(2).InnerText
                    Next
                    If (File.Exists(outfile)) Then
                        File.Delete(outfile)
                    End If

                Else
                    Return False
                End If

                Dim strarr(), curvers() As String
                strarr = Split(Trim(VerNo), ".")
                curvers = Split(Trim(curversion), ".")
                If New Version(CInt(Trim(strarr(0))), CInt(Trim(strarr(1))), CInt(Trim(strarr(2))), CInt(Trim(strarr(3)))) > New Version(CInt(Trim(curvers(0))), CInt(Trim(curvers(1))), CInt(Trim(curvers(2))), CInt(Trim(curvers(3)))) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Private Function GetFile(ByVal filename As String,
     ByVal newFile As String) As Boolean

        ' SystemDefault lets the operating system choose the TLS protocol version for HTTPS
        ' requests made through HttpWebRequest.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

        Dim webRequest As System.Net.HttpWebRequest =
            CType(System.Net.HttpWebRequest.Create(filename),
            HttpWebRequest)

        Try

            Using webResponse As System.Net.HttpWebResponse =
              CType(webRequest.GetResponse(), HttpWebResponse)

            Using strm As System.IO.Stream = webResponse.GetResponseStream()

            ' The array bound of 20000000 gives 20,000,001 bytes. Each Read fills the array from
            ' offset cSize for at most the remaining space, and the loop ends when the stream
            ' returns 0 or the array is full.
            Dim bytes(20000000) As Byte
            Dim bytesSize As Integer = bytes.Length
            Dim cSize As Integer = 0

            While bytesSize > 0

                Dim size = strm.Read(bytes, cSize, bytesSize)

                If size = 0 Then Exit While

                cSize += size
                bytesSize -= size

            End While

            Using fstrm As New System.IO.FileStream(newFile,
                System.IO.FileMode.OpenOrCreate,
                System.IO.FileAccess.Write)
            ' Only the cSize bytes actually received are written, not the whole array.
            fstrm.Write(bytes, 0, cSize)
            strm.Close()
            fstrm.Close()
            End Using
            End Using
            End Using
            ' True means the response was read and written. A non-success HTTP status makes
            ' GetResponse throw, which is reported below and returns False.
            Return True

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Waits on the calling UI thread until the started process exits. If the process cannot start,
    ''' a generic message appears and the method returns normally, so the caller's End still runs.
    ''' </summary>
    Private Sub ShellandWait(ByVal ProcessPath As String)
        Try
            Dim myProcess As New Process
            myProcess.StartInfo.FileName = ProcessPath
            myProcess.Start()
            myProcess.WaitForExit()
            myProcess.Close()

        Catch
            MessageBox.Show("Could not start process ", "Error")
        End Try
    End Sub

    Private Sub mnuabout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuabout.Click
        Dim objfrm As New frmabout()
        objfrm.ShowDialog()
    End Sub
#End Region

    Private Sub mnuaddgroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuaddgroup.Click
        If gblnpreview = True Then
            Exit Sub
        End If
        ' With several admins, the choice is deferred to frmadminemailids, and "grpadd" tells it
        ' which action follows. Otherwise the author's one admin id is loaded into the shared
        ' admin details used by the checks below.
        If check_author_multipleadmin() = True Then
            Dim objfrm As New frmadminemailids("grpadd")
            objfrm.Show()
            Dispose(False)
        Else
            Dim adminid As String
            adminid = fetch_adminid_forauthor()
            procto_extractadmin_details(adminid)
            If checkfor_exams() = False Then
                MsgBox("No exams associated with this account", MsgBoxStyle.Information, "Exam not found")
                Exit Sub
            End If

            ' When gblndefserv is set, a count of 3 or more existing groups blocks adding another.
            ' With 2 groups, for example, frmgroupdetails still opens.
            If gblndefserv = True Then
                Dim cnt As Integer
                cnt = functoret_groupcount()
                If cnt >= 3 Then
                    MsgBox("Standard edition allows to add 3 group only", MsgBoxStyle.Information, "add group")
                    Exit Sub
                End If
            End If

            Dim objfrm As New frmgroupdetails("cr", "cr")
            objfrm.Show()
            Dispose(False)
        End If
    End Sub

    Private Sub mnueditgroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnueditgroup.Click
        If gblnpreview = False Then
            If check_author_multipleadmin() = True Then
                Dim objfrm As New frmadminemailids("grpedit")
                objfrm.Show()
                Dispose(False)
            Else
                Dim adminid As String
                adminid = fetch_adminid_forauthor()
                procto_extractadmin_details(adminid)
                ' Asks the server whether any group exists for the admin loaded by the previous
                ' call, so procto_extractadmin_details must run first.
                If (check_group_exists() = True) Then
                    Dim objfrm As New frmeditdeletegroupdetails()
                    objfrm.Show()
                    Dispose(False)
                Else
                    MsgBox("No groups for editing", MsgBoxStyle.Information, "edit group")
                End If
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Posts op 10 with the candidate id, mode and admin id as form fields to
    ''' AuthorCandOperations.php. A reply of "1" or "2" returns False, and any other reply leaves
    ''' the flag True. An exception returns False, and with no network the flag is returned
    ''' unchanged after the message.
    ''' </summary>
    Private Function check_group_exists() As Boolean
        Dim flag As Boolean = True
        Dim ndmod As String = "10"
        Try
            Dim network As Boolean = NetworkInterface.GetIsNetworkAvailable()
            If (network = True) Then
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

                Dim rstream As System.IO.Stream = Nothing
                Dim uri As New Uri(Modcon.gserverurl & "/AuthorCandOperations.php")
                Dim navigate As HttpWebRequest = CType(HttpWebRequest.Create(uri), HttpWebRequest)

                Dim postdata As String
                postdata = ""
                ' The body starts with "&" and the values are joined without encoding, so the
                ' server parses whatever text these globals hold.
                postdata = "&op=" & ndmod & "&candidateid=" & gstrcandid & "&as=" & gstrmode & "&adminid=" & Modcon.gstradminid
                Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(postdata)
                navigate.Method = "POST"
                navigate.ContentType = "application/x-www-form-urlencoded"
                Using oStream As System.IO.Stream = navigate.GetRequestStream()
                oStream.Write(bytes, 0, bytes.Length)
                oStream.Close()
                End Using
                Using s As WebResponse = navigate.GetResponse()
                rstream = s.GetResponseStream()
                Using sr As New System.IO.StreamReader(rstream)
                Dim sresp As String = sr.ReadToEnd()
                ' The comparison is exact and case-sensitive on the full body, so a reply with
                ' extra whitespace or line breaks counts as "groups exist".
                If sresp = "1" Then
                    flag = False
                ElseIf sresp = "2" Then
                    flag = False
                End If
                sr.Close()
                rstream.Close()
                s.Close()
                End Using
                End Using
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Return flag
            End If
        Catch ex As Exception
            flag = False
            MsgBox(ex.Message)
        End Try
        Return flag
    End Function
End Class

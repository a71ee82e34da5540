Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Drawing
Imports System.Media
Imports System
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices
Imports WMPLib
Imports AxWMPLib
Imports System.Management
Imports System.Net.NetworkInformation
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.IO.Compression

Partial Public Class frmExam
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only an array with at least two entries is shown, so an empty or one-entry strtmpques leaves
    ''' the web browser untouched instead of reading an index that is not there.
    ''' </summary>
    Private Sub displayquesans()
        If UBound(strtmpques) > 0 Then displayquesin_webbrowser(strtmpques(0))
    End Sub

    ''' <summary>
    ''' Each button is reset only when its back colour is exactly the Window known colour. A button
    ''' in any other colour keeps it, so calling this twice does nothing more.
    ''' </summary>
    Private Sub setdefin_navmode()
        If butshowans.BackColor = Color.FromKnownColor(KnownColor.Window) Then
            butshowans.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        End If
        If butflashcard.BackColor = Color.FromKnownColor(KnownColor.Window) Then
            butflashcard.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        End If
    End Sub

    ''' <summary>
    ''' The button is visible only when straudvidexpln is not empty, as visibilityof_controls sets
    ''' it, so the dialog always gets a non-empty explanation path. ShowDialog blocks the exam form
    ''' until the player is closed.
    ''' </summary>
    Private Sub butaudiovideoexpln_Click(sender As Object, e As System.EventArgs) Handles butaudiovideoexpln.Click
        Dim objfrmaudiovideo As New frmaudiovideo(straudvidexpln)
        objfrmaudiovideo.ShowDialog()
    End Sub

    ''' <summary>
    ''' The parameter strtmpques is a single file name and hides the class array of the same name
    ''' inside this method. The file is downloaded before the viewer loads it, so a fresh copy
    ''' replaces any old one when the network is up.
    ''' </summary>
    Private Sub populate_pdftypeques(strtmpques As String)
        proctodownload_examquesfiles(strtmpques)
        strpdfques = strtmpques
        panelques.Visible = True : PdfViewerControl1.Visible = True : PdfViewerControl1.Dock = DockStyle.Fill
        ' With open, save and print turned off, the viewer toolbar can only show the question
        ' file. It cannot open other files or take this one out.
        PdfViewerControl1.ToolbarSettings.OpenButton.IsEnabled = False
        PdfViewerControl1.ToolbarSettings.SaveButton.IsEnabled = False
        PdfViewerControl1.ToolbarSettings.PrintButton.IsEnabled = False
        ' If the download was skipped, the viewer loads whatever copy already sits in the
        ' application folder. That happens when the network is down or the name fails
        ' isfilewithin_apppath.
        PdfViewerControl1.Load(App_path() & "\" & strtmpques)
        ' The answer panel is shown after the 75/25 row split is set, so it fills the lower
        ' quarter of TableLayoutPanel2.
        proctoset_tablepanellayoutforotherques()
        panelansoption.Visible = True : panelansoption.Dock = DockStyle.Fill
        populate_pdftypeques_ans()
    End Sub

    Private Sub proctoset_tablepanellayoutforotherques()
        ' Both rows are switched to Percent before their heights are set, so 75 and 25 are read as
        ' percentages and not as pixels.
        TableLayoutPanel2.RowStyles(0).SizeType = SizeType.Percent : TableLayoutPanel2.RowStyles(1).SizeType = SizeType.Percent
        TableLayoutPanel2.RowStyles(0).Height = 75 : TableLayoutPanel2.RowStyles(1).Height = 25
    End Sub


    Private Sub populate_pdftypeques_ans()
        ' Any sub-type other than "S" or "M" creates no answer controls, and the answer panel
        ' stays empty.
        If strsubqtype = "S" Then
            create_radiobuttonforpdfques()
        ElseIf strsubqtype = "M" Then
            create_checkboxforrpdfques()
        End If
    End Sub

    ''' <summary>
    ''' Options are laid out in two columns: even indices go on the left and odd ones on the right.
    ''' Take four options: 0 sits at lblselquesnum, 1 sits 50 px right of 0's width, 2 sits 5 px
    ''' below 0, and 3 sits right of 2.
    ''' </summary>
    Private Sub create_radiobuttonforpdfques()
        'Create radio button :
        Dim i, tmp As Integer, strrdo, strcorrect As String
        strrdo = "" : strcorrect = "" : tmp = 0

        For i = 0 To intansopt - 1 Step 1
            ' ReDim Preserve with upper bound i sets the array length to i+1 on each pass. After
            ' the loop, UBound(rdomcsa) equals intansopt-1, which setscreenfor_pdftypeques relies
            ' on when it lays the buttons out again.
            ReDim Preserve rdomcsa(i) : rdomcsa(i) = New System.Windows.Forms.RadioButton
            rdomcsa(i).Size = New Size(14, 13)
            rdomcsa(i).Font = New Font("Segoe UI", 11, FontStyle.Regular)
            ' All the radio buttons share panelansoption as their container, so WinForms lets only
            ' one of them be checked at a time.
            rdomcsa(i).Name = "rdomcsa" & CStr(i + 1) : panelansoption.Controls.Add(rdomcsa(i))
            If (i = 0) Then
                rdomcsa(i).Left = lblselquesnum.Left : rdomcsa(i).Top = lblselquesnum.Top
            Else
                'Dividing the index by 2 matches the 0 or 1 row of iteams
                If i Mod 2 = 0 Then  'Even values will be displayed on the left
                    'Place in second Row
                    rdomcsa(i).Left = rdomcsa(i - 2).Left : rdomcsa(i).Top = rdomcsa(i - 2).Top + rdomcsa(i - 2).Height + 5
                Else 'Odd Values will be displayed on right
                    'Place the objects in second column
                    rdomcsa(i).Left = rdomcsa(i - 1).Left + rdomcsa(i - 1).Width + 50
                    rdomcsa(i).Top = rdomcsa(i - 1).Top
                End If
            End If
            rdomcsa(i).AutoSize = True : rdomcsa(i).BackColor = Color.Snow : rdomcsa(i).Visible = True
            ' strtmpans holds pairs: option text at an even index and its correct flag at the next
            ' odd index. tmp walks both, so option i=1 reads strtmpans(2) and strtmpans(3).
            strrdo = strtmpans(tmp) : rdomcsa(i).Text = strrdo : tmp = tmp + 1
            ' The correct flag is kept in Tag, so the answer check can read it back from the
            ' control itself.
            strcorrect = strtmpans(tmp) : rdomcsa(i).Tag = strcorrect : tmp = tmp + 1
        Next
    End Sub

    ''' <summary>
    ''' This is the multiple-answer twin of create_radiobuttonforpdfques, with the same two-column
    ''' layout and the same text/flag pairs. Check boxes stay independent, so any number of them can
    ''' be ticked.
    ''' </summary>
    Private Sub create_checkboxforrpdfques()
        'Create check button :
        Dim i, tmp As Integer, strchk, strcorrect As String
        strchk = "" : strcorrect = "" : tmp = 0
        For i = 0 To intansopt - 1 Step 1
            ReDim Preserve chkmcma(i) : chkmcma(i) = New System.Windows.Forms.CheckBox
            chkmcma(i).Size = New Size(14, 13) : chkmcma(i).Font = New Font("Segoe UI", 11, FontStyle.Regular)
            chkmcma(i).Name = "rdomcsa" & CStr(i + 1) : panelansoption.Controls.Add(chkmcma(i))
            chkmcma(i).AutoSize = True : chkmcma(i).BackColor = Color.Snow : chkmcma(i).Visible = True
            strchk = strtmpans(tmp) : chkmcma(i).Text = strchk
            If (i = 0) Then
                chkmcma(i).Left = lblselquesnum.Left : chkmcma(i).Top = lblselquesnum.Top
            Else
                'Dividing the index by 2 matches the 0 or 1 row of iteams
                If i Mod 2 = 0 Then  'Even values will be displayed on the left
                    'Place in second Row
                    chkmcma(i).Left = chkmcma(i - 2).Left : chkmcma(i).Top = chkmcma(i - 2).Top + chkmcma(i - 2).Height + 5
                Else 'Odd Values will be displayed on right
                    'Place the objects in second column
                    chkmcma(i).Left = chkmcma(i - 1).Left + chkmcma(i - 1).Width + 50 : chkmcma(i).Top = chkmcma(i - 1).Top
                End If
            End If
            ' This skips past the text entry that was read above, so the next line reads the flag
            ' at the odd index of the pair.
            tmp = tmp + 1
            strcorrect = strtmpans(tmp) : chkmcma(i).Tag = strcorrect : tmp = tmp + 1
        Next
    End Sub

    ''' <summary>
    ''' WndProc calls this after a maximize or restore, and it repeats the creation layout on the
    ''' existing controls. AutoSized widths now reflect the current font and text, so the columns
    ''' are placed again from them.
    ''' </summary>
    Private Sub setscreenfor_pdftypeques()
        Dim i As Integer
        If Me.strsubqtype = "S" Then
            ' UBound is taken from the arrays built for the current question, so every control is
            ' moved and none are created.
            For i = 0 To UBound(rdomcsa) Step 1
                If (i = 0) Then
                    rdomcsa(i).Left = lblselquesnum.Left
                    rdomcsa(i).Top = lblselquesnum.Top
                Else
                    'Dividing the index by 2 matches the 0 or 1 row of iteams
                    If i Mod 2 = 0 Then 'Even values will be displayed on the left
                        'Place in second Row
                        rdomcsa(i).Left = rdomcsa(i - 2).Left
                        rdomcsa(i).Top = rdomcsa(i - 2).Top + rdomcsa(i - 2).Height + 5
                    Else
                        'Odd Values will be displayed on right
                        'Place the objects in second column
                        rdomcsa(i).Left = rdomcsa(i - 1).Left + rdomcsa(i - 1).Width + 50
                        rdomcsa(i).Top = rdomcsa(i - 1).Top
                    End If
                End If
            Next
        ElseIf Me.strsubqtype = "M" Then
            For i = 0 To UBound(chkmcma) Step 1
                If (i = 0) Then
                    chkmcma(i).Left = lblselquesnum.Left : chkmcma(i).Top = lblselquesnum.Top
                Else
                    'Dividing the index by 2 matches the 0 or 1 row of iteams
                    If i Mod 2 = 0 Then  'Even values will be displayed on the left
                        'Place in second Row
                        chkmcma(i).Left = chkmcma(i - 2).Left : chkmcma(i).Top = chkmcma(i - 2).Top + chkmcma(i - 2).Height + 5
                    Else 'Odd Values will be displayed on right
                        'Place the objects in second column
                        chkmcma(i).Left = chkmcma(i - 1).Left + chkmcma(i - 1).Width + 50 : chkmcma(i).Top = chkmcma(i - 1).Top
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub proctodownload_examquesfiles(strfname As String)
        Dim ftp As String = "", dest As String = "", strmediatype As String
        strmediatype = ""
        If gstrmode = "1" Then
            strmediatype = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strmediatype = "User" & gstradminid & "_" & gfoldername
        End If
        ftp = gserverurl & "/" & strmediatype & "/" & strfname
        ' The name is checked before anything is deleted or written. A name that resolves outside
        ' the application folder stops the method with no file change.
        If Not isfilewithin_apppath(strfname) Then Exit Sub
        dest = App_path() & "\" & strfname
        ' The local copy is deleted only when a network is available. Offline, the existing file
        ' stays usable for the viewer.
        If checkfor_fileexists(dest) AndAlso System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            procto_delete_file(dest)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            GetFile(ftp, dest)
        End If
    End Sub

    ''' <summary>
    ''' Both paths are made absolute, and the target must start with the base folder, including its
    ''' trailing separator, and be longer than it. So "sub\a.pdf" passes, "..\a.pdf" fails, an empty
    ''' name resolves to the base itself and fails, and a sibling folder whose name only starts the
    ''' same way fails.
    ''' </summary>
    Private Function isfilewithin_apppath(strfname As String) As Boolean
        Try
            Dim strbase As String = Path.GetFullPath(App_path() & "\")
            Dim strtarget As String = Path.GetFullPath(App_path() & "\" & strfname)
            Return strtarget.Length > strbase.Length AndAlso strtarget.StartsWith(strbase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            ' GetFullPath throws on names it cannot resolve, for example ones with invalid
            ' characters. Those names count as outside the folder.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The form Load calls this before the first question. It posts gstrcandid under the adminid
    ''' key, together with the exam folder, to CheckQuestionsTable.php. The reply is read in full
    ''' and then dropped, and any exception is swallowed, so the exam opens either way.
    ''' </summary>
    Private Sub procto_CheckQuestionsTable()
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ' ServicePointManager.SecurityProtocol is process-wide, so this setting also
                ' applies to every later request the application makes.
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3
                Dim httpReq As HttpWebRequest
                Dim uri As Uri
                uri = New Uri(gserverurl & "/CheckQuestionsTable.php")

                httpReq = WebRequest.Create(uri)
                Dim data As String = ""
                data = "&adminid=" & gstrcandid & "&examname=" & gfoldername

                Dim dataBytes As Byte() = Encoding.UTF8.GetBytes(data)
                httpReq.Method = "POST"
                httpReq.ContentType = "application/x-www-form-urlencoded"

                Dim requestStream As IO.Stream = httpReq.GetRequestStream()
                requestStream.Write(dataBytes, 0, dataBytes.Length)
                requestStream.Close()

                Dim httpResp As WebResponse = httpReq.GetResponse()
                requestStream = httpResp.GetResponseStream()
                Dim rdr As New IO.StreamReader(requestStream)
                Dim responseData As [String] = rdr.ReadToEnd()

                rdr.Close()
                requestStream.Close()
                httpResp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection") : Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' strenteredby and streditedby are either "Admin#id", "Author#id" or a plain name. An Admin or
    ''' Author entry is looked up on the server. A plain value is shown as it is, with "NA" shown as
    ''' "None". An empty value leaves the label with its previous text.
    ''' </summary>
    Private Sub displayques_enterandeditedby()
        Dim strarrenteredby As String()
        Dim strarredithedby As String()
        Dim intadminid, intauthorid As Integer
        Dim strLectype As String
        ' A prefix other than Admin or Author with a "#" sets no label. A non-numeric id makes
        ' CInt throw here, because this method catches nothing.
        If Not strenteredby = "" Then
            strarrenteredby = Split(strenteredby, "#")
            If UBound(strarrenteredby) > 0 Then
                strLectype = strarrenteredby(0)
                If strLectype = "Admin" Then
                    ' fetch_adminnameforid writes its result into stradminname, which is read
                    ' right after the call. Offline, that call leaves stradminname as the previous
                    ' lookup set it.
                    intadminid = CInt(strarrenteredby(1)) : fetch_adminnameforid(intadminid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " & stradminname
                ElseIf strLectype = "Author" Then
                    intauthorid = CInt(strarrenteredby(1)) : fetch_authnameforid(intauthorid)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lblenteredby.Text = "Entered By: " & strauthname
                End If
            Else
                If strenteredby = "NA" Then
                    strenteredby = "None"
                End If
                lblenteredby.Text = "Entered By: " & strenteredby
            End If
        End If
        If Not streditedby = "" Then
            strarredithedby = Split(streditedby, "#")
            If UBound(strarredithedby) > 0 Then
                strLectype = strarredithedby(0)
                If strLectype = "Admin" Then
                    intadminid = CInt(strarredithedby(1)) : fetch_adminnameforid(intadminid)
                    If stradminname = "No Record Found" Then
                        stradminname = "None"
                    End If
                    ' The admin label uses "Last Edited By:" while the author and plain-value
                    ' labels use "Edited By:", so the prefix depends on who edited.
                    lbleditedby.Text = "Last Edited By: " & stradminname
                ElseIf strLectype = "Author" Then
                    intauthorid = CInt(strarredithedby(1)) : fetch_authnameforid(intauthorid)
                    If strauthname = "No Record Found" Then
                        strauthname = "None"
                    End If
                    lbleditedby.Text = "Edited By: " & strauthname
                End If
            Else
                If streditedby = "NA" Then
                    streditedby = "None"
                End If
                lbleditedby.Text = "Edited By: " & streditedby
            End If
        End If
    End Sub


    ''' <summary>
    ''' Posts op=7 with the admin id to AuthorCreatedb.php and stores the whole reply body as the
    ''' name. Any exception stores "No Record Found", which displayques_enterandeditedby turns into
    ''' "None".
    ''' </summary>
    Private Sub fetch_adminnameforid(intadminid As Integer)
        Dim strop = "7"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3
                Dim httpReq As HttpWebRequest
                Dim uri As Uri
                uri = New Uri(gserverurl & "/AuthorCreatedb.php")

                httpReq = WebRequest.Create(uri)
                Dim data As String = ""
                data = "&op=" & strop & "&adminid=" & intadminid

                Dim dataBytes As Byte() = Encoding.UTF8.GetBytes(data)
                httpReq.Method = "POST"
                httpReq.ContentType = "application/x-www-form-urlencoded"

                Dim requestStream As IO.Stream = httpReq.GetRequestStream()
                requestStream.Write(dataBytes, 0, dataBytes.Length)
                requestStream.Close()

                Dim httpResp As WebResponse = httpReq.GetResponse()
                requestStream = httpResp.GetResponseStream()
                Dim rdr As New IO.StreamReader(requestStream)
                Dim responseData As [String] = rdr.ReadToEnd()
                stradminname = responseData
                rdr.Close()
                requestStream.Close()
                httpResp.Close()
            Else
                ' Offline, only the message is shown and stradminname keeps its earlier value.
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection") : Exit Sub
            End If
        Catch ex As Exception
            stradminname = "No Record Found"
        End Try
    End Sub

    ''' <summary>
    ''' This is the author counterpart of fetch_adminnameforid. It posts op=8 with authorid and
    ''' fills strauthname the same way, including "No Record Found" on any exception.
    ''' </summary>
    Private Sub fetch_authnameforid(intauthid As Integer)
        Dim strop = "8"
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3
                Dim httpReq As HttpWebRequest
                Dim uri As Uri
                uri = New Uri(gserverurl & "/AuthorCreatedb.php")

                httpReq = WebRequest.Create(uri)
                Dim data As String = ""
                data = "&op=" & strop & "&authorid=" & intauthid

                Dim dataBytes As Byte() = Encoding.UTF8.GetBytes(data)
                httpReq.Method = "POST"
                httpReq.ContentType = "application/x-www-form-urlencoded"

                Dim requestStream As IO.Stream = httpReq.GetRequestStream()
                requestStream.Write(dataBytes, 0, dataBytes.Length)
                requestStream.Close()

                Dim httpResp As WebResponse = httpReq.GetResponse()
                requestStream = httpResp.GetResponseStream()
                Dim rdr As New IO.StreamReader(requestStream)
                Dim responseData As [String] = rdr.ReadToEnd()
                strauthname = responseData
                rdr.Close()
                requestStream.Close()
                httpResp.Close()
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection") : Exit Sub
            End If
        Catch ex As Exception
            strauthname = "No Record Found"
        End Try
    End Sub

    ''' <summary>
    ''' Unlike proctodownload_examquesfiles, this deletes the local copy without checking the
    ''' network and fetches over FTP from functoretfinalftppath. If the download then fails, no
    ''' local copy of the file is left.
    ''' </summary>
    Private Sub proctodownload_mediafile(strfname As String)
        Dim ftppath As String, source As String, dest As String, strmediatype As String
        ftppath = functoretfinalftppath() : source = "" : dest = ""
        strmediatype = ""
        If gstrmode = "1" Then
            strmediatype = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strmediatype = "User" & gstradminid & "_" & gfoldername
        End If
        ' This is the same folder check as for exam files, so only names inside the application
        ' folder are deleted or written.
        If Not isfilewithin_apppath(strfname) Then Exit Sub
        source = ftppath & "/" & strmediatype & "/" & strfname : dest = App_path() & "\" & strfname
        If checkfor_fileexists(dest) Then
            procto_delete_file(dest)
        End If
        DownloadFile(source, dest)
    End Sub


    ''' <summary>
    ''' Copies the FTP file to disk through a 2 KB buffer until Read returns 0. FileMode.Create
    ''' truncates any existing file at the destination. Only WebException is caught here; other
    ''' exceptions reach the caller.
    ''' </summary>
    Private Sub DownloadFile(ByVal ftpSourceFilePath As String, ByVal localDestinationFilePath As String)
        Dim ftpStream As System.IO.Stream
        Dim fileStream As System.IO.FileStream
        Dim read As Integer = 0
        Dim buffer(2 * 1024 - 1) As Byte
        Dim cntr As Integer = 0

        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls Or SecurityProtocolType.Ssl3
        Try
            Dim request As System.Net.FtpWebRequest = CType(System.Net.WebRequest.Create(New Uri(ftpSourceFilePath)), System.Net.FtpWebRequest)
            request.Proxy = Nothing
            ' Passive mode and binary transfer are set per request, and KeepAlive off closes the
            ' control connection after this one download.
            request.UsePassive = True
            request.UseBinary = True
            request.KeepAlive = False
            request.Credentials = New System.Net.NetworkCredential(gstrserusername, gstrserpasswd)
            request.Method = Net.WebRequestMethods.Ftp.DownloadFile

            Using ftpResp As System.Net.WebResponse = request.GetResponse()
                ftpStream = ftpResp.GetResponseStream()
                ' The local file is created only after the server has answered. A request that
                ' fails at GetResponse therefore writes no empty file.
                fileStream = New System.IO.FileStream(localDestinationFilePath, IO.FileMode.Create)
                Using fileStream

                    While (True)
                        read = ftpStream.Read(buffer, 0, buffer.Length)
                        If read = 0 Then Exit While
                        fileStream.Write(buffer, 0, read)

                    End While
                    fileStream.Close()
                End Using
                ftpStream.Close()
            End Using

        Catch ex As System.Net.WebException

            Dim response As FtpWebResponse = CType(ex.Response, FtpWebResponse)
            ' A missing file or no response at all is ignored silently. A refused login shows a
            ' message, and any other FTP status is also ignored.
            If response Is Nothing OrElse FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
            ElseIf FtpStatusCode.NotLoggedIn = response.StatusCode Then
                ' cntr stays 0 within this method, so the branch depends only on
                ' gblnftplogincancel. When it is False the server's message is shown, and when it
                ' is True the generic login text is shown.
                If cntr < 3 And gblnftplogincancel = False Then
                    MessageBox.Show(ex.Message)
                Else
                    MsgBox("Login failed or canceled") : Exit Sub
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The old labels and boxes are taken off panelques before the question is rebuilt at the new
    ''' size. This keeps the previous layout from staying under the new one.
    ''' </summary>
    Private Sub setscreenfor_fillinblanktypeques()
        Dim i As Integer
        For i = 0 To UBound(lblfilltypeques) Step 1
            panelques.Controls.Remove(lblfilltypeques(i))
        Next
        For i = 0 To UBound(txtfillans) Step 1
            panelques.Controls.Remove(txtfillans(i))
        Next
        proctodisp_fillinblanktypeques()
        ' White marks answers as shown, so after a resize the answers are filled in again.
        ' Otherwise the rebuilt boxes would come back empty.
        If (butshowans.BackColor = Color.White) Then
            Show_fillinblanktypeans()
        End If
    End Sub


    ''' <summary>
    ''' Stacks the ten fixed question slots one under another, 10 px apart. The first slot goes
    ''' under the exhibit picture when it is visible, and otherwise 20 px under the question text.
    ''' The answer column then starts level with the first question slot.
    ''' </summary>
    Private Sub setscreenfor_dragtype2questions()
        Dim i, q, a As Integer
        q = 0
        panelques.VerticalScroll.Value = 0
        assignwidthandheight_todragtype2ctls()
        ' A zero maximum height leaves the height unlimited, so the question text wraps at 50 px
        ' less than the panel width and grows downward.
        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        For i = 0 To 9
            If (lbldragtype2qus(i).Visible = True) Then
                If (i = 0) Then
                    If pictestletques.Visible = True Then
                        lbldragtype2qus(i).Top = pictestletques.Top + pictestletques.Height + 10
                    Else
                        lbldragtype2qus(i).Top = lblmcsaques.Top + lblmcsaques.Height + 20
                    End If
                Else
                    lbldragtype2qus(i).Top = lbldragtype2qus(i - 1).Top + lbldragtype2qus(i - 1).Height + 10
                End If
                q = q + 1
            End If
        Next
        For i = 0 To 9
            If (lbldragtype2ans(i).Visible = True) Then
                If (i = 0) Then
                    lbldragtype2ans(i).Top = lbldragtype2qus(0).Top
                Else
                    lbldragtype2ans(i).Top = lbldragtype2ans(i - 1).Top + lbldragtype2ans(i - 1).Height + 10
                End If
                a = a + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' This keeps the size of the question label with the longest text. A strict &gt; keeps the
    ''' first label on a tie, so lengths 12, 30, 30 record the second label. visibilityof_controls
    ''' resets these maxima for each new question.
    ''' </summary>
    Private Sub checkfordragtype2quslen(qi As Integer)
        Dim intslen As Integer
        intslen = Len(lbldragtype2qus(qi).Text)
        If intslen > tmpmaxquslen Then
            tmpmaxquslen = intslen : mxquswt = lbldragtype2qus(qi).Width : mxqusht = lbldragtype2qus(qi).Height
        End If
    End Sub

    ''' <summary>
    ''' Does the same for answer labels, storing the longest one's width and height in mxanswt and
    ''' mxansht. The text is written back unchanged, so the label's content and length stay the
    ''' same.
    ''' </summary>
    Private Sub checkfordragtype2anslen(qj As Integer)
        Dim intslen As Integer
        Dim strtmp As String = ""
        strtmp = lbldragtype2ans(qj).Text
        intslen = Len(lbldragtype2ans(qj).Text)
        lbldragtype2ans(qj).Text = strtmp
        If intslen > tmpmaxanslen Then
            tmpmaxanslen = intslen : mxanswt = lbldragtype2ans(qj).Width : mxansht = lbldragtype2ans(qj).Height
        End If
        lbldragtype2ans(qj).Text = strtmp
    End Sub

    Private Sub proctodisp_fillinblanktypeques()
        ' The start position and the drag and label counters are reset first, so a rebuild after a
        ' resize lays the lines out from the top again.
        ctrltop = panelques.Top + 10 : ctrlleft = lblcaption.Left
        Dim intCrLf As Short, tmpstr, strques, strFullQues As String
        Dim droll_answerno As Short = 0
        IntDragNo = 0 : intlblcnt = 0 : strFullQues = strtmpques(0)
        strques = strFullQues
        ' The question is split at each CRLF, and every trimmed line goes to displaythestring with
        ' its zero-based line number. "A" CRLF "B" gives ("A",0) and ("B",1). A trailing CRLF adds
        ' no empty last line, but a blank middle line is passed as an empty string.
        Do Until strques = ""
            intCrLf = InStr(1, strques, vbCrLf)
            tmpstr = Mid(strques, 1, IIf(intCrLf = 0, Len(strques), intCrLf - 1))
            displaythestring(Trim(tmpstr), droll_answerno)
            If intCrLf > 0 Then
                strques = Mid(strques, intCrLf + 2) : droll_answerno = droll_answerno + 1
            Else
                strques = ""
            End If
        Loop
        panelques.Visible = True : panelques.VerticalScroll.Value = 0
        proctoset_tablepanellayoutdef()
        fetchexhibitforfillinblanktypeques()
    End Sub

    ''' <summary>
    ''' Answer texts sit at the even indices of strtmpans, so intans_index steps by 2 past the
    ''' flags: box 2 gets strtmpans(4). txtfillans must hold at least intansopt boxes.
    ''' </summary>
    Private Sub Show_fillinblanktypeans()
        Dim i, intans_index As Integer
        Dim strtmpans1 As String
        i = 0 : intans_index = 0 : strtmpans1 = ""
        For i = 0 To intansopt - 1
            strtmpans1 = strtmpans(intans_index) : strtmpans1 = replace_doublequotes1(strtmpans1)
            txtfillans(i).Text = strtmpans1 : txtfillans(i).Visible = True : intans_index = intans_index + 2
        Next i
        adding_textscrollbar()
    End Sub

    ''' <summary>
    ''' All ten answer slots are hidden first. Each row of dtques then fills only slots 0 to 5 from
    ''' its Question and AnsCor columns 1 to 6, so slots 6 to 9 stay hidden.
    ''' </summary>
    Private Sub show_dragdroptype2ans()
        Dim i As Integer, strQ1, strAns As String
        For i = 0 To 9
            lbldragtype2ans(i).Visible = False
        Next
        For Each row As DataRow In dtques.Rows

            strQ1 = row("Question1") : strAns = row("AnsCor1") : display_show_answer(0, strQ1, strAns)
            strQ1 = row("Question2") : strAns = row("AnsCor2") : display_show_answer(1, strQ1, strAns)
            strQ1 = row("Question3") : strAns = row("AnsCor3") : display_show_answer(2, strQ1, strAns)
            strQ1 = row("Question4") : strAns = row("AnsCor4") : display_show_answer(3, strQ1, strAns)
            strQ1 = row("Question5") : strAns = row("AnsCor5") : display_show_answer(4, strQ1, strAns)
            strQ1 = row("Question6") : strAns = row("AnsCor6") : display_show_answer(5, strQ1, strAns)
        Next
    End Sub

End Class

' Downloads a user's ExamLog.txt from a web server, saves it in the application folder and shows
' it line by line in a text box. The constructor argument selects the remote folder, and on load
' the URL is built from the shared mode, id and folder values. Any old local copy is deleted, then
' the file is downloaded if a network is available. A download containing "Page Not Found Error"
' closes the form with a message. Closing by button or by the user clears the shared gblnpreview
' flag.
Imports System.IO
Imports System.Net

Public Class frmviewlogfile

    ''' <summary>
    ''' Set by the constructor; "examlog" and "candlog" pick the folder layout, and any other value
    ''' leaves the folder empty, giving a URL ending in "//ExamLog.txt".
    ''' </summary>
    Dim strtmptext As String
    Public Sub New(ByVal strtmptext1 As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        strtmptext = strtmptext1
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        If gblnpreview = True Then gblnpreview = False
        Me.Close()
    End Sub

    Private Sub frmviewlogfile_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The incoming Cancel value is saved and written back, so this handler never changes
        ' whether the close goes ahead.
        Dim blncancel As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                If gblnpreview = True Then gblnpreview = False
                Me.Dispose()
                e.Cancel = blncancel
        End Select
    End Sub

    Private Sub frmviewlogfile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        procto_readfrom_logfile()
        ' Puts the caret at the start once the text has been filled.
        txtlog.SelectionStart = 0
    End Sub
    Private Sub procto_readfrom_logfile()
        Dim strhostfname As String = ""
        Dim stroutputfname As String = ""
        Dim strhostfoldername As String = ""
        Dim strappPath As String = ""

        ' Mode "1" uses the candidate id and mode "2" the admin id; for example, mode "1", id "42"
        ' and folder "Math" give "User42_Math" for examlog, or "User42" for candlog.
        If strtmptext = "examlog" Then
            If gstrmode = "1" Then
                strhostfoldername = "User" & "" & gstrcandid & "" & "_" & "" & gfoldername
            ElseIf gstrmode = "2" Then
                strhostfoldername = "User" & "" & gstradminid & "" & "_" & "" & gfoldername
            End If
        ElseIf strtmptext = "candlog" Then
            If gstrmode = "1" Then
                strhostfoldername = "User" & "" & gstrcandid
            ElseIf gstrmode = "2" Then
                strhostfoldername = "User" & "" & gstradminid
            End If
        End If
        ' The remote path uses forward slashes, and the local path below uses a backslash.
        strhostfname = gserverurl & "/" & strhostfoldername & "/" & "ExamLog.txt"

        stroutputfname = App_path() & "\" & "ExamLog.txt"
        strappPath = App_path() & "/"
        Dim bollogexists As Boolean
        ' The old copy must go first because GetFile opens with OpenOrCreate, which does not
        ' truncate, so a shorter new log would keep the tail of the old one.
        bollogexists = checkfor_fileexists(stroutputfname)
        If bollogexists = True Then
            procto_delete_file(stroutputfname)
        End If
        Dim objnetwork As System.Net.NetworkInformation.NetworkInterface
        Dim bolnetworkexists As Boolean
        ' GetIsNetworkAvailable is Shared, so the unassigned variable is only a way to reach it.
        ' With no network or a failed download, the form stays open with an empty text box and no
        ' message.
        bolnetworkexists = objnetwork.GetIsNetworkAvailable()
        If bolnetworkexists = True Then

            Dim bolexists As Boolean
            bolexists = GetFile(strhostfname, stroutputfname)
            If bolexists = True Then

                ' The server can answer with an error page instead of the log; that text is saved
                ' like any download, so it is detected here by its contents.
                Dim bolcontentpresent As Boolean = check_file_content(stroutputfname)
                If bolcontentpresent = False Then
                    MsgBox("Log file doesn't exist")
                    If gblnpreview = True Then gblnpreview = False
                    Me.Close()
                    Exit Sub
                End If

                procto_readfromtxtfile(stroutputfname)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False at the first line containing the marker, otherwise True, including for an
    ''' empty file.
    ''' </summary>
    Private Function check_file_content(ByVal fname As String) As Boolean
        Dim bolcontentpresent As Boolean = True
        Dim objFilestream As New System.IO.FileStream(fname, _
                        System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim objStreamreader As New System.IO.StreamReader(objFilestream)

        Do While objStreamreader.Peek <> -1
            Dim strReader As String
            strReader = objStreamreader.ReadLine()

            Dim intindex As Integer = strReader.IndexOf("Page Not Found Error")
            If intindex >= 0 Then
                bolcontentpresent = False

                objStreamreader.Close()
                Return bolcontentpresent

            End If
        Loop
        objStreamreader.Close()

        Return bolcontentpresent

    End Function
    ''' <summary>
    ''' Sends a HEAD request and returns True only for status 200; any WebException returns False.
    ''' </summary>
    Private Function RemoteFileOk(ByVal Url As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        Dim request As HttpWebRequest = TryCast(WebRequest.Create(Url), HttpWebRequest)
        request.Method = "HEAD"
        Try
            Using response As HttpWebResponse = TryCast(request.GetResponse(), HttpWebResponse)
                Return response.StatusCode = HttpStatusCode.OK
            End Using
        Catch ex As WebException
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends a GET request and returns True when the status is 200.
    ''' </summary>
    Private Function check_logfile_exists(ByVal strfilename As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        Dim request As HttpWebRequest = HttpWebRequest.Create(strfilename)
        Dim response As HttpWebResponse = Nothing
        Try
            response = request.GetResponse()
            If (response.StatusCode = HttpStatusCode.OK) Then
                Return True
            End If
        Catch
            If response IsNot Nothing AndAlso (response.StatusCode = HttpStatusCode.NotFound) Then
                Return False
            End If
        End Try
    End Function
    Private Sub procto_readfromtxtfile(ByVal fname As String)
        Dim objFilestream As New System.IO.FileStream(fname, _
                        System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim objStreamreader As New System.IO.StreamReader(objFilestream)

        Do While objStreamreader.Peek <> -1
            Dim strReader As String
            strReader = objStreamreader.ReadLine()

            ' Each line is preceded by CRLF, so the box starts with a blank line.
            Me.txtlog.Text = Me.txtlog.Text & vbCrLf & strReader

        Loop
        objStreamreader.Close()
    End Sub
    ''' <summary>
    ''' Reads the whole response into a buffer of 1,000,001 bytes, since VB array bounds are
    ''' inclusive. The loop stops when Read returns 0 or the buffer is full, so only that many bytes
    ''' are kept. For example, a read of 300 bytes followed by 0 leaves iBytesRead at 300 and writes
    ''' 300 bytes.
    ''' </summary>
    Private Function GetFile(ByVal filename As String, ByVal newFile As String) As Boolean
        ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
        Dim request As HttpWebRequest = HttpWebRequest.Create(filename)
        Dim response As HttpWebResponse = Nothing
        Dim responseStream As Stream = Nothing
        Dim fs As FileStream = Nothing
        Try

            response = request.GetResponse
            responseStream = response.GetResponseStream

            Dim bBuffer(1000000) As Byte
            Dim iSize As Integer = bBuffer.Length
            Dim iBytesRead As Integer = 0

            Do While iSize > 0
                Dim iNumRead As Integer = responseStream.Read(bBuffer, iBytesRead, iSize)

                If iNumRead = 0 Then Exit Do

                iBytesRead += iNumRead
                iSize -= iNumRead
            Loop

            fs = New FileStream(newFile, FileMode.OpenOrCreate, FileAccess.Write)

            fs.Write(bBuffer, 0, iBytesRead)

            Return True
        Catch ex As Exception
            ' Any failure, whether request, read or write, returns False; Finally still closes
            ' whatever was opened.
            Return False
        Finally
            If fs IsNot Nothing Then fs.Close()
            If responseStream IsNot Nothing Then responseStream.Close()
            If response IsNot Nothing Then response.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns the default False when the file is absent.
    ''' </summary>
    Private Function checkfor_fileexists(ByVal strfname As String) As Boolean
        If File.Exists(strfname) = True Then
            checkfor_fileexists = True
        End If
    End Function
    Private Sub procto_delete_file(ByVal strfname As String)
        If File.Exists(strfname) = True Then
            File.Delete(strfname)
        End If

        Return
    End Sub

End Class

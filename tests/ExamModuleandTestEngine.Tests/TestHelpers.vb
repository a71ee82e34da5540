Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms

' What the test files share: the calls to the server stand-in that make the data a test starts from, and the
' answers to the dialogs the program shows while a test drives it.
Friend Module TestHelpers

    ' A call as start.sh makes it (curl --data-urlencode), for the data a test starts from.
    Friend Function Post(ByVal strpage As String, ByVal ParamArray strfields() As String) As String
        Dim values As New Specialized.NameValueCollection
        For Each strfield In strfields
            values.Add(Split(strfield, "=", 2)(0), Split(strfield, "=", 2)(1))
        Next
        Using client As New WebClient()
            Return Text.Encoding.UTF8.GetString(client.UploadValues(Modcon.gserverurl & "/" & strpage, values))
        End Using
    End Function

    ' A file put by FTP at strpath below functoretfinalftppath(), with the login of ftplogin.enc, as the program's
    ' uploads (frmcreatesubtest.procto_upload_filetoserver) and the candidate side put them.
    Friend Sub FtpUpload(ByVal strpath As String, ByVal bytfile() As Byte)
        Dim ftpRequest As FtpWebRequest = CType(WebRequest.Create(modexportexam.functoretfinalftppath() & "/" & strpath), FtpWebRequest)
        ftpRequest.Credentials = New NetworkCredential(Modcon.gstrserusername, Modcon.gstrserpasswd)
        ftpRequest.Method = WebRequestMethods.Ftp.UploadFile
        Using strm As Stream = ftpRequest.GetRequestStream()
            strm.Write(bytfile, 0, bytfile.Length)
        End Using
    End Sub

    ' Mono's message box paints its text itself and keeps it in a field; other boxes give their caption.
    Friend Function MessageText(ByVal frm As Form) As String
        Dim fld As FieldInfo = frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(fld Is Nothing, frm.Text, CStr(fld.GetValue(frm)))
    End Function

    ' Runs job and closes the message boxes (Form.Close, pressing none of their buttons) and the error log
    ' (frmexcelfileerrorlog) it shows; returns their texts. DialogAnswerer answers Yes instead, for the whole test.
    Friend Function CloseDialogs(ByVal job As Action) As List(Of String)
        Dim typmsgbox As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.MessageBox+MessageBoxForm")
        Dim lsttexts As New List(Of String)
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                         If frm.GetType() Is typmsgbox Then
                                             lsttexts.Add(MessageText(frm))
                                             frm.Close()
                                         ElseIf TypeOf frm Is frmexcelfileerrorlog Then
                                             lsttexts.Add(DirectCast(frm, frmexcelfileerrorlog).txtlog.Text)
                                             frm.Close()
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            job()
        End Using
        Return lsttexts
    End Function
End Module

' Answers the program's message boxes (Yes, or OK), input boxes (the next queued text) and Mono's file and folder dialogs
' (the next queued text as the file name, then Open; or as the folder, then OK) while a test drives a form, and keeps
' what the message boxes said.
' A WinForms timer of the test thread ticks inside the dialog's own loop.
Friend NotInheritable Class DialogAnswerer
    Implements IDisposable

    Friend ReadOnly Messages As New List(Of String)
    Friend ReadOnly Inputs As New Queue(Of String)
    Private WithEvents tmrdialogs As New Timer With {.Interval = 50}

    Friend Sub New()
        tmrdialogs.Start()
    End Sub

    Private Sub tmrdialogs_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrdialogs.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not frm.Modal OrElse frm.IsDisposed Then Continue For
            Dim objowner As Object = frm.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(frm)
            If TypeOf objowner Is FolderBrowserDialog Then
                If Inputs.Count > 0 Then
                    DirectCast(objowner, FolderBrowserDialog).SelectedPath = Inputs.Dequeue()
                    frm.DialogResult = DialogResult.OK
                End If
                Continue For
            End If
            Dim dlgfile As FileDialog = TryCast(objowner, FileDialog)
            If dlgfile IsNot Nothing Then
                If Inputs.Count > 0 Then
                    GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlgfile).Text = Inputs.Dequeue()
                    GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlgfile).PerformClick()
                End If
                Continue For
            End If
            Dim ctls = Descendants(frm)
            Dim txtinput As TextBox = ctls.OfType(Of TextBox)().FirstOrDefault()
            If txtinput Is Nothing Then
                Messages.Add(MessageText(frm))
                frm.DialogResult = If(ctls.OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = "Yes"), DialogResult.Yes, DialogResult.OK)
            ElseIf Inputs.Count > 0 Then
                txtinput.Text = Inputs.Dequeue()
                ctls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
            End If
        Next
    End Sub

    Private Shared Function Descendants(ByVal ctl As Control) As List(Of Control)
        Dim lstctls As New List(Of Control)
        For Each child As Control In ctl.Controls
            lstctls.Add(child)
            lstctls.AddRange(Descendants(child))
        Next
        Return lstctls
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrdialogs.Dispose()
    End Sub
End Class

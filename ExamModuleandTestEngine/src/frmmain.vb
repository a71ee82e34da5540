''' <summary>
''' Launcher driven by the command line, which is split on "#" into the global email id, mode and
''' optional candidate id. An empty command line exits. Mode "1" opens frmaddexam. Mode "2" sets a
''' default server when no config file or server URL exists, then opens frmauthoraddeditques.
''' </summary>
Public Class frmmain
    Private Sub frmmain_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim strcmd As String
        If Trim(Command()) = "" Then

            Application.Exit()
            Exit Sub
        End If
        strcmd = Command()
        Call procto_extractemailid(strcmd)
        Net.ServicePointManager.DefaultConnectionLimit = 9999 ' as frmadmin's login sets it for the session

        If gstrmode = "1" Then
            Dim objnew = New ExamModuleandTestEngine.frmaddexam()
            objnew.Show()
            Me.Dispose(False)
        ElseIf gstrmode = "2" Then
            If Not frmadmin.check_configfileexists() OrElse gserverurl = "" Then procto_setdefaultserver()
            Dim objnew = New ExamModuleandTestEngine.frmauthoraddeditques()
            objnew.Show()
            Me.Dispose(False)
        End If
    End Sub

    Private Sub procto_extractemailid(strcommandline As String)
        Dim strary() As String
        strary = Split(strcommandline, "#")
        If UBound(strary) > 0 Then
            gstremailid = strary(0)
            gstrmode = strary(1)
            If UBound(strary) > 1 Then
                gstrcandid = strary(2)
            End If
        End If

    End Sub
End Class

Option Strict On
Option Explicit On

Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ExamModuleandTestEngine.frmmain
            AddHandler Me.MainForm.Load, AddressOf MainForm_Load
        End Sub

        ' frmmain, and after it each screen, opens the next screen and then calls Dispose(False) on
        ' itself. On Windows that destroys its window, and the next open form becomes the main form.
        ' Mono only marks the form disposed: its window stays on screen, and a main form disposed
        ' while it loads ends the message loop. So the screen frmmain opened becomes the main form
        ' here, and a timer takes the windows of disposed forms off the screen.
        Private WithEvents tmrdisposedforms As New Global.System.Windows.Forms.Timer With {.Interval = 100}
        Private ReadOnly lstopenforms As New Global.System.Collections.Generic.List(Of Global.System.Windows.Forms.Form)

        Private Sub MainForm_Load(ByVal sender As Object, ByVal e As Global.System.EventArgs)
            For Each frm As Global.System.Windows.Forms.Form In Global.System.Windows.Forms.Application.OpenForms
                If frm IsNot sender AndAlso Not frm.IsDisposed Then
                    Me.MainForm = frm
                    lstopenforms.Add(CType(sender, Global.System.Windows.Forms.Form))
                    tmrdisposedforms.Start()
                    Exit Sub
                End If
            Next
            ' frmmain opened no screen: the command line was empty, and Mono drops the Application.Exit
            ' that frmmain makes before the message loop has started.
            CType(sender, Global.System.Windows.Forms.Form).BeginInvoke(New Global.System.Windows.Forms.MethodInvoker(AddressOf Global.System.Windows.Forms.Application.Exit))
        End Sub

        Private Sub tmrdisposedforms_Tick(ByVal sender As Object, ByVal e As Global.System.EventArgs) Handles tmrdisposedforms.Tick
            For Each frm As Global.System.Windows.Forms.Form In Global.System.Windows.Forms.Application.OpenForms
                If Not lstopenforms.Contains(frm) Then lstopenforms.Add(frm)
            Next
            For Each frm As Global.System.Windows.Forms.Form In lstopenforms.ToArray()
                If frm.IsDisposed Then
                    GetType(Global.System.Windows.Forms.Control).GetMethod("DestroyHandle", Global.System.Reflection.BindingFlags.NonPublic Or Global.System.Reflection.BindingFlags.Instance).Invoke(frm, Nothing)
                    lstopenforms.Remove(frm)
                End If
            Next
        End Sub
    End Class
End Namespace

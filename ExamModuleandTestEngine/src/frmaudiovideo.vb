''' <summary>
''' Plays a media file, named when the form is created and stored in the application folder, in an
''' embedded Windows Media Player control that starts on its own when the form loads. When the user
''' closes the window, the player is removed from its layout panel, then closed and disposed before
''' the form goes away.
''' </summary>
Public Class frmaudiovideo
    Dim strtmpname As String = ""
    Sub New(ByVal tmpval As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strtmpname = tmpval
    End Sub

    Private Sub butclose_Click(ByVal sender As System.Object, _
   ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()

    End Sub

    Private Sub frmaudiovideo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Me.TableLayoutPanel1.Controls.Remove(Me.AxWindowsMediaPlayer1)
            Me.AxWindowsMediaPlayer1.close()
            Me.AxWindowsMediaPlayer1.Dispose()
            Me.AxWindowsMediaPlayer1 = Nothing
        End If
    End Sub

    Private Sub frmaudiovideo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        AxWindowsMediaPlayer1.URL = App_path() & "\" & strtmpname
        AxWindowsMediaPlayer1.settings.autoStart = True

    End Sub
End Class

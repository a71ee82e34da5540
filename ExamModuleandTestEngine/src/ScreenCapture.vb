Imports System.Drawing.Imaging

Namespace Global.dllscreencapture
    Public Class ScreenCapture
        ' Writes what the screen shows in the window's client area to strfilename, overwriting it.
        Public Sub CaptureWindowToFile(ByVal handle As IntPtr, ByVal strfilename As String, ByVal format As ImageFormat)
            Dim ctl As Control = Control.FromHandle(handle)
            Using bmp As New Bitmap(ctl.ClientSize.Width, ctl.ClientSize.Height)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.CopyFromScreen(ctl.PointToScreen(Point.Empty), Point.Empty, ctl.ClientSize)
                End Using
                Using fs As New IO.FileStream(strfilename, IO.FileMode.Create)   ' a managed stream, so that MONO_IOMAP maps the path
                    bmp.Save(fs, format)
                End Using
            End Using
        End Sub
    End Class
End Namespace

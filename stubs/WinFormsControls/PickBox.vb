' Small replacement for the PickBox helper (not to be had here): WireControl lets the user move a
' control by dragging it and resize it by dragging near its right or bottom edge.
Imports System.Drawing
Imports System.Windows.Forms

Namespace PickBoxTest

    Public Class PickBox
        Private Const GRIP As Integer = 8
        Private ptstart As Point
        Private rectstart As Rectangle
        Private blnresizex, blnresizey, blndragging As Boolean

        Public Sub WireControl(ByVal ctl As Control)
            AddHandler ctl.MouseDown, AddressOf ctl_MouseDown
            AddHandler ctl.MouseMove, AddressOf ctl_MouseMove
            AddHandler ctl.MouseUp, Sub() blndragging = False
        End Sub

        Private Sub ctl_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim ctl = DirectCast(sender, Control)
            blndragging = e.Button = MouseButtons.Left
            ptstart = Control.MousePosition
            rectstart = ctl.Bounds
            blnresizex = e.X >= ctl.Width - GRIP
            blnresizey = e.Y >= ctl.Height - GRIP
        End Sub

        Private Sub ctl_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim ctl = DirectCast(sender, Control)
            If Not blndragging Then
                Dim onx = e.X >= ctl.Width - GRIP, ony = e.Y >= ctl.Height - GRIP
                ctl.Cursor = If(onx AndAlso ony, Cursors.SizeNWSE, If(onx, Cursors.SizeWE, If(ony, Cursors.SizeNS, Cursors.SizeAll)))
                Return
            End If
            Dim dx = Control.MousePosition.X - ptstart.X, dy = Control.MousePosition.Y - ptstart.Y
            If blnresizex OrElse blnresizey Then
                ctl.Size = New Size(If(blnresizex, Math.Max(GRIP * 2, rectstart.Width + dx), rectstart.Width),
                                    If(blnresizey, Math.Max(GRIP * 2, rectstart.Height + dy), rectstart.Height))
            Else
                ctl.Location = New Point(rectstart.X + dx, rectstart.Y + dy)
            End If
        End Sub
    End Class

End Namespace

' Stand-in for the Windows Media Player ActiveX control (AxWMPLib; no COM here). A plain Control
' with the members that frmaudiovideo uses: it keeps the clip's URL and shows its name, it plays
' nothing.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace AxWMPLib

    Public Class WMPSettings
        Public Property autoStart As Boolean
    End Class

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Private strurl As String = ""

        Public Property OcxState As AxHost.State
        Public ReadOnly Property settings As New WMPSettings()

        Public Property URL As String
            Get
                Return strurl
            End Get
            Set(ByVal value As String)
                strurl = value
                Invalidate()
            End Set
        End Property

        Public Sub New()
            BackColor = Color.Black
        End Sub

        Public Sub close()
            strurl = ""
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawString(IO.Path.GetFileName(strurl), Font, Brushes.White, 8, 8)
        End Sub
    End Class

End Namespace

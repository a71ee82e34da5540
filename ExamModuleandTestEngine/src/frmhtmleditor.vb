Imports System.IO
''' <summary>
''' Edits the HTML of a question or an explanation as text. OK writes it to htmleditortxt.txt in
''' the program folder, which the caller reads back after ShowDialog; an empty text is written as
''' "&lt;P&gt;&lt;/P&gt;", which the callers take as empty. Cancel writes nothing, so the caller
''' keeps what it had. strmode is "aq" (add) or "eq" (edit); strtext "aq" means nothing to edit.
''' </summary>
Public Class frmhtmleditor

    Public Sub New(ByVal strtext As String, ByVal strmode As String)
        InitializeComponent()
        If strtext <> "aq" Then txthtml.Text = strtext
        If strmode = "eq" Then Me.Text = "Edit - " & Me.Text
    End Sub

    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        File.WriteAllText(App_path() & "\" & "htmleditortxt.txt", IIf(Trim(txthtml.Text) = "", "<P></P>", txthtml.Text))
        Me.Close()
    End Sub

    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the picture into the program folder, where the callers look for the files an IMG
    ''' tag names, and puts the tag at the caret.
    ''' </summary>
    Private Sub butimage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butimage.Click
        Dim openDialog1 As New OpenFileDialog
        openDialog1.Filter = "All Pictures|*.bmp;*.jpg;*.jpeg;*.gif;*.png"
        If openDialog1.ShowDialog <> DialogResult.OK Then Exit Sub
        Dim strfile As String = Path.GetFileName(openDialog1.FileName)
        If validate_imagefile(strfile) = False Then
            MsgBox("Select valid image file, only alphanumeric character,space,hyphen and underscore allowed in image file name")
            Exit Sub
        End If
        If Not File.Exists(App_path() & "\" & strfile) Then File.Copy(openDialog1.FileName, App_path() & "\" & strfile)
        txthtml.SelectedText = "<IMG src=""" & strfile & """>"
    End Sub
End Class

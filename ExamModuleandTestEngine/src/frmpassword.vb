Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Compression

' Asks the export password of an .auth file before importing it (strtype "imp"). frmaddexam.procto_importexam opens
' it when the exam holds a login: frmaddexam.procto_fetch_emailid has then put its password in exportpass.
Public Class frmpassword
    Dim strtype As String
    Dim strfilename As String

    Public Sub New(ByVal strty As String, ByVal strfile As String)
        InitializeComponent()
        strtype = strty
        strfilename = strfile
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        If txtpassword.Text = "" Then
            MsgBox("Please enter the password", MsgBoxStyle.Information, "Import Exam")
            txtpassword.Focus()
        ElseIf txtpassword.Text <> exportpass Then
            MsgBox("Wrong password, please enter the correct password", MsgBoxStyle.Information, "Import Exam")
            txtpassword.Text = ""
            txtpassword.Focus()
        Else
            If procto_importexam() Then
                MsgBox("Imported successfully")
            End If
            Me.Close()
        End If
    End Sub

    ' The import of frmaddexam.procto_importexam: the .auth (a zip) is extracted to App_path\<its name>, replacing an
    ' exam of that name if the author agrees. False when nothing was imported.
    Friend Function procto_importexam() As Boolean
        Dim strzipfilename As String = Path.ChangeExtension(strfilename, ".zip")
        Dim extractPath As String = App_path() & "\" & Split(Path.GetFileName(strfilename), ".")(0)
        File.Move(strfilename, strzipfilename)
        If Directory.Exists(extractPath) Then
            If MsgBox("Exam is already exist , Do you want to replace? ", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                File.Move(strzipfilename, strfilename)
                Return False
            End If
            If Not con Is Nothing Then
                con.Close()
                con = Nothing
            End If
            Directory.Delete(extractPath, True)
        End If
        ZipFile.ExtractToDirectory(strzipfilename, extractPath)
        check_table_exists_indatabse(extractPath)
        File.Move(strzipfilename, strfilename)
        Return True
    End Function

    ' Exams exported by older versions lack these tables (frmaddexam.check_table_exists_indatabse).
    Private Sub check_table_exists_indatabse(ByVal strpath As String)
        Dim cmd As OleDbCommand
        Dim Restrictions(3) As String
        Dim con1 As New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & strpath & "\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        con1.Open()
        Restrictions(2) = "FillNBlankType1"
        If con1.GetSchema("Tables", Restrictions).Rows.Count = 0 Then
            cmd = New OleDbCommand("CREATE TABLE FillNBlankType1(AnsSrNo INTEGER , Answer Memo ,AnsSel Memo,QID number,AnsCtlVisible YesNo)", con1)
            cmd.ExecuteNonQuery()
        End If
        Restrictions(2) = "User_login"
        If con1.GetSchema("Tables", Restrictions).Rows.Count = 0 Then
            cmd = New OleDbCommand("CREATE TABLE User_login(user_emailid Text , User_pass Text)", con1)
            cmd.ExecuteNonQuery()
        End If
        con1.Close()
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
End Class

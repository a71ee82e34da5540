Imports System.Data.OleDb
Imports System.IO
''' <summary>
''' The hub of the local question bank: the exam in gfoldername, its database opened on con by
''' procto_accdatabase. The editors it opens come back to a new Frmauthor when they close.
''' </summary>
Public Class Frmauthor

    Private Sub Frmauthor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblexamname.Text = gfoldername
        procto_addlogo()
        ' With no question yet there is nothing to configure, edit or preview.
        If fetch_totalques() = 0 Then
            butexamconf.Enabled = False
            buteditdelete.Enabled = False
            butpreview.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' gstrevent "a" makes the editor chosen in frminsert add after the last QId. gstrqtype is
    ''' cleared so frminsert leaves every question type enabled.
    ''' </summary>
    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        If check_category_exists() = False Then
            MsgBox("Plase enter the category details before entering questions , Click Category button", vbInformation, "Add new question")
            Exit Sub
        End If
        gstrevent = "a"
        gstrqtype = ""
        Dim objinsert As New frminsert
        objinsert.Show()
        Me.Hide()
    End Sub

    Private Sub buteditdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buteditdelete.Click
        Dim objreview As New frmreview
        objreview.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Adds a category to the Categories table of the exam under the next free Index. The names
    ''' already there are listed in the prompt.
    ''' </summary>
    Private Sub butcategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcategory.Click
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim strcatlist As String = ""
        Dim intcatind As Integer = 0
        cmd = New OleDbCommand("select [Index],CatName from Categories order by [Index]", con)
        reader = cmd.ExecuteReader
        While reader.Read
            strcatlist = strcatlist & reader.Item(1) & vbCrLf
            intcatind = reader.Item(0)
        End While
        reader.Close()

        Dim strcatname As String = Trim(InputBox("Categories of this exam:" & vbCrLf & strcatlist & vbCrLf & "Enter the new category name", "Category"))
        If strcatname = "" Then Exit Sub
        cmd = New OleDbCommand("select CatName from Categories where CatName=?", con)
        cmd.Parameters.AddWithValue("@CatName", strcatname)
        reader = cmd.ExecuteReader
        If reader.HasRows Then
            reader.Close()
            MsgBox("Category already exists", MsgBoxStyle.Information, "Category")
            Exit Sub
        End If
        reader.Close()
        cmd = New OleDbCommand("insert into Categories([Index],CatName) values(?,?)", con)
        cmd.Parameters.AddWithValue("@Index", intcatind + 1)
        cmd.Parameters.AddWithValue("@CatName", strcatname)
        cmd.ExecuteNonQuery()
        MsgBox("Category added", MsgBoxStyle.Information, "Category")
    End Sub

    Private Sub butexamconf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butexamconf.Click
        Dim objexamconf As New frmexamconf
        objexamconf.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens dllexampreview's preview on the open exam. exampreview.txt marks a preview as open: the
    ''' preview deletes it when it closes, and frmaddexam when it starts. The preview compiles its
    ''' own copy of Modcon, so its connection, exam folder, picture path and question count are
    ''' set there.
    ''' </summary>
    Private Sub butpreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butpreview.Click
        Dim strmarker As String = App_path() & "\exampreview.txt"
        If File.Exists(strmarker) Then
            MsgBox("Already opened")
            Exit Sub
        End If
        procto_fill_previewtables()
        File.WriteAllText(strmarker, gfoldername)
        dllexampreview.Modcon.gfoldername = gfoldername
        dllexampreview.Modcon.procto_accdatabase()
        ' Pictures are loaded as gstrpath & file name; "/" because Image.FromFile takes no "\" under Mono.
        dllexampreview.Modcon.gstrpath = App_path() & "/" & gfoldername & "/"
        dllexampreview.Modcon.gintExTotQues = gintExTotQues
        Dim objpreview As New dllexampreview.frmexam
        objpreview.Show()
    End Sub

    ''' <summary>
    ''' The preview walks QuestIds by Index over every question, and shows the options of an S or
    ''' M question in the AnsIds order, here the order of Answers.Index.
    ''' </summary>
    Private Sub procto_fill_previewtables()
        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim intind As Integer = 0
        cmd = New OleDbCommand("delete * from QuestIds", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("select QId from Questions order by QId", con)
        reader = cmd.ExecuteReader
        While reader.Read
            intind = intind + 1
            cmd = New OleDbCommand("insert into QuestIds([Index],QId) values(?,?)", con)
            cmd.Parameters.AddWithValue("@Index", intind)
            cmd.Parameters.AddWithValue("@QId", reader.Item(0))
            cmd.ExecuteNonQuery()
        End While
        reader.Close()
        gintExTotQues = intind
        cmd = New OleDbCommand("delete * from AnsIds", con)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand("insert into AnsIds(AnsId,Qid,[Index]) select [Index],QId,[Index] from Answers", con)
        cmd.ExecuteNonQuery()
    End Sub

    Private Function check_category_exists() As Boolean
        Dim cmd As New OleDbCommand("select count(*) from Categories", con)
        Dim reader As OleDbDataReader = cmd.ExecuteReader
        reader.Read()
        check_category_exists = reader.Item(0) > 0
        reader.Close()
    End Function

    Private Function fetch_totalques() As Integer
        Dim cmd As New OleDbCommand("select count(*) from Questions", con)
        Dim reader As OleDbDataReader = cmd.ExecuteReader
        reader.Read()
        fetch_totalques = reader.Item(0)
        reader.Close()
    End Function

    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Me.Close from Close also counts as UserClosing, so both return to the local exams screen.
    ''' </summary>
    Private Sub Frmauthor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Dim frmad As New frmaddexam
            frmad.Show()
        End If
    End Sub

    Private Sub procto_addlogo()
        If System.IO.File.Exists(My.Application.Info.DirectoryPath + "\custombanner.png") Then
            PictureBox1.Image = Drawing.Image.FromFile(My.Application.Info.DirectoryPath + "/custombanner.png")
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            PictureBox1.Image = Drawing.Image.FromFile(My.Application.Info.DirectoryPath + "/banner.png")
            PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        End If
    End Sub
End Class

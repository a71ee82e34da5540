Imports System.Data.OleDb
Imports System.IO

' Exam details: "a" creates a new local exam (mode 1); "e" edits the details of the exam gfoldername (from
' frmeditdeleteexamdet). The exam's settings are edited in frmexamconf.
Public Class frmexaminfo
    ''' <summary>
    ''' "e" selects the edit layout; any other value, including "a", leaves the add layout.
    ''' </summary>
    Dim strtype As String

    Public Sub New(ByVal strty As String)
        InitializeComponent()
        strtype = strty
    End Sub

    Private Sub frmexaminfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If strtype = "e" Then
            Me.Text = "Edit Exam Details"
            lbltemptext.Text = "Edit Exam Details"
            ' In edit mode the name is shown only as a label, so it cannot be changed, but the
            ' hidden text box still carries it to the save.
            txtexamname.Visible = False
            lblexamnamedisp.Visible = True
            display_examinfo()
        Else
            lblexamnamedisp.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reads only the first examinfo row through the shared con. The box falls back to gfoldername
    ''' when the table is empty, and &amp; "" turns a DBNull field into an empty string.
    ''' </summary>
    Private Sub display_examinfo()
        procto_accdatabase()
        Dim cmd As New OleDbCommand("select * from examinfo", con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        txtexamname.Text = gfoldername
        If dr.Read() Then
            txtexamname.Text = dr("examname") & ""
            txtexamnumber.Text = dr("examnumber") & ""
            txtcompanyname.Text = dr("companyname") & ""
            txtauthorname.Text = dr("authorname") & ""
        End If
        dr.Close()
        con.Close()
        lblexamnamedisp.Text = txtexamname.Text
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Dim strexamname As String = Trim(txtexamname.Text)
        If strexamname = "" Then
            MsgBox("Please enter the exam name", MsgBoxStyle.Information, Me.Text)
            txtexamname.Focus()
        ElseIf strexamname Like "*[!A-Za-z0-9 -]*" Then
            MsgBox("Enter valid exam name, alphanumeric characters, hyphen and space allowed", MsgBoxStyle.Information, Me.Text)
            txtexamname.Focus()
        ElseIf Trim(txtexamnumber.Text) = "" Then
            MsgBox("Please enter the exam number", MsgBoxStyle.Information, Me.Text)
            txtexamnumber.Focus()
        ElseIf Trim(txtcompanyname.Text) = "" Then
            MsgBox("Please enter the company name", MsgBoxStyle.Information, Me.Text)
            txtcompanyname.Focus()
        ElseIf Trim(txtauthorname.Text) = "" Then
            MsgBox("Please enter the author name", MsgBoxStyle.Information, Me.Text)
            txtauthorname.Focus()
        ElseIf strtype = "a" AndAlso Directory.Exists(App_path() & "\" & strexamname) Then
            MsgBox("Exam already exists", MsgBoxStyle.Information, Me.Text)
            txtexamname.Focus()
        ElseIf strtype = "a" Then
            procto_create_localexam(strexamname, Trim(txtexamnumber.Text), Trim(txtcompanyname.Text), Trim(txtauthorname.Text))
            MsgBox("Exam created successfully", MsgBoxStyle.Information, Me.Text)
            Me.Close()
        Else
            ' Edit path: opens con, saves the four fields, then closes con again.
            procto_accdatabase()
            procto_save_examinfo(strexamname, Trim(txtexamnumber.Text), Trim(txtcompanyname.Text), Trim(txtauthorname.Text))
            con.Close()
            MsgBox("Exam details updated successfully", MsgBoxStyle.Information, Me.Text)
            Me.Close()
        End If
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every user close, including the Me.Close after a successful save, returns to frmaddexam.
    ''' </summary>
    Private Sub frmexaminfo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim frmobj As New frmaddexam
                frmobj.Show()
                Me.Dispose()
        End Select
    End Sub
End Class

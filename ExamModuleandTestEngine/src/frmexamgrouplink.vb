' Lets the user pick an exam and tick which candidate groups are linked to it, then rebuilds the
' link tables in the author database from two grids. On load the candidate grid and the group grid
' are filled first, each through its own short-lived connection. Then exam names are listed from
' application subfolders that contain exam.enc. str_tmpfoldername holds the folder names in the
' same order as the combo items, so a selected index maps back to its folder, which is stored in
' gfoldername. Choosing an exam ticks the groups already linked to it, and OK rewrites
' Cand_Details, group_details and Tbl_Examgrouplink using the shared connection con.
Imports System.Data.OleDb
Imports System.IO

Public Class frmexamgrouplink
    ''' <summary>
    ''' Folder names kept parallel to cboexamname.Items; each write is followed by a ReDim Preserve,
    ''' so the array always ends with one unused slot.
    ''' </summary>
    Dim str_tmpfoldername() As String
    Private Sub frmexamgrouplink_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' Only a user-initiated close disposes the form; other close reasons fall through
                ' the Select without action.
                Me.Dispose()


        End Select
    End Sub

    Private Sub frmexamgrouplink_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Order matters: both grids must be filled before fetch_examdetails sets SelectedIndex,
        ' because that raises SelectedIndexChanged, which reads dggroupdetails.
        populate_canddetails()
        populate_groupdetails()
        fetch_examdetails()

    End Sub

    ''' <summary>
    ''' Collects qualifying folders into strtmp first, then for each one records the folder name,
    ''' reads its exam.enc and adds the derived exam name to the combo.
    ''' </summary>
    Private Sub fetch_examdetails()
        Dim intfor As Integer = 0
        Dim strfilename As String = ""
        Dim strtmpexamname As String
        Dim tmaindirectory As DirectoryInfo
        Dim dirscount() As DirectoryInfo
        Dim strtmp() As String
        Dim strfoldername As String
        ReDim strtmp(0)
        ReDim str_tmpfoldername(0)
        tmaindirectory = New DirectoryInfo(My.Application.Info.DirectoryPath)

        dirscount = tmaindirectory.GetDirectories("*.*")
        For Each dir As DirectoryInfo In dirscount

            Dim dirinfo As New DirectoryInfo(dir.Name)
            Dim dirtypename As String = dir.Name
            Dim dirpath As String = dir.FullName


            ' The imagefiles folder holds the database and is skipped even if it contains
            ' exam.enc.
            If dirtypename <> "imagefiles" Then
                Dim blnfold As Boolean = check_file_exists1(dirpath)
                If blnfold = True Then
                    ' Write-then-grow pattern: with folders A and B, strtmp ends as {A, B,
                    ' Nothing} with UBound 2, so the loop below stops at UBound - 1 to skip the
                    ' empty slot.
                    strtmp(UBound(strtmp)) = dir.Name
                    ReDim Preserve strtmp(UBound(strtmp) + 1)
                End If
            End If

        Next
        For intfor = 0 To UBound(strtmp) - 1
            strfoldername = strtmp(intfor)
            ' Filled in the same order as the combo items added below, so combo index i matches
            ' str_tmpfoldername(i).
            str_tmpfoldername(UBound(str_tmpfoldername)) = strfoldername
            ReDim Preserve str_tmpfoldername(UBound(str_tmpfoldername) + 1)
            ' The displayed name comes from the whitespace-stripped contents of exam.enc, not from
            ' the folder name.
            strfilename = procto_readrfrom_directory(strfoldername)

            strtmpexamname = procto_extract_examname(strfilename)

            cboexamname.Items.Add(strtmpexamname)


        Next
        ' Setting SelectedIndex raises SelectedIndexChanged, which loads the group ticks for the
        ' first exam.
        If cboexamname.Items.Count <> 0 Then
            cboexamname.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Returns the text before the first underscore, for example "Maths_2_set" becomes "Maths";
    ''' text without an underscore is returned unchanged.
    ''' </summary>
    Private Function procto_extract_examname(ByVal strtmpexamname As String) As String
        Dim tmpstrarr() As String = Split(strtmpexamname, "_")
        If UBound(tmpstrarr) > 0 Then
            strtmpexamname = tmpstrarr(0)
        End If
        Return strtmpexamname
    End Function
    Private Function procto_readrfrom_directory(ByVal strfilename As String) As String

        Dim filepath As String
        ' The read only finds the file checked earlier if Modcon.App_path names the same directory
        ' that fetch_examdetails scanned through My.Application.Info.DirectoryPath.
        filepath = Modcon.App_path & "\" & strfilename & "\" & "exam.enc"

        ' ReadAllText throws if the file is missing; the shown caller only passes folders that
        ' passed check_file_exists1.
        Dim body As String = System.IO.File.ReadAllText(filepath)
        body = RemoveAllWhitespace(body)

        Return body
    End Function
    ''' <summary>
    ''' Returns True exactly when exam.enc exists directly inside destpath.
    ''' </summary>
    Private Function check_file_exists(ByVal destpath As String) As Boolean
        Dim blnfoldexists As Boolean
        blnfoldexists = True

        Dim strpath1 As String = destpath & "\exam.enc"

        If File.Exists(strpath1) = False Then
            blnfoldexists = False

        Else

        End If

        Return blnfoldexists
    End Function
    ''' <summary>
    ''' Same test as check_file_exists; this is the variant fetch_examdetails uses to accept a
    ''' folder.
    ''' </summary>
    Private Function check_file_exists1(ByVal destpath As String) As Boolean
        Dim blnfoldexists As Boolean
        blnfoldexists = True

        Dim strpath1 As String = destpath & "\exam.enc"

        If File.Exists(strpath1) = False Then
            blnfoldexists = False

        Else


        End If

        Return blnfoldexists
    End Function
    ''' <summary>
    ''' Binds a DataSet of candidate names and emails to the grid; column indexes 0 and 1 follow the
    ''' column order of the select.
    ''' </summary>
    Private Sub populate_canddetails1()
        Dim adcategory As OleDbDataAdapter = New OleDbDataAdapter("select candname,candemailid from Cand_Details order by candid", con)
        Dim cds As New DataSet()
        adcategory.Fill(cds)

        dgaddcandgroup.DataSource = cds.Tables(0)

        ' Clearing the locals does not unbind anything, because the grid still holds its own
        ' reference to the DataTable.
        cds = Nothing
        adcategory = Nothing

        dgaddcandgroup.Columns(0).HeaderText = "Candidate Name"
        dgaddcandgroup.Columns(0).Width = 200
        dgaddcandgroup.Columns(1).HeaderText = "Email-Id"
        dgaddcandgroup.Columns(1).Width = 200

    End Sub

    ''' <summary>
    ''' Fills the candidate grid row by row: cell 0 holds a serial number with candid in its Tag,
    ''' cell 1 holds the name with the password in its Tag, and cell 2 holds the email.
    ''' save_groupdetails and insert_candidateandgroupdetails read these Tags back.
    ''' </summary>
    Private Sub populate_canddetails()

        Dim introw As Integer
        Dim dbcon1 As OleDbConnection = Nothing
        Dim selcomm1 As OleDbCommand
        Dim selread1 As OleDbDataReader


        Dim intcandid As Integer
        Dim strcandname As String
        Dim stremailid As String
        Dim strpass As String

        Try
            dbcon1 = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & Modcon.App_path & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            dbcon1.Open()

        Catch ex As Exception
            ' On a failed open, the grid is left empty and no reader is created.
            MsgBox("Connection failed")
            Exit Sub
        End Try

        selcomm1 = New OleDbCommand("SELECT * from Cand_Details order by candid", dbcon1)

        selread1 = selcomm1.ExecuteReader

        Try
        While selread1.Read


            ' Fields are read by position, which assumes the table order candid, name, email,
            ' password; a Null in any of them raises a conversion error, and the Finally still
            ' runs.
            intcandid = selread1(0)
            strcandname = selread1(1)
            stremailid = selread1(2)
            strpass = selread1(3)

            dgaddcandgroup.Rows.Add()
            ' introw starts at 0 and matches the index of the row just appended; the visible
            ' serial is introw + 1.
            dgaddcandgroup.Rows(introw).Cells(0).Value = introw + 1
            dgaddcandgroup.Rows(introw).Cells(0).Tag = intcandid
            dgaddcandgroup.Rows(introw).Cells(1).Value = strcandname
            dgaddcandgroup.Rows(introw).Cells(1).Tag = strpass
            dgaddcandgroup.Rows(introw).Cells(2).Value = stremailid

            introw = introw + 1
        End While

        Finally
        ' The Finally closes the reader and connection even when filling the grid throws.
        selread1.Close()
        selread1 = Nothing

        If dbcon1.State = ConnectionState.Open Then
            dbcon1.Close()


            dbcon1 = Nothing
        End If
        End Try

    End Sub
    ''' <summary>
    ''' Inserts a checkbox column at position j named "group" plus the group id, with the group name
    ''' as header. Selection colours are set to the normal window colours so that selected rows look
    ''' unselected.
    ''' </summary>
    Private Sub add_checkbox_column(ByVal strgroupname As String, ByVal j As Integer, ByVal intgrpid As Integer)
        Dim tmpColumn As New DataGridViewCheckBoxColumn
        tmpColumn.HeaderText = strgroupname

        tmpColumn.Name = "group" & intgrpid
        tmpColumn.Width = 65
        dgaddcandgroup.Columns.Insert(j, tmpColumn)

        dgaddcandgroup.EndEdit()

        dgaddcandgroup.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        dgaddcandgroup.DefaultCellStyle.SelectionBackColor = Color.FromKnownColor(KnownColor.Window)

        dgaddcandgroup.DefaultCellStyle.SelectionForeColor = Color.FromKnownColor(KnownColor.ControlText)
    End Sub
    Private Sub populate_exmdetails()

    End Sub
    Private Sub add_checkboxcoltoexam(ByVal strgroupname As String, ByVal j As Integer, ByVal intgrpid As Integer)

    End Sub
    Private Sub butcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub
    Private Sub butok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butok.Click
        save_groupdetails()
    End Sub
    Private Sub insert_canddetails(ByVal intcandid As Integer, ByVal strcandname As String, ByVal stremailid As String, ByVal strpass As String)


        Dim thisselcomm3 As OleDbCommand
        Dim selcandid As OleDbDataReader
        Dim insertcomm As OleDbCommand

        ' Inserts a candidate only if no row with that candid exists yet, so a candidate reached
        ' through several ticked groups is written once.
        thisselcomm3 = New OleDbCommand("select * from Cand_Details where candid=" & intcandid, con)

        selcandid = thisselcomm3.ExecuteReader

        If selcandid.HasRows = False Then
            ' OleDb binds ? markers by position, not by name, so the AddWithValue calls must
            ' follow the column order; Nothing values are stored as empty strings.
            insertcomm = New OleDbCommand("insert into Cand_Details(candid,candname,candemailid,candpassword) values(" & intcandid & ",?,?,?)", con)
            insertcomm.Parameters.AddWithValue("candname", If(strcandname, ""))
            insertcomm.Parameters.AddWithValue("candemailid", If(stremailid, ""))
            insertcomm.Parameters.AddWithValue("candpassword", If(strpass, ""))
            insertcomm.ExecuteNonQuery()

        End If

        selcandid.Close()
    End Sub
    Private Sub delete_canddetails(ByVal intcandid As Integer, ByVal strcandname As String, ByVal stremailid As String)

        Dim thisdeletecomm3 As OleDbCommand

        ' Removes every Cand_Details row with this candid; only the id takes part in the query.
        thisdeletecomm3 = New OleDbCommand("delete * from Cand_Details where candid=" & intcandid, con)
        thisdeletecomm3.ExecuteNonQuery()

    End Sub
    Private Sub cboexamname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboexamname.KeyPress
        ' Discards typed keys so the combo can only change through list selection, which keeps its
        ' index aligned with str_tmpfoldername.
        e.Handled = True
    End Sub

    Private Sub cboexamname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboexamname.SelectedIndexChanged
        Dim intgrpid As Integer
        Dim intselectindex As Integer = 0
        Dim strgrpname As String

        If cboexamname.Text <> "" Then
            intselectindex = cboexamname.SelectedIndex
            ' gfoldername then serves as the examname value in check_groupname_exists.
            gfoldername = str_tmpfoldername(intselectindex)
            Call procto_accdatabase()
            For introw As Integer = 0 To dggroupdetails.Rows.Count - 1

                intgrpid = dggroupdetails.Rows(introw).Cells(0).Tag
                strgrpname = dggroupdetails.Rows(introw).Cells(1).Value

                ' Ticks column 2 when a Tbl_Examgrouplink row with typeid "eg" exists for this
                ' group name and exam folder, and clears it otherwise.
                If check_groupname_exists(strgrpname) = True Then

                    dggroupdetails.Rows(introw).Cells(2).Value = True

                ElseIf check_groupname_exists(strgrpname) = False Then
                    dggroupdetails.Rows(introw).Cells(2).Value = False
                End If

            Next
        End If
        ' con is closed and released after every selection; save_groupdetails calls
        ' procto_accdatabase again before using it.
        con.Close()
        con = Nothing

    End Sub
    ''' <summary>
    ''' Returns True when at least one Cand_Details row has this candid.
    ''' </summary>
    Private Function check_candexists(ByVal intcandid As Integer, ByVal stremailid As String) As Boolean
        Dim blncandexists As Boolean = False
        Dim tmpcheckselcomm As OleDbCommand
        Dim tmpselanswer As OleDbDataReader

        tmpcheckselcomm = New OleDbCommand("select * from Cand_Details where candid=" & intcandid, con)

        tmpselanswer = tmpcheckselcomm.ExecuteReader
        If tmpselanswer.HasRows = True Then
            blncandexists = True

        Else
            blncandexists = False
        End If

        tmpselanswer.Close()
        Return blncandexists

    End Function
    ''' <summary>
    ''' Has no declared return type, so it returns a boxed Boolean through assignment to the
    ''' function name.
    ''' </summary>
    Private Function check_groupname_exists(ByVal strgrpname As String)

        Dim tmpcheckselcomm As OleDbCommand
        Dim tmpselanswer As OleDbDataReader
        Dim strtyp As String = "eg"
        ' typeid "eg" marks exam-to-group links and "cg" marks candidate-to-group links, both
        ' stored in Tbl_Examgrouplink; the parameters are added in ? order, groupname then
        ' examname.
        tmpcheckselcomm = New OleDbCommand("select * from Tbl_Examgrouplink where groupname=? and examname=? and typeid='" & strtyp & "'", con)
        tmpcheckselcomm.Parameters.AddWithValue("groupname", If(strgrpname, ""))
        tmpcheckselcomm.Parameters.AddWithValue("examname", If(gfoldername, ""))

        tmpselanswer = tmpcheckselcomm.ExecuteReader
        If tmpselanswer.HasRows = True Then
            check_groupname_exists = True

        Else
            check_groupname_exists = False
        End If

        tmpselanswer.Close()

    End Function

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the group grid with a serial number in cell 0, the groupid in its Tag, and the name in
    ''' cell 1. When group_details is empty, a single "Default group" row is added with no Tag,
    ''' which save_groupdetails later reads as groupid 0.
    ''' </summary>
    Private Sub populate_groupdetails()
        Dim dbcon1 As OleDbConnection = Nothing
        Dim selcomm1 As OleDbCommand
        Dim selread1 As OleDbDataReader

        Dim introw As Integer
        Dim intgrpid As Integer
        Dim strgrpname As String


        Try
            dbcon1 = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & Modcon.App_path & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            dbcon1.Open()

        Catch ex As Exception
            MsgBox("Connection failed")
            Exit Sub
        End Try

        selcomm1 = New OleDbCommand("SELECT * from group_details order by groupid", dbcon1)

        selread1 = selcomm1.ExecuteReader
        If selread1.HasRows = False Then
            dggroupdetails.Rows.Add()
            dggroupdetails.Rows(0).Cells(0).Value = 1
            dggroupdetails.Rows(0).Cells(1).Value = "Default group"
        Else
            While selread1.Read


                intgrpid = selread1(0)
                strgrpname = selread1(1)


                dggroupdetails.Rows.Add()
                dggroupdetails.Rows(introw).Cells(0).Value = introw + 1
                dggroupdetails.Rows(introw).Cells(0).Tag = intgrpid
                dggroupdetails.Rows(introw).Cells(1).Value = strgrpname


                introw = introw + 1
            End While
        End If


        ' Closes the reader and connection after the rows are read.
        selread1.Close()

        If dbcon1.State = ConnectionState.Open Then
            dbcon1.Close()


            dbcon1 = Nothing

        End If

    End Sub
    ''' <summary>
    ''' Requires a selected exam, then rebuilds everything from the grids. It first clears
    ''' Cand_Details and group_details completely, removes this exam's "eg" links and all "cg"
    ''' links, and then reinserts each group row. Ticked groups get an "eg" link plus their
    ''' candidate links and candidate rows, and unticked groups have their "eg" link deleted.
    ''' </summary>
    Private Sub save_groupdetails()

        Dim strtyp As String = "eg"
        Dim strselectname As String = "cg"
        Dim strcandname As String = ""
        Dim stremailid As String = ""
        Dim strpass As String = ""
        Dim tmpinsertcomm As OleDbCommand
        Dim strgrpname As String
        Dim intgrpid As Integer
        Dim intexamid As Integer = 0
        Dim intcand As Integer
        Dim blncheck As Boolean
        Dim intselectindex As Integer = 0
        Dim int_arrcandid() As Integer
        If cboexamname.Text = "" Then
            MsgBox("select the exam")
        Else

            intselectindex = cboexamname.SelectedIndex
            gfoldername = str_tmpfoldername(intselectindex)
            Call procto_accdatabase()

            ' Whole tables are emptied rather than per-exam rows, so afterwards they hold only
            ' what the grids and the ticked groups write back.
            tmpinsertcomm = New OleDbCommand("delete * from Cand_Details", con)
            tmpinsertcomm.ExecuteNonQuery()
            tmpinsertcomm = New OleDbCommand("delete * from group_details", con)
            tmpinsertcomm.ExecuteNonQuery()

            tmpinsertcomm = New OleDbCommand("delete * from Tbl_Examgrouplink where typeid='" & strtyp & "' and examname=?", con)
            tmpinsertcomm.Parameters.AddWithValue("examname", If(gfoldername, ""))
            tmpinsertcomm.ExecuteNonQuery()
            ' Candidate-group links are removed for every group, not just the groups of this exam.
            tmpinsertcomm = New OleDbCommand("delete * from Tbl_Examgrouplink where typeid='" & strselectname & "'", con)
            tmpinsertcomm.ExecuteNonQuery()
            For intdgrow As Integer = 0 To dggroupdetails.Rows.Count - 1

                intgrpid = dggroupdetails.Rows(intdgrow).Cells(0).Tag
                strgrpname = dggroupdetails.Rows(intdgrow).Cells(1).Value
                ' Every group row is written back whether ticked or not; for the untagged "Default
                ' group" row, Tag Nothing converts to groupid 0.
                tmpinsertcomm = New OleDbCommand("insert into group_details(groupid,groupname) values(" & intgrpid & ",?)", con)
                tmpinsertcomm.Parameters.AddWithValue("groupname", If(strgrpname, ""))
                tmpinsertcomm.ExecuteNonQuery()

                ' Convert.ToBoolean(Nothing) is False, so a checkbox that was never set counts as
                ' unticked.
                blncheck = Convert.ToBoolean(dggroupdetails.Rows(intdgrow).Cells(2).Value)

                If blncheck = True Then

                    strgrpname = dggroupdetails.Rows(intdgrow).Cells(1).Value

                    tmpinsertcomm = New OleDbCommand("insert into Tbl_Examgrouplink(typeid,groupname,examname) values('" & strtyp & "',?,?)", con)
                    tmpinsertcomm.Parameters.AddWithValue("groupname", If(strgrpname, ""))
                    tmpinsertcomm.Parameters.AddWithValue("examname", If(gfoldername, ""))
                    tmpinsertcomm.ExecuteNonQuery()
                    ' The "Default group" links every candidate shown in the candidate grid; other
                    ' groups use the ids returned for them.
                    If strgrpname = "Default group" Then
                        Call insert_candidateandgroupdetails(strgrpname)
                    Else
                        int_arrcandid = fetch_groupdetails_for_candidates(strgrpname)
                        ' The returned array carries a trailing empty slot: ids {5, 9} arrive as
                        ' {5, 9, 0} with UBound 2, so the loop covers indexes 0 and 1. A failed
                        ' connection returns {0}, and the loop does not run.
                        For tmpcount As Integer = 0 To UBound(int_arrcandid) - 1
                            tmpinsertcomm = New OleDbCommand("insert into Tbl_Examgrouplink(typeid,candid,groupname) values('" & strselectname & "'," & int_arrcandid(tmpcount) & ",?)", con)
                            tmpinsertcomm.Parameters.AddWithValue("groupname", If(strgrpname, ""))
                            tmpinsertcomm.ExecuteNonQuery()
                            ' Searches the candidate grid for the row whose Tag matches the id, to
                            ' recover its name, email and password; GoTo exitloop leaves the inner
                            ' loop on the first match and moves to the next id.
                            For dgaddrow As Integer = 0 To dgaddcandgroup.Rows.Count - 1

                                intcand = dgaddcandgroup.Rows(dgaddrow).Cells(0).Tag
                                If intcand = int_arrcandid(tmpcount) Then
                                    strcandname = dgaddcandgroup.Rows(dgaddrow).Cells(1).Value
                                    stremailid = dgaddcandgroup.Rows(dgaddrow).Cells(2).Value
                                    strpass = dgaddcandgroup.Rows(dgaddrow).Cells(1).Tag

                                    Call insert_canddetails(intcand, strcandname, stremailid, strpass)
                                    GoTo exitloop
                                End If
                            Next
exitloop:
                        Next

                    End If
                Else
                    ' For an unticked group, any "eg" link between this exam and the group is
                    ' deleted; parameters are added in ? order, examname then groupname.
                    If blncheck = False Then

                        tmpinsertcomm = New OleDbCommand("delete * from Tbl_Examgrouplink where typeid='" & strtyp & "' and examname=? and groupname=?", con)
                        tmpinsertcomm.Parameters.AddWithValue("examname", If(gfoldername, ""))
                        tmpinsertcomm.Parameters.AddWithValue("groupname", If(strgrpname, ""))
                        tmpinsertcomm.ExecuteNonQuery()


                    End If
                End If

            Next

            MsgBox(cboexamname.Text & " is assigned to the Group")
            ' con is closed only on this path; the empty-selection branch above never opens it.
            con.Close()
        End If
    End Sub
    ''' <summary>
    ''' Uses its own connection to read the "cg" rows for a group name and returns their candid
    ''' values in the write-then-grow form, so the last slot is always unused.
    ''' </summary>
    Private Function fetch_groupdetails_for_candidates(ByVal strgrpname As String) As Integer()

        Dim strtyp As String = "cg"

        Dim thisselcComm As OleDbCommand
        Dim dbcon As OleDbConnection = Nothing

        Dim thisselanswer As OleDbDataReader
        Dim int_arrcandid(0) As Integer

        Try
            dbcon = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & Modcon.App_path & "\imagefiles\author_db.mdb;Persist Security Info=True;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            dbcon.Open()

        Catch ex As Exception
            MsgBox("Connection failed")
            Return int_arrcandid
        End Try

        thisselcComm = New OleDbCommand("SELECT * from Tbl_Examgrouplink where typeid='" & strtyp & "' and groupname=?", dbcon)
        thisselcComm.Parameters.AddWithValue("groupname", If(strgrpname, ""))

        thisselanswer = thisselcComm.ExecuteReader

        While thisselanswer.Read
            ' Ordinal 1 is taken as candid, which relies on the column order of Tbl_Examgrouplink.
            int_arrcandid(UBound(int_arrcandid)) = thisselanswer(1)
            ReDim Preserve int_arrcandid(UBound(int_arrcandid) + 1)
        End While

        thisselanswer.Close()

        If dbcon.State = ConnectionState.Open Then
            dbcon.Close()
            dbcon = Nothing
        End If
        Return int_arrcandid
    End Function
    ''' <summary>
    ''' For every row in the candidate grid, adds a "cg" link to the given group and then a
    ''' Cand_Details row through insert_canddetails, which skips ids already present.
    ''' </summary>
    Private Sub insert_candidateandgroupdetails(ByVal strgrpname As String)

        Dim strtyp As String = "cg"

        Dim strquestion As String = ""
        Dim stransweroption As String = ""
        Dim strcorrectanswer As String = ""
        Dim intcandid As Integer

        Dim strcandname As String = ""

        Dim stremailid As String = ""
        Dim strpass As String = ""
        Dim tmpinsertcomm As OleDbCommand

        For intdgrow As Integer = 0 To dgaddcandgroup.Rows.Count - 1

            intcandid = dgaddcandgroup.Rows(intdgrow).Cells(0).Tag
            strcandname = dgaddcandgroup.Rows(intdgrow).Cells(1).Value
            stremailid = dgaddcandgroup.Rows(intdgrow).Cells(2).Value
            strpass = dgaddcandgroup.Rows(intdgrow).Cells(1).Tag

            ' candid comes from the Tag of cell 0; a row with no Tag converts to 0.
            tmpinsertcomm = New OleDbCommand("insert into Tbl_Examgrouplink(typeid,candid,groupname) values('" & strtyp & "'," & intcandid & ",?)", con)
            tmpinsertcomm.Parameters.AddWithValue("groupname", If(strgrpname, ""))
            tmpinsertcomm.ExecuteNonQuery()
            Call insert_canddetails(intcandid, strcandname, stremailid, strpass)

        Next


    End Sub


End Class

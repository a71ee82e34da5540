''' <summary>
''' Dialog for adding a group (mode 1, stored in the local author database through
''' functoret_authordbrows) or a class (mode 2, stored on the server through functoret_serverreply),
''' or for renaming one. The constructor stores the action ("cr" or "e") and the old name, and Load
''' sets every caption from gstrmode. OK checks the name with a hidden frmauthoraddeditques, then
''' calls save_groupdetails or update_groupdetails. Each returns False after showing its own
''' message, so the dialog stays open for another try. A user close opens frmaddexam in mode 1 or
''' frmauthoraddeditques in mode 2.
''' </summary>
Public Class frmgroupdetails
    Dim strtype As String
    Dim strtemptext As String
    ''' <summary>
    ''' Mode 1 calls them groups, mode 2 classes.
    ''' </summary>
    Dim strclass As String

    ''' <summary>
    ''' strty "cr" adds groups; "e" renames the group named in strtext.
    ''' </summary>
    Public Sub New(ByVal strty As String, ByVal strtext As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        strtype = strty
        strtemptext = strtext
    End Sub

    Private Sub frmgroupdetails_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Any gstrmode other than "1" gives "Class", so the captions and the created message use
        ' that word.
        strclass = IIf(gstrmode = "1", "Group", "Class")
        lblcurserver.Text = ""
        If gstrmode = "2" Then
            lblcurserver.Text = "Currently using: " + functo_display_domainname()
        End If
        If strtype = "cr" Then
            lbltemptext.Text = "Add " & strclass
        ElseIf strtype = "e" Then
            lbltemptext.Text = "Edit " & strclass
            ' The old name is put in the box, and butok_Click compares the box with strtemptext to
            ' see whether anything changed.
            txtgroupname.Text = strtemptext
        End If
        Me.Text = lbltemptext.Text
        lblgroupname.Text = strclass & " Name:"
    End Sub

    Private Sub frmgroupdetails_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' A gstrmode other than "1" or "2", or a close for any reason other than a user
                ' close, only closes the form.
                If gstrmode = "1" Then
                    Dim frmadminadd As New frmaddexam
                    frmadminadd.Show()
                    Me.Dispose()
                ElseIf gstrmode = "2" Then
                    Dim frmauthadd As New frmauthoraddeditques
                    frmauthadd.Show()
                    Me.Dispose()
                End If
        End Select
    End Sub

    Private Sub butcancel_Click(sender As Object, e As EventArgs) Handles butcancel.Click
        Me.Close()
    End Sub

    Private Sub butok_Click(sender As Object, e As EventArgs) Handles butok.Click
        Dim strmessage As String
        ' frmauthoraddeditques holds the name check and the server's class operation.
        Using objhub As New frmauthoraddeditques
            strmessage = objhub.validate_groupname(txtgroupname.Text, "class")
            ' A non-empty message means the name was rejected, so nothing is saved.
            If strmessage <> "" Then
                MsgBox(strmessage, MsgBoxStyle.Information, lbltemptext.Text)
                txtgroupname.Focus()
                Exit Sub
            End If

            If strtype = "cr" Then
                If save_groupdetails(objhub) = False Then
                    Exit Sub
                End If
                If MsgBox(strclass & " created. Do You want to add another " & LCase(strclass) & "?", MsgBoxStyle.YesNo, lbltemptext.Text) = MsgBoxResult.No Then
                    Me.Close()
                Else
                    txtgroupname.Text = ""
                    txtgroupname.Focus()
                End If
            ElseIf strtype = "e" Then
                ' An unchanged name in edit mode skips the update and only closes the dialog.
                If txtgroupname.Text <> strtemptext Then
                    If update_groupdetails() = False Then
                        Exit Sub
                    End If
                End If
                Me.Close()
            End If
        End Using
    End Sub

    Private Function save_groupdetails(ByVal objhub As frmauthoraddeditques) As Boolean
        If gstrmode = "1" Then
            If functoret_authordbrows("select groupid from group_details where groupname=?", txtgroupname.Text).Rows.Count > 0 Then
                MsgBox("Group name already present", MsgBoxStyle.Information, lbltemptext.Text)
                Return False
            End If
            ' The new groupid is the largest one plus one: a largest id of 7 gives 8, and an empty
            ' table (max is DBNull) gives 0 + 1 = 1.
            Dim dtmax As DataTable = functoret_authordbrows("select max(groupid) from group_details")
            functoret_authordbrows("insert into group_details(groupid,groupname) values(?,?)",
                                   If(IsDBNull(dtmax.Rows(0)(0)), 0, dtmax.Rows(0)(0)) + 1, txtgroupname.Text)
        ElseIf gstrmode = "2" Then
            If gblndefserv = True Then
                ' When gblndefserv is set, a fourth class is refused because functoret_groupcount
                ' already returns 3.
                If functoret_groupcount() >= 3 Then
                    MsgBox("Standard edition allows to add 3 class only", MsgBoxStyle.Information, "Add class")
                    Return False
                End If
            End If
            Try
                ' Server operation 8 answers "1" when the class name already exists. A failed
                ' request shows the exception text and keeps the dialog open.
                If functoret_serverreply("AuthorCandOperations.php", "&op=8&candidateid=" & gstrcandid & "&groupname=" & txtgroupname.Text &
                                         "&as=" & gstrmode & "&adminid=" & gstradminid) = "1" Then
                    MsgBox("Class name already present", MsgBoxStyle.Information, lbltemptext.Text)
                    Return False
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
            ' The hub's result is not checked, so this path always reports success to butok_Click.
            objhub.save_groupdetails_toserver(txtgroupname.Text)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Candidates are linked to their group by its name, so the links are renamed too (in mode 2 by the server).
    ''' </summary>
    Private Function update_groupdetails() As Boolean
        If gstrmode = "2" Then
            Dim strreply As String
            Try
                ' Operation 5 sends both the old name (strtemptext) and the new name.
                strreply = functoret_serverreply("AuthorCandOperations.php", "&op=5&candidateid=" & gstrcandid & "&groupname=" & strtemptext &
                                                 "&newname=" & txtgroupname.Text & "&as=" & gstrmode & "&adminid=" & gstradminid)
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
            ' "1" means the new name is taken and "3" means success. Any other reply is treated as
            ' a failure.
            If strreply = "1" Then
                MsgBox("New class name already exist", MsgBoxStyle.Information, lbltemptext.Text)
                Return False
            ElseIf strreply <> "3" Then
                MsgBox("Could not update", MsgBoxStyle.Information, lbltemptext.Text)
                Return False
            End If
            MsgBox("Class name updated successfully", MsgBoxStyle.Information, lbltemptext.Text)
            Return True
        End If
        If functoret_authordbrows("select groupid from group_details where groupname=?", txtgroupname.Text).Rows.Count > 0 Then
            MsgBox("New group name already exist", MsgBoxStyle.Information, lbltemptext.Text)
            Return False
        End If
        functoret_authordbrows("update group_details set groupname=? where groupname=?", txtgroupname.Text, strtemptext)
        ' Only link rows with typeid 'cg' are renamed along with the group.
        functoret_authordbrows("update Tbl_Examgrouplink set groupname=? where typeid='cg' and groupname=?", txtgroupname.Text, strtemptext)
        MsgBox("Group name updated successfully", MsgBoxStyle.Information, lbltemptext.Text)
        Return True
    End Function

End Class

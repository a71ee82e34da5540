Imports System.IO
Imports System.Net
Imports System.Text
''' <summary>
''' Categories and subcategories of the server bank of the exam gfoldername: AuthorExamOperations op 4
''' and op 20 list them, and frmauthorpenpaper's op 1 and op 17 calls add them.
''' </summary>
Public Class frmcategory

    ''' <summary>
    ''' Sets the server label, then fills the lists; fill_category selects the first category, and
    ''' that selection change also fills the subcategory list.
    ''' </summary>
    Private Sub frmcategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblcurserver.Text = "Currently using: " & functo_display_domainname()
        fill_category()
    End Sub

    ''' <summary>
    ''' The "#" list that op 4 (the categories) or op 20 (the subcategories of strcategory) replies;
    ''' a reply of "1" means none.
    ''' </summary>
    Private Function functoret_serverlist(ByVal strop As String, ByVal strcategory As String) As String()
        ' strreply stays empty when there is no network or the request throws, so the function
        ' returns an empty array instead of failing.
        Dim strreply As String = ""
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                strreply = functoret_serverreply("AuthorExamOperations.php", "&op=" & strop & "&candidateid=" & gstrcandid & "&examname=" & gfoldername & "&as=" & gstrmode & "&category=" & strcategory)
            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' An empty reply and the server's "1" both give an empty array, so callers can loop over
        ' the result without checking it first.
        If strreply = "" Or strreply = "1" Then Return New String() {}
        ' A trailing "#" is trimmed before splitting, so no empty name is added; for example
        ' "Algebra#Geometry#" gives {"Algebra", "Geometry"}.
        Return Split(strreply.TrimEnd("#"c), "#")
    End Function

    Private Sub fill_category()
        ' The subcategory list is cleared too, because its items belong to the category that was
        ' selected before the refill.
        lstcategory.Items.Clear()
        cbocategory.Items.Clear()
        lstsubcategory.Items.Clear()
        For Each strcategory As String In functoret_serverlist("4", "")
            lstcategory.Items.Add(strcategory)
            cbocategory.Items.Add(strcategory)
        Next
        ' Setting the index raises cbocategory_SelectedIndexChanged, which loads the subcategories
        ' of the first category; with no categories the subcategory list stays empty.
        If cbocategory.Items.Count > 0 Then cbocategory.SelectedIndex = 0
    End Sub

    Private Sub fill_subcategory()
        lstsubcategory.Items.Clear()
        For Each strsubcategory As String In functoret_serverlist("20", cbocategory.Text)
            lstsubcategory.Items.Add(strsubcategory)
        Next
    End Sub

    ''' <summary>
    ''' Names are compared ignoring case, as the import does (check_category_alreadyexists).
    ''' </summary>
    Private Function check_listed(ByVal lstnames As ListBox, ByVal strname As String) As Boolean
        ' Each item is compared after UCase on both sides, so "algebra" and "ALGEBRA" count as the
        ' same name.
        For Each stritem As String In lstnames.Items
            If UCase(stritem) = UCase(strname) Then Return True
        Next
        Return False
    End Function

    Private Sub cbocategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbocategory.SelectedIndexChanged
        fill_subcategory()
    End Sub

    Private Sub butaddcat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddcat.Click
        ' Trimming comes before validation and the duplicate check, so surrounding spaces can
        ' neither fail the rules nor make a second copy of a listed name.
        Dim strcategory As String = Trim(txtcategory.Text)
        If Not frmauthorpenpaper.validate_category(strcategory) Then
            MsgBox("Invalid Category,alphanumeric character, space and hyphen is allowed and not more than 50 characters", MsgBoxStyle.Information, "Category")
            txtcategory.Focus()
            Exit Sub
        End If
        ' The duplicate check uses the list as it was last loaded from the server by
        ' fill_category.
        If check_listed(lstcategory, strcategory) Then
            MsgBox("Category already exists", MsgBoxStyle.Information, "Category")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Val turns empty or non-numeric score text into 0, and the must-pass box is sent as 1 or
        ' 0; the returned flag decides which message follows.
        If frmauthorpenpaper.procto_add_category(strcategory, Val(txtcatmaxscore.Text), Val(txtcatpassscore.Text), IIf(chkcatmustpass.Checked, 1, 0)) Then
            txtcategory.Text = ""
            txtcatmaxscore.Text = ""
            txtcatpassscore.Text = ""
            chkcatmustpass.Checked = False
            ' The lists are reloaded from the server before the new category is selected, so it is
            ' present in cbocategory; selecting it also loads its subcategory list.
            fill_category()
            cbocategory.SelectedItem = strcategory
            Me.Cursor = Cursors.Default
            MsgBox("Category added", MsgBoxStyle.Information, "Category")
        Else
            Me.Cursor = Cursors.Default
            MsgBox("Could not add the category", MsgBoxStyle.Information, "Category")
        End If
    End Sub

    ''' <summary>
    ''' The server's reply to op 17 is not handed back, so the subcategory counts as added once the
    ''' list of the category shows it.
    ''' </summary>
    Private Sub butaddsubcat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddsubcat.Click
        Dim strsubcategory As String = Trim(txtsubcategory.Text)
        ' A category must be selected because cbocategory.Text is the parent name sent with the
        ' subcategory.
        If cbocategory.SelectedIndex < 0 Then
            MsgBox("Please select the category", MsgBoxStyle.Information, "Sub Category")
            Exit Sub
        End If
        If Not frmauthorpenpaper.validate_subcategory(strsubcategory) Then
            MsgBox("Invalid subcategory,alphanumeric character, space and hyphen is allowed and not more than 50 characters", MsgBoxStyle.Information, "Sub Category")
            txtsubcategory.Focus()
            Exit Sub
        End If
        If check_listed(lstsubcategory, strsubcategory) Then
            MsgBox("Sub Category already exists", MsgBoxStyle.Information, "Sub Category")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' The result of this call is not used; success is judged below by reloading the
        ' subcategory list and looking for the new name.
        frmauthorpenpaper.procto_save_subcategorydetailsto_server(cbocategory.Text, strsubcategory, Val(txtsubcatmaxscore.Text), Val(txtsubcatpassscore.Text), IIf(chksubcatmustpass.Checked, 1, 0))
        ' The list is reloaded before the second check_listed call, so that check sees what the
        ' server now holds for the category.
        fill_subcategory()
        Me.Cursor = Cursors.Default
        ' The input fields are cleared only on success, so after a failure the user can retry
        ' without typing again.
        If check_listed(lstsubcategory, strsubcategory) Then
            txtsubcategory.Text = ""
            txtsubcatmaxscore.Text = ""
            txtsubcatpassscore.Text = ""
            chksubcatmustpass.Checked = False
            MsgBox("Sub Category added", MsgBoxStyle.Information, "Sub Category")
        Else
            MsgBox("Could not add the sub category", MsgBoxStyle.Information, "Sub Category")
        End If
    End Sub

    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub

End Class

' Supports a question-paper configuration form: section rows fill the section controls, and grid
' check marks become rows in a shared section/question table. butsavequs_Click checks the number
' of checked questions against the section or sub-question limit. It then inserts, updates or
' deletes rows in dtsecbit and rebuilds the selected-questions grid from that table. Exam settings
' go through dtexamconf: the server copy of exampaperconf.xml is downloaded first and read into
' the form. If the file is still absent, the form values are written out as a new file. A separate
' request posts a fetch-for-review operation to the server.
Imports System.IO
Imports System.Data
Imports System.Net
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports System.Data.OleDb
Partial Public Class frmpaperconf
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sections named "NA" are skipped without advancing intind, so the named sections fill the
    ''' text boxes from index 0 with no gaps. The button caption set here is what
    ''' functoret_buttontext later reads to decide which limit butsavequs_Click applies.
    ''' </summary>
    Private Sub display_secdetails()
        Dim strsection As String
        Dim intind As Integer = 0
        Dim strbitenabled As String
        For Each dr As DataRow In dtsec.Rows
            strsection = dr("secname")
            If Not strsection = "NA" Then
                txtsec(intind).Text = strsection
                txtnumques(intind).Text = dr("noofques")
                strbitenabled = dr("bitsenabled")
                ' Only the exact string "yes" enables sub-questions; any other value is treated as
                ' disabled.
                If strbitenabled = "yes" Then
                    chkbitsenabled(intind).Checked = True
                    butselqus(intind).Text = "Select sub ques"
                Else
                    chkbitsenabled(intind).Checked = False
                    butselqus(intind).Text = "Select ques"
                End If
                intind = intind + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' The section index comes from lblgrdtitle.Tag. Validation runs first, then the checked count
    ''' must be non-zero and within the limit; only after that is dtsecbit changed.
    ''' </summary>
    Private Sub butsavequs_Click(sender As System.Object, e As System.EventArgs) Handles butsavequs.Click
        Dim intind As Integer
        Dim intgrdqid As Integer
        Dim blnchecked As Boolean
        Dim intsection As Integer = lblgrdtitle.Tag
        Dim intsecnumques As Integer = functoret_secnumques()
        Dim intcheckedcount As Integer
        intcheckedcount = check_ques_selected()
        Dim intbitsreq As Integer
        Dim intslnoassoc As Integer
        Dim strbitstitle As String
        Dim strbuttontext As String = functoret_buttontext()

        If validate_selectques(intsection) = False Then
            Exit Sub
        End If
        If intcheckedcount = 0 Then
            MsgBox("Please select the question for the section by checking select checkbox", 64, "select question")
            Exit Sub
        End If
        ' "Select ques" means a plain section, so the checked count is capped by the section's
        ' question count. Any other caption means sub-questions, capped by cell 1 of the bit grid,
        ' and cell 0 supplies the serial number. If that grid is not visible, no cap is applied
        ' and intslnoassoc stays 0.
        If strbuttontext = "Select ques" Then
            If intcheckedcount > intsecnumques Then
                MsgBox("Total question selected greated than no of section questions", 64, "total question")
                Exit Sub
            End If
        Else
            If check_bitquesgridvisible() = True Then
                intbitsreq = functoret_grdcellvalue(1)
                intslnoassoc = functoret_grdcellvalue(0)
                If intcheckedcount > intbitsreq Then
                    MsgBox("Total question selected greated than no of sub ques", 64, "total question")
                    Exit Sub
                End If
            End If
        End If
        ' bitind numbering starts one past the current row count of dtsecbit and advances for
        ' every grid row, checked or not, so it tracks grid position. Example: with 3 rows already
        ' present and grid rows 0..2, the checked rows get 4, 5 and 6 by position.
        Dim intbitindstart As Integer = dtsecbit.Rows.Count
        intbitindstart = intbitindstart + 1
        For intind = 0 To dgqus.Rows.Count - 1
            blnchecked = Convert.ToBoolean(dgqus.Rows(intind).Cells(2).Value)
            intgrdqid = Convert.ToInt32(dgqus.Rows(intind).Cells(0).Value)
            If blnchecked = True Then
                ' The choice of path reads dgbitqus.Visible directly, while the limit check above
                ' located the grid by name among panelsectitle's controls.
                If dgbitqus.Visible = True Then
                    insert_update_datatablefor_bits(intgrdqid, intsection, intind, intbitindstart, intslnoassoc)
                Else
                    strbitstitle = "NA"
                    insert_update_datatablefor_ques(intgrdqid, intsection, intind, strbitstitle)
                End If
            Else
                ' Unchecking a question removes every dtsecbit row for that qid, so saving also
                ' clears earlier selections.
                delete_rowfrom_datatable(intgrdqid)
            End If


            intbitindstart = intbitindstart + 1
        Next
        proctodelete_blankrowsfromdatatablebit()
        ' intslnoassoc is non-zero only when the sub-question path ran, so the message names a
        ' serial number only in that case. Both branches then rebuild the selected grid.
        If intslnoassoc = 0 Then
            MsgBox("Section " & txtsec(intsection).Text & " questions saved", MsgBoxStyle.OkOnly, Nothing)
            update_qus_selectedgrid()
        Else
            MsgBox("Section " & txtsec(intsection).Text & " of Sl.No " & intslnoassoc & " questions saved", MsgBoxStyle.Information, "save question")
            update_qus_selectedgrid()
        End If

    End Sub
    ''' <summary>
    ''' The second argument is used as the section index into txtsec and the third as the grid row
    ''' index. bitind and secslno are both set to that row index plus one. Example: grid row 2 gives
    ''' 3 for both.
    ''' </summary>
    Private Sub insert_update_datatablefor_ques(intqid As Integer, intind As Integer, i As Integer, strquestitle As String)
        Dim dr As DataRow
        Dim blnnewinsert As Boolean
        ' The first row with a matching qid is updated in place, and blnnewinsert becomes True so
        ' that no second row is added for the same question.
        For Each dr In dtsecbit.Rows
            If dr("qid") = intqid Then
                dr("bitind") = i + 1
                dr("secname") = txtsec(intind).Text

                dr("secslno") = i + 1
                dr("qid") = intqid
                dr("qname") = dgqus.Rows(i).Cells(1).Value
                dr("noofbits") = 0
                dr("bittitle") = strquestitle
                blnnewinsert = True
                Exit For
            End If
        Next
        If blnnewinsert = False Then
            dr = dtsecbit.NewRow
            dr("bitind") = i + 1
            dr("secname") = txtsec(intind).Text

            dr("secslno") = i + 1
            dr("qid") = intqid
            dr("qname") = dgqus.Rows(i).Cells(1).Value
            dr("noofbits") = 0
            dr("bittitle") = strquestitle
            dtsecbit.Rows.Add(dr)
        End If

    End Sub
    ''' <summary>
    ''' Updates the existing row for the qid, or builds a new one, from the sub-question grid.
    ''' noofbits comes from bit grid cell 1 and the title from cell 2, with an empty title stored as
    ''' "NA".
    ''' </summary>
    Private Sub insert_update_datatablefor_bits(intqid As Integer, intind As Integer, intgrdind As Integer, intbitind As Integer, intslno As Integer)
        Dim drarr() As DataRow
        Dim dr As DataRow
        Dim strtitle As String = ""
        ' The filter is built by concatenation; qid is an Integer, so the expression is a plain
        ' numeric comparison. Only the first match is updated.
        drarr = dtsecbit.Select("qid=" & intqid)
        If drarr.Length = 0 Then
            dr = dtsecbit.NewRow
        Else
            dr = drarr(0)
        End If
        dr("bitind") = intbitind
        dr("secname") = txtsec(intind).Text
        dr("secslno") = intslno
        dr("qid") = intqid
        dr("qname") = dgqus.Rows(intgrdind).Cells(1).Value
        dr("noofbits") = functoret_grdcellvalue(1)
        strtitle = functoret_grdcellvalue1(2)
        If strtitle = "" Then
            strtitle = "NA"
        End If
        dr("bittitle") = strtitle
        If drarr.Length = 0 Then
            dtsecbit.Rows.Add(dr)
        End If
        ' Accepting changes leaves rows Unchanged, so a later Delete in delete_rowfrom_datatable
        ' marks them Deleted and the next AcceptChanges removes them.
        dtsecbit.AcceptChanges()
    End Sub
    Private Sub delete_rowfrom_datatable(intqid As Integer)
        If Not dtsecbit Is Nothing Then
            If dtsecbit.Rows.Count > 0 Then
                ' The loop runs from the last index down because Delete can remove a row from the
                ' collection at once; walking backward keeps the remaining indexes valid.
                For introw = dtsecbit.Rows.Count - 1 To 0 Step -1
                    Dim dr As DataRow = dtsecbit.Rows.Item(introw)
                    If dr("qid") = intqid Then
                        dr.Delete()
                    End If
                Next
                ' Commits the deletions so rows marked Deleted leave the table before dtsecbit is
                ' read again.
                dtsecbit.AcceptChanges()
            End If
        End If
    End Sub
    Private Sub proctodelete_blankrowsfromdatatablebit()
        Dim drs() As DataRow
        Dim dr As DataRow
        ' Selects rows whose secname and qname are both null or empty, treating null and "" the
        ' same through isnull. A row with only one of them blank stays.
        drs = dtsecbit.Select("isnull(secname,'')='' and isnull(qname,'')=''")
        For Each dr In drs
            ' The matches are gathered into an array first, so removing them does not disturb the
            ' enumeration.
            dtsecbit.Rows.Remove(dr)
        Next
        dtsecbit.AcceptChanges()
    End Sub
    ''' <summary>
    ''' The index is gstrtag converted to an Integer, and the button name uses index + 1, because +
    ''' is evaluated before &amp;. Example: gstrtag "0" looks for "butselqus1".
    ''' </summary>
    Private Function functoret_buttontext() As String
        Dim strbuttontext As String
        Dim intsecind As Integer = gstrtag
        Dim strbuttontitle As String = "butselqus" & intsecind + 1
        For Each ctrl As Control In panelsectitle.Controls
            If TypeOf ctrl Is Button Then
                ' The loop stops at the first Button whose Tag equals gstrtag, whether or not its
                ' name matches. If there is no match or the name differs, the function returns
                ' Nothing.
                If ctrl.Tag.ToString = gstrtag Then
                    If ctrl.Name = strbuttontitle Then
                        strbuttontext = ctrl.Text
                    End If
                    Exit For
                End If
            End If
        Next

        Return strbuttontext
    End Function
    ''' <summary>
    ''' Reports True when a DataGridView named dgbitqus in panelsectitle is visible. intsecind is
    ''' computed but plays no part in the result.
    ''' </summary>
    Private Function check_bitquesgridvisible() As Boolean
        Dim blnvisible As Boolean
        Dim intsecind As Integer = gstrtag
        Dim strgridtitle As String = "dgbitqus"
        For Each ctrl As Control In panelsectitle.Controls
            If TypeOf ctrl Is DataGridView Then
                If ctrl.Name = strgridtitle Then
                    If ctrl.Visible = True Then
                        blnvisible = True
                    End If
                End If
            End If
        Next
        Return blnvisible
    End Function
    ''' <summary>
    ''' Rebuilds the selected-questions grid from dtsecbit. Rows whose qid is null or 0 are skipped,
    ''' and introw counts only the rows added, so grid rows stay contiguous.
    ''' </summary>
    Private Sub update_qus_selectedgrid()
        dgqusselected.Rows.Clear()
        Dim introw As Integer
        Dim intqid As Integer
        Dim strname As String
        For Each dr As DataRow In dtsecbit.Rows
            ' IIf evaluates both branches, and any exception from the conversion is left to the
            ' caller.
            intqid = IIf(IsDBNull(dr("qid")), 0, dr("qid"))
            If Not intqid = 0 Then
                strname = dr("qname")
                dgqusselected.Rows.Add()
                dgqusselected.Rows(introw).Cells(0).Value = intqid
                dgqusselected.Rows(introw).Cells(1).Value = strname
                introw = introw + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Counts the rows whose checkbox in cell 2 is ticked; a null cell converts to False.
    ''' </summary>
    Private Function check_ques_selected() As Integer
        Dim intcount As Integer = 0
        For intind = 0 To dgqus.Rows.Count - 1
            Dim blnchecked As Boolean = Convert.ToBoolean(dgqus.Rows(intind).Cells(2).Value)
            If blnchecked = True Then
                intcount = intcount + 1
            End If
        Next
        Return intcount
    End Function
    ''' <summary>
    ''' Defines the 15-column schema of the "ExamDet" table. The table name sets the element names
    ''' used by WriteXml and ReadXml in readwrite_examconf_xmlfile, so files written earlier depend
    ''' on it.
    ''' </summary>
    Private Sub create_examconftable()
        dtexamconf = New DataTable("ExamDet")
        Dim dc As DataColumn
        dc = New DataColumn()

        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "examname"
        dc.Caption = "ExamName"
        dtexamconf.Columns.Add(dc)

        dc = New DataColumn()
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "adminid"
        dc.Caption = "Adminid"
        dtexamconf.Columns.Add(dc)


        dc = New DataColumn()
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "classtitle"
        dc.Caption = "ClassTitle"
        dc.ReadOnly = False
        dtexamconf.Columns.Add(dc)

        dc = New DataColumn()
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "examtitle"
        dc.Caption = "ExamTitle"
        dtexamconf.Columns.Add(dc)

        dc = New DataColumn()
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "maxmarks"
        dc.AutoIncrement = False
        dc.Caption = "MaxMarks"
        dc.ReadOnly = False
        dc.Unique = False
        dtexamconf.Columns.Add(dc)

        dc = New DataColumn()
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "maxtime"
        dc.Caption = "MaxTime"
        dtexamconf.Columns.Add(dc)

        dc = New DataColumn()
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "mintime"
        dc.Caption = "MinTime"
        dtexamconf.Columns.Add(dc)


        dc = New DataColumn()
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "passperc"
        dc.AutoIncrement = False
        dc.Caption = "PassPercentage"
        dc.ReadOnly = False
        dc.Unique = False
        dtexamconf.Columns.Add(dc)

        dc = New DataColumn()
        dc.DataType = Type.GetType("System.Int32")
        dc.ColumnName = "noofsec"
        dc.AutoIncrement = False
        dc.Caption = "noofsections"
        dc.ReadOnly = False
        dc.Unique = False
        dtexamconf.Columns.Add(dc)

        dc = New DataColumn()
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "instructions"
        dc.Caption = "Instructions"
        dc.ReadOnly = False
        dtexamconf.Columns.Add(dc)

        dc = New DataColumn()
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "subject"
        dc.Caption = "Subject"
        dc.ReadOnly = False
        dtexamconf.Columns.Add(dc)

        dc = New DataColumn()
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "geoloc"
        dc.Caption = "Geolocation"
        dc.ReadOnly = False
        dtexamconf.Columns.Add(dc)


        dc = New DataColumn()
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "otp"
        dc.Caption = "OTP"
        dc.ReadOnly = False
        dtexamconf.Columns.Add(dc)

        dc = New DataColumn()
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "imagecasting"
        dc.Caption = "Imagecasting"
        dc.ReadOnly = False
        dtexamconf.Columns.Add(dc)

        dc = New DataColumn()
        dc.DataType = Type.GetType("System.String")
        dc.ColumnName = "screenrec"
        dc.Caption = "ScreenRecording"
        dtexamconf.Columns.Add(dc)

    End Sub

    ''' <summary>
    ''' The download step deletes any local copy first, so the file exists afterwards only if the
    ''' download succeeded. When it is missing, the form values become a new one-row file; otherwise
    ''' the file fills the form.
    ''' </summary>
    Private Sub readwrite_examconf_xmlfile()
        Dim intnoofsec As Integer
        Dim strgeoloc As String = ""
        Dim strotp As String = ""
        Dim strimagecasting As String = ""
        Dim strscreenrecord As String = ""

        Dim strxmlfile As String = "exampaperconf.xml"
        procto_download_examconfxmlfile(strxmlfile)
        If System.IO.File.Exists(Modcon.App_path & "\exampaperconf.xml") = False Then
            add_examdet_todatatable()
            dtexamconf.WriteXml(Modcon.App_path & "\exampaperconf.xml")
        Else
            dtexamconf.Rows.Clear()
            dtexamconf.ReadXml(Modcon.App_path & "\exampaperconf.xml")
            ' Each row overwrites the same controls, so with several rows the last row's values
            ' remain.
            For Each dr As DataRow In dtexamconf.Rows
                txtclasstitle.Text = dr("classtitle")
                txtexamtitle.Text = dr("examtitle")
                txtmaxscore.Text = dr("maxmarks")
                txtmaxtime.Text = dr("maxtime")
                ' The Contains checks let a file without mintime, geoloc, otp, imagecasting or
                ' screenrec load. A missing or null value shows 0 for mintime and unchecks the
                ' matching box.
                If dtexamconf.Columns.Contains("mintime") Then
                    txtmintime.Text = IIf(IsDBNull(dr("mintime")), 0, dr("mintime"))
                Else
                    txtmintime.Text = 0
                End If

                txtpasspercentage.Text = dr("passperc")
                txtinstructions.Text = dr("instructions")
                txtsubjectname.Text = dr("subject")
                intnoofsec = dr("noofsec")
                If dtexamconf.Columns.Contains("geoloc") Then
                    strgeoloc = IIf(IsDBNull(dr("geoloc")), "no", dr("geoloc"))
                End If
                If strgeoloc = "yes" Then
                    chkgeoloc.Checked = True
                Else
                    chkgeoloc.Checked = False
                End If
                If dtexamconf.Columns.Contains("otp") Then
                    strotp = IIf(IsDBNull(dr("otp")), "no", dr("otp"))
                End If
                If strotp = "yes" Then
                    chkotp.Checked = True
                Else
                    chkotp.Checked = False
                End If
                If dtexamconf.Columns.Contains("imagecasting") Then
                    strimagecasting = IIf(IsDBNull(dr("imagecasting")), "no", dr("imagecasting"))
                End If
                If strimagecasting = "yes" Then
                    chkimagecasting.Checked = True
                Else
                    chkimagecasting.Checked = False
                End If
                If dtexamconf.Columns.Contains("screenrec") Then
                    strscreenrecord = IIf(IsDBNull(dr("screenrec")), "no", dr("screenrec"))
                End If
                If strscreenrecord = "yes" Then
                    chkvideocasting.Checked = True
                Else
                    chkvideocasting.Checked = False
                End If
            Next
            ' noofsec is stored as a count and the combo is zero-based: 3 sections selects index
            ' 2. If the file has no rows, intnoofsec is 0 and the index becomes -1, which clears
            ' the selection.
            cbonumofsections.SelectedIndex = intnoofsec - 1


        End If
    End Sub
    ''' <summary>
    ''' Mode "1" puts the candidate id in the folder name and mode "2" the admin id. Example: the
    ''' URL is gserverurl/User42_&lt;folder&gt;/exampaperconf.xml. Any other mode leaves the folder
    ''' segment empty.
    ''' </summary>
    Private Sub procto_download_examconfxmlfile(strxmlfile As String)
        Dim strurl As String = ""
        Dim strfilenm As String = ""
        Dim strparent As String = ""
        Dim strexamname As String = ""
        If gstrmode = "1" Then

            strexamname = "User" & gstrcandid & "_" & gfoldername
        ElseIf gstrmode = "2" Then
            strexamname = "User" & gstradminid & "_" & gfoldername
        End If
        strurl = gserverurl & "/" & strexamname & "/" & strxmlfile
        strfilenm = Modcon.App_path & "\" & strxmlfile
        strparent = Modcon.App_path & "/"
        ' The local copy is removed before any network check, so with no network the caller finds
        ' no file and builds a fresh one from the form.
        If checkfor_fileexists(strfilenm) = True Then
            procto_delete_file(strfilenm)
        End If
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
            Call GetexamconfFile(strurl, strfilenm)
        End If
    End Sub
    ''' <summary>
    ''' Empty text fields are stored as "NA", and Val turns non-numeric input into 0. mintime and
    ''' the four feature flags are not set, so those columns stay null in the new row.
    ''' </summary>
    Private Sub add_examdet_todatatable()
        Dim strclasstitle As String = txtclasstitle.Text
        If strclasstitle = "" Then
            strclasstitle = "NA"
        End If
        Dim strexamtitle As String = txtexamtitle.Text
        If strexamtitle = "" Then
            strexamtitle = "NA"
        End If
        Dim intmaxscore As Integer = Val(txtmaxscore.Text)
        Dim intpasspercentage As Integer = Val(txtpasspercentage.Text)
        Dim intmaxtime As Integer = Val(txtmaxtime.Text)
        Dim strinstruction As String = txtinstructions.Text
        If strinstruction = "" Then
            strinstruction = "NA"
        End If
        Dim strsubname As String = txtsubjectname.Text
        If strsubname = "" Then
            strsubname = "NA"
        End If
        Dim dr As DataRow
        dr = dtexamconf.NewRow
        dr("examname") = gfoldername
        dr("adminid") = stradminid
        dr("classtitle") = strclasstitle
        dr("examtitle") = strexamtitle
        dr("maxmarks") = intmaxscore
        dr("maxtime") = intmaxtime
        dr("passperc") = intpasspercentage
        ' The combo text is assigned to an Int32 column, so the DataRow converts it when the value
        ' is stored.
        dr("noofsec") = cbonumofsections.Text
        dr("instructions") = strinstruction
        dr("subject") = strsubname
        dtexamconf.Rows.Add(dr)
    End Sub
    ''' <summary>
    ''' The qid is narrowed to Short for the viewer form; a qid outside the Short range would fail
    ''' the conversion. The wait cursor covers only the construction of the form.
    ''' </summary>
    Private Sub dgqus_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgqus.CellDoubleClick
        Dim introw As Integer = dgqus.CurrentRow.Index
        Dim strquestitle As String = dgqus.Rows(introw).Cells(1).Value
        Dim shortqid As Short = dgqus.Rows(introw).Cells(0).Value
        Me.Cursor = Cursors.WaitCursor

        Dim frm As frmviewpaperpenques = New frmviewpaperpenques(shortqid, strquestitle)
        Me.Cursor = Cursors.Default
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Same as the double-click on dgqus, but it reads the row from the selected-questions grid.
    ''' </summary>
    Private Sub dgqusselected_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgqusselected.CellDoubleClick
        Dim introw As Integer = dgqusselected.CurrentRow.Index
        Dim strquestitle As String = dgqusselected.Rows(introw).Cells(1).Value
        Dim shortqid As Short = dgqusselected.Rows(introw).Cells(0).Value
        Me.Cursor = Cursors.WaitCursor

        Dim frm As frmviewpaperpenques = New frmviewpaperpenques(shortqid, strquestitle)
        Me.Cursor = Cursors.Default
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The configuration is saved and the form closed only after both validations pass; a failed
    ''' check leaves the form open.
    ''' </summary>
    Private Sub butupdateandclose_Click(sender As Object, e As EventArgs) Handles butupdateandclose.Click
        If validate_data() = False Then
            Exit Sub
        End If
        If validate_secdet() = False Then
            Exit Sub
        End If
        Call save_conf_tofile()
        Me.Close()
    End Sub

    Private Sub butclose_Click(sender As Object, e As EventArgs) Handles butclose.Click

        Me.Close()
    End Sub
    ''' <summary>
    ''' Posts operation "12" with candidate id, folder name and mode as form-encoded UTF-8 data. A
    ''' body of "2" means the server found no questions; any other body stays in strres and is not
    ''' shown.
    ''' </summary>
    Private Sub fetch_quesdetfor_review()
        Dim stroption As String = "12"
        Dim strres As String = ""
        Dim objResponse As WebResponse = Nothing
        Try
            If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
                ' Setting SystemDefault lets the operating system choose the TLS version for the
                ' connection.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
                Dim subReq As HttpWebRequest
                Dim streamReader As IO.Stream = Nothing

                Dim uri As New System.Uri(gserverurl & "/AuthorExamOperations.php")
                subReq = WebRequest.Create(uri)
                Dim strPostParam As String = ""
                strPostParam = "&op=" & stroption & "&candidateid=" & Modcon.gstrcandid & "&examname=" & Modcon.gfoldername & "&as=" & Modcon.gstrmode
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(strPostParam)
                subReq.Method = "POST"
                subReq.ContentType = "application/x-www-form-urlencoded"

                Dim reqStream As IO.Stream = subReq.GetRequestStream()
                reqStream.Write(data, 0, data.Length)
                reqStream.Close()

                objResponse = subReq.GetResponse()
                reqStream = objResponse.GetResponseStream()

                Dim reader As New IO.StreamReader(reqStream)


                Dim strresponse As String
                strresponse = reader.ReadToEnd()
                strres = strresponse
                reader.Close()
                reqStream.Close()
                objResponse.Close()
                If strresponse = "2" Then
                    MsgBox("could not fetch any questions", MsgBoxStyle.Information, "no question")
                    Exit Sub
                End If

            Else
                MsgBox("You need internet connection to use this feature", MsgBoxStyle.Information, "No internet connection")
                Exit Sub
            End If
        Catch ex As Exception
            If objResponse IsNot Nothing Then objResponse.Close()
            Dim wex As WebException = TryCast(ex, WebException)
            If wex IsNot Nothing AndAlso wex.Response IsNot Nothing Then wex.Response.Close()
            MsgBox("could not fetch questions: " & ex.Message, MsgBoxStyle.Exclamation, "fetch question")
        End Try
    End Sub
End Class

' Holds the section and question-bit part of the exam paper setup form. It builds the dtsec and
' dtsecbit schemas and fills them from downloaded XML files. It shows a grid of question rows for
' one section, with bit counts and titles looked up in the saved bit file. It also writes the
' exam, section and bit settings to XML files, each uploaded over FTP. Section controls in
' panelsectitle are found by pairing a control's Tag, the zero-based section index, with a name
' ending in that index plus one. blnuploadfailed collects failures from all uploads of one save.
Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Partial Public Class frmpaperconf
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to True by any failed upload in procto_upload_xmlfile. save_conf_tofile clears it before
    ''' its three uploads, so one failure among them hides the success message.
    ''' </summary>
    Private blnuploadfailed As Boolean = False

    ''' <summary>
    ''' Looks up a question id in dtsecbit and returns "yy" when the first row with that qid belongs
    ''' to strsectitle, and "yn" when it belongs to another section. It returns "nn" when no row has
    ''' that qid. For example, qid 7 stored under "Maths" gives "yy" for "Maths" and "yn" for
    ''' "Physics".
    ''' </summary>
    Private Function check_question_exists_inbittable1(ByVal inttempqid As Integer, ByVal strsectitle As String) As String
        Dim strsecname As String = ""
        Dim intqid, intsecslno As Integer
        Dim strstat As String = "nn"
        For Each objrow As DataRow In dtsecbit.Rows
            ' A null qid counts as 0, so rows that do not hold a question are skipped by the test
            ' below.
            intqid = IIf(IsDBNull(objrow.Item("qid")), 0, objrow.Item("qid"))
            If intqid <> 0 Then
                strsecname = objrow.Item("secname")
                intsecslno = objrow.Item("secslno")
                If intqid = inttempqid Then
                    If strsectitle = strsecname Then
                        strstat = "yy"
                        Exit For
                    Else
                        strstat = "yn"
                        Exit For
                    End If
                End If
            Else
                ' This only resets the status while no match has been found, because the loop
                ' exits as soon as a match sets "yy" or "yn".
                strstat = "nn"
            End If
        Next
        Return strstat
    End Function

    ''' <summary>
    ''' Hides every grid and the question grid controls, then shows the grid named dgbitqus next to
    ''' the first select button and fills it for the given section tag.
    ''' </summary>
    Private Sub display_bitques_grid(ByVal tempstrtag As String)
        Dim intstrtag As Integer
        intstrtag = CInt(tempstrtag)
        ' gstrtag records the current section for functoret_secnumques, which reads it instead of
        ' taking a parameter.
        gstrtag = tempstrtag
        visible_invisible_bitquesgrid(tempstrtag, "f")
        Dim strchkgrdname As String = "dgbitqus"

        dgqus.Visible = False
        lblgrdtitle.Visible = False
        butsavequs.Visible = False
        For Each objcontrol As Control In panelsectitle.Controls
            If TypeOf (objcontrol) Is DataGridView Then
                If objcontrol.Name = strchkgrdname Then
                    objcontrol.Visible = True
                    objcontrol.Top = butselqus(0).Top
                    objcontrol.Left = butselqus(0).Left + butselqus(0).Width + 10
                    add_data_togrid(tempstrtag)
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' strstat "t" shows every DataGridView in the panel and "f" hides them all. Any other value
    ''' leaves their visibility as it is, while dgqus, its label and its save button are always
    ''' hidden.
    ''' </summary>
    Private Sub visible_invisible_bitquesgrid(ByVal tempstrtag As String, ByVal strstat As String)
        Dim intstrtag As Integer
        intstrtag = CInt(tempstrtag)
        dgqus.Visible = False
        lblgrdtitle.Visible = False
        butsavequs.Visible = False
        For Each objcontrol As Control In panelsectitle.Controls
            If TypeOf (objcontrol) Is DataGridView Then

                If strstat = "t" Then
                    objcontrol.Visible = True
                ElseIf strstat = "f" Then
                    objcontrol.Visible = False
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the text of the section title box whose Tag equals the tag and whose name is
    ''' "txtsec" plus tag+1. Tag "0" gives "txtsec1", because + binds tighter than &amp;. It returns
    ''' Nothing when no box matches.
    ''' </summary>
    Private Function functoret_sectitle(ByVal tempstrtag As String) As String
        Dim intstrtag As Integer
        intstrtag = CInt(tempstrtag)
        Dim strchktxtboxname As String = "txtsec" & intstrtag + 1
        For Each objcontrol As Control In panelsectitle.Controls
            If TypeOf (objcontrol) Is TextBox Then
                ' Every TextBox in panelsectitle needs a Tag here, since Tag.ToString() runs
                ' before the name test.
                If objcontrol.Tag.ToString() = tempstrtag Then
                    If objcontrol.Name = strchktxtboxname Then
                        functoret_sectitle = objcontrol.Text
                        Exit For
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Reads the question count box of the section last chosen in display_bitques_grid, so gstrtag
    ''' must be set before this is called. Val turns "" into 0 and "12x" into 12.
    ''' </summary>
    Private Function functoret_secnumques() As Integer
        Dim intstrtag As Integer
        intstrtag = CInt(gstrtag)
        Dim strchktxtboxname As String = "txtnumques" & intstrtag + 1
        For Each objcontrol As Control In panelsectitle.Controls
            If TypeOf (objcontrol) Is TextBox Then
                If objcontrol.Tag.ToString() = gstrtag Then

                    If objcontrol.Name = strchktxtboxname Then
                        functoret_secnumques = Val(objcontrol.Text)
                        Exit For
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Shows the question grid title and dgqus below the last section label. cbonumofsections.Text
    ''' must be an integer of at least 1, since that count minus one indexes lblsec.
    ''' </summary>
    Private Sub procto_add_grdtitle(ByVal tempstrtag As String)
        Dim intstrtag As Integer
        Dim intnumsec As Integer = CInt(cbonumofsections.Text)
        intstrtag = CInt(tempstrtag)
        lblgrdtitle.Visible = True
        butsavequs.Visible = True
        lblgrdtitle.Text = "Section " & functoret_sectitle(tempstrtag)
        lblgrdtitle.Tag = tempstrtag
        lblgrdtitle.Left = lblsecconf.Left
        lblgrdtitle.Top = lblsec(intnumsec - 1).Top + lblsec(intnumsec - 1).Height + 25

        dgqus.Visible = True
        dgqus.Left = lblsecconf.Left
        dgqus.Top = lblgrdtitle.Top + lblgrdtitle.Height + 15
        dgqus.Size = New Size(387, 204)
    End Sub

    ''' <summary>
    ''' Lets only digits and Backspace (key code 8) through. InStr gives 0 when the typed character
    ''' is not in the digit string, and Handled then discards the key.
    ''' </summary>
    Private Sub TextBox_keyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim txtbox As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)
        If InStr("1234567890", e.KeyChar) = 0 And Asc(e.KeyChar) <> Keys.Back Then
            e.KeyChar = ""
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Lets digits and control keys through and blocks anything else with a message.
    ''' </summary>
    Private Sub txtnumques_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If (Not Char.IsDigit(e.KeyChar)) And (Not Char.IsControl(e.KeyChar)) Then 'Key is not a digit and not a control key
            e.Handled = True
            MsgBox("Please enter valid digit, numeric only", vbInformation, "Invalid digit")
        Else
        End If
    End Sub

    Private Sub txtsec_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub


    ''' <summary>
    ''' Rebuilds the bit grid whenever a question count box changes. The box's Tag carries the
    ''' section index that add_data_togrid expects.
    ''' </summary>
    Private Sub txtnumques_textchanged(sender As Object, e As EventArgs)
        Dim txtbox As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)
        Dim strtag As String = txtbox.Tag.ToString()
        add_data_togrid(strtag)


    End Sub

    ''' <summary>
    ''' Fills the grid named dgbitqus with one row per question of the tagged section. Column 0
    ''' holds the 1-based serial number, column 1 the saved bit count and column 2 the saved bit
    ''' title. With a count of 3, rows 1 to 3 are added and each looks up secslno 1, 2 and 3 in the
    ''' saved file.
    ''' </summary>
    Private Sub add_data_togrid(ByVal tempstrtag As String)
        Dim intstrtag As Integer
        intstrtag = CInt(tempstrtag)
        Dim dgbitqus As System.Windows.Forms.DataGridView
        Dim strchkgrdname As String = "dgbitqus"
        Dim intnumques As Integer = 0
        Dim intnumsections As Integer = CInt(cbonumofsections.Text)
        Dim intnoofbits As Integer
        Dim strbittag As String = ""
        Dim strchktxtboxname As String = "txtnumques" & intstrtag + 1
        ' First pass finds the count box "txtnumques" plus tag+1 with the same Tag. Its Val value
        ' is the number of rows, and 0 when the box is empty or not numeric.
        For Each objcontrol As Control In panelsectitle.Controls
            If TypeOf (objcontrol) Is TextBox Then
                If objcontrol.Tag.ToString() = tempstrtag Then
                    If objcontrol.Name = strchktxtboxname Then
                        intnumques = Val(objcontrol.Text)
                        Exit For
                    End If
                End If
            End If
        Next
        For Each objcontrol As Control In panelsectitle.Controls
            If TypeOf (objcontrol) Is DataGridView Then
                If objcontrol.Name = strchkgrdname Then

                    dgbitqus = objcontrol
                    ' Clearing first means a smaller count shrinks the grid, and a count of 0
                    ' leaves it empty.
                    dgbitqus.Rows.Clear()
                    If intnumques <> 0 Then
                        For i As Integer = 0 To intnumques - 1
                            dgbitqus.Rows.Add()
                            dgbitqus.Rows(i).Cells(0).Value = i + 1
                            intnoofbits = fetch_numofbits(tempstrtag, i)
                            strbittag = functoret_bitsectitle(tempstrtag, i)
                            ' A bit count of 0 or an empty title means nothing was saved for that
                            ' row, so the cell stays blank.
                            If intnoofbits <> 0 Then
                                dgbitqus.Rows(i).Cells(1).Value = intnoofbits
                            End If
                            If strbittag <> "" Then
                                dgbitqus.Rows(i).Cells(2).Value = strbittag
                            End If

                        Next
                    End If

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns noofbits of the first saved row whose secname matches the section title and whose
    ''' secslno equals intslno+1. intslno is zero-based, so row 0 looks for secslno 1. It returns 0
    ''' when the file is missing or no row matches.
    ''' </summary>
    Private Function fetch_numofbits(ByVal tempstrtag As String, ByVal intslno As Integer)
        Dim strsecname As String = functoret_sectitle(tempstrtag)
        Dim strtmpsecname As String
        Dim intnoofbits As Integer
        Dim intsecslno As Integer
        Dim intslnos As Integer = intslno + 1
        ' The saved file is read into a copy on every call, so the bit rows chosen since stay in
        ' dtsecbit. add_data_togrid calls this once per question row.
        If File.Exists(App_path() & "\exampapersecbitconf.xml") = True Then
            Dim dtsaved As DataTable = dtsecbit.Clone()
            dtsaved.ReadXml(App_path() & "\exampapersecbitconf.xml")
            If dtsaved.Rows.Count > 0 Then
                For Each objrow As DataRow In dtsaved.Rows
                    strtmpsecname = objrow.Item("secname")
                    If strtmpsecname = strsecname Then
                        intsecslno = objrow.Item("secslno")
                        If intsecslno = intslnos Then
                            intnoofbits = objrow.Item("noofbits")
                            Exit For
                        End If
                    End If
                Next
            End If
        End If
        Return intnoofbits
    End Function


    ''' <summary>
    ''' Same lookup as fetch_numofbits but returns bittitle. It returns "" when nothing matches, so
    ''' each grid row reads the saved file twice in all.
    ''' </summary>
    Private Function functoret_bitsectitle(ByVal tempstrtag As String, ByVal intslno As Integer) As String
        Dim strsecname As String = functoret_sectitle(tempstrtag)
        Dim strtmpsecname As String
        Dim intsecslno As Integer
        Dim strtmpsecbit As String = ""
        Dim intslnos As Integer = intslno + 1
        If File.Exists(App_path() & "\exampapersecbitconf.xml") = True Then
            ' Clone copies only the dtsecbit columns, so ReadXml fills a separate table and
            ' dtsecbit keeps its unsaved rows.
            Dim dtsaved As DataTable = dtsecbit.Clone()
            dtsaved.ReadXml(App_path() & "\exampapersecbitconf.xml")
            If dtsaved.Rows.Count > 0 Then
                For Each objrow As DataRow In dtsaved.Rows
                    strtmpsecname = objrow.Item("secname")
                    If strtmpsecname = strsecname Then
                        intsecslno = objrow.Item("secslno")
                        If intsecslno = intslnos Then
                            strtmpsecbit = objrow.Item("bittitle")
                            Exit For
                        End If
                    End If
                Next
            End If
        End If
        Return strtmpsecbit
    End Function


    ''' <summary>
    ''' Accepts titles made only of ASCII letters, digits, space, dash and underscore. "Part-1 A"
    ''' passes and "Part#1" fails at '#'. An empty string returns False, because boolValidItem
    ''' starts False and the loop never runs.
    ''' </summary>
    Private Function validate_title(ByVal strtmpvalue As String) As Boolean
        Dim intlenvalue As Integer
        Dim chkstrvalue As String = strtmpvalue
        Dim iTempCount As Integer
        Dim strTemp As String
        Dim intAsctoRet As Integer

        Dim boolValidItem As Boolean
        intlenvalue = Len(strtmpvalue)
        For iTempCount = 1 To intlenvalue
            ' Each pass checks the first character and then drops it from chkstrvalue, so the loop
            ' walks the string left to right.
            strTemp = Strings.Left(chkstrvalue, 1)
            intAsctoRet = Asc(strTemp)
            If intAsctoRet >= 48 And intAsctoRet <= 57 Then 'between 0 to 9
                boolValidItem = True
            ElseIf intAsctoRet >= 65 And intAsctoRet <= 90 Then 'between A to Z
                boolValidItem = True
            ElseIf intAsctoRet >= 97 And intAsctoRet <= 122 Then 'a to z
                boolValidItem = True
            ElseIf intAsctoRet = 45 Or intAsctoRet = 32 Or intAsctoRet = 95 Then 'space & dash & underscore
                boolValidItem = True
            Else
                boolValidItem = False
                Exit For
            End If
            chkstrvalue = Strings.Right(chkstrvalue, Len(chkstrvalue) - 1)
        Next

        validate_title = False
        If boolValidItem = True Then
            validate_title = True
        End If
    End Function

    ''' <summary>
    ''' Writes the one-row exam settings table to exampaperconf.xml and uploads it, then saves and
    ''' uploads the section files. It shows the success message only when no upload set
    ''' blnuploadfailed.
    ''' </summary>
    Private Sub save_conf_tofile()
        ' The table holds one row per save, so old rows are cleared before the new row is added.
        dtexamconf.Rows.Clear()
        Dim strclassname As String

        Dim strexamtitle As String
        Dim intmaxmarks As Integer
        Dim intmaxtime As Integer
        Dim intpasspercentage As Integer
        Dim intmindtime As Integer
        Dim stringstructions As String
        Dim strotpreq As String = ""
        Dim strscreencastreq As String = ""
        Dim strimagecastreq As String = ""
        Dim strgeoloc As String = ""

        strclassname = txtclasstitle.Text
        ' Empty class title, exam title and instructions are stored as "NA". The subject is stored
        ' as typed, even when empty.
        If strclassname = "" Then
            strclassname = "NA"
        End If
        strexamtitle = txtexamtitle.Text
        If strexamtitle = "" Then
            strexamtitle = "NA"
        End If
        ' Val makes non-numeric or empty entries 0 instead of raising an error.
        intmaxmarks = Val(txtmaxscore.Text)
        intpasspercentage = Val(txtpasspercentage.Text)
        intmaxtime = Val(txtmaxtime.Text)
        intmindtime = Val(txtmintime.Text)
        stringstructions = txtinstructions.Text
        If stringstructions = "" Then
            stringstructions = "NA"
        End If

        Dim objrowconf As DataRow
        objrowconf = dtexamconf.NewRow
        objrowconf.Item("examname") = gfoldername
        objrowconf.Item("adminid") = stradminid
        objrowconf.Item("classtitle") = strclassname
        objrowconf.Item("examtitle") = strexamtitle
        objrowconf.Item("maxmarks") = intmaxmarks
        objrowconf.Item("maxtime") = intmaxtime
        objrowconf.Item("mintime") = intmindtime
        objrowconf.Item("passperc") = intpasspercentage
        objrowconf.Item("noofsec") = cbonumofsections.Text
        objrowconf.Item("instructions") = stringstructions
        objrowconf.Item("subject") = txtsubjectname.Text
        ' The four check boxes are stored as the strings "yes" and "no".
        If chkotp.Checked = True Then
            strotpreq = "yes"
        Else
            strotpreq = "no"
        End If
        If chkgeoloc.Checked = True Then
            strgeoloc = "yes"
        Else
            strgeoloc = "no"
        End If
        If chkimagecasting.Checked = True Then
            strimagecastreq = "yes"
        Else
            strimagecastreq = "no"
        End If
        If chkvideocasting.Checked = True Then
            strscreencastreq = "yes"
        Else
            strscreencastreq = "no"
        End If
        objrowconf.Item("geoloc") = strgeoloc
        objrowconf.Item("otp") = strotpreq
        objrowconf.Item("imagecasting") = strimagecastreq
        objrowconf.Item("screenrec") = strscreencastreq
        dtexamconf.Rows.Add(objrowconf)
        dtexamconf.WriteXml(App_path() & "\exampaperconf.xml")

        Dim stritem As String
        stritem = "exampaperconf.xml"
        ' Reset before the first upload so a failure from an earlier save cannot hide this save's
        ' message.
        blnuploadfailed = False
        Call procto_upload_xmlfile(stritem)
        Call proctupdate_secconffile()
        If blnuploadfailed = False Then
            MsgBox("Exam configuration updated")
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds dtsec from the section boxes and saves it. It then prunes dtsecbit to the sections
    ''' that remain, writes both to XML and uploads each.
    ''' </summary>
    Private Sub proctupdate_secconffile()
        Dim strstatus As String
        Dim objrowsec As DataRow
        Dim strmanysec As String = ""
        dtsec.Rows.Clear()
        Dim intnumques, intcnt, intslno, intnumsec As Integer
        ' SelectedIndex is zero-based, so 0 to SelectedIndex covers all chosen sections. Index 2
        ' means three sections, stored as noofsec 3.
        intnumsec = cbonumofsections.SelectedIndex
        intslno = cbonumofsections.SelectedIndex
        For intcnt = 0 To intnumsec
            objrowsec = dtsec.NewRow()
            objrowsec.Item("secind") = intcnt + 1
            strmanysec = txtsec(intcnt).Text
            ' Only sections with both a title and a nonzero question count get a row. Index
            ' numbers in secind can therefore skip blank sections.
            If strmanysec <> "" Then
                objrowsec.Item("secname") = strmanysec
                intnumques = Val(txtnumques(intcnt).Text)
                If intnumques <> 0 Then
                    objrowsec.Item("noofques") = Val(txtnumques(intcnt).Text)
                    objrowsec.Item("noofsec") = intnumsec + 1
                    If chkbitsenabled(intcnt).Checked = True Then
                        objrowsec.Item("bitsenabled") = "yes"
                    Else
                        objrowsec.Item("bitsenabled") = "no"
                    End If
                    dtsec.Rows.Add(objrowsec)
                End If
            End If
        Next
        ' Runs first so rows with a null or empty secname are gone before update_secname_inbitques
        ' reads secname as a String.
        Call proctodelete_blankrowsfromdatatablesec()
        ' The section file is written and uploaded only when at least one section row was built.
        If dtsec.Rows.Count > 0 Then
            dtsec.WriteXml(App_path() & "\exampapersecconf.xml")
            strstatus = "exampapersecconf.xml"
            Call procto_upload_xmlfile(strstatus)
        End If
        'update bits table if there is change with sectionnames in sectiondatas Table
        If dtsecbit.Rows.Count > 0 Then
            ' Needs dtsec already rebuilt, because bit rows are kept only when their section name
            ' is still in dtsec. Renaming a section drops its bit rows.
            Call update_secname_inbitques()
            dtsecbit.WriteXml(App_path() & "\exampapersecbitconf.xml")
            strstatus = "exampapersecbitconf.xml"
            Call procto_upload_xmlfile(strstatus)
        End If
    End Sub

    ''' <summary>
    ''' Returns False with a message unless at least one section has a title and a nonzero count. It
    ''' also needs at least one dtsecbit row to hold a question id.
    ''' </summary>
    Private Function validate_secdet() As Boolean
        Dim boolsecvalid As Boolean = True
        Dim intcntrec As Integer
        Dim strmanysec As String = ""
        Dim intnumques As Integer
        Dim intnumsec, intcnt, intslno As Integer
        intnumsec = cbonumofsections.SelectedIndex
        intslno = cbonumofsections.SelectedIndex
        For intcnt = 0 To intnumsec
            strmanysec = txtsec(intcnt).Text
            If strmanysec <> "" Then
                intnumques = Val(txtnumques(intcnt).Text)
                If intnumques <> 0 Then
                    intcntrec = intcntrec + 1
                End If
            End If
        Next
        If intcntrec = 0 Then
            MsgBox("Please enter at least one section title and number of questions", MsgBoxStyle.Information, "Sections")
            boolsecvalid = False
        Else
            Dim intqid, intcntrecexits As Integer
            intcntrecexits = 0
            ' Null qid counts as 0, so only rows carrying a question count as configured.
            For Each objrow As DataRow In dtsecbit.Rows
                intqid = IIf(IsDBNull(objrow.Item("qid")), 0, objrow.Item("qid"))
                If intqid <> 0 Then
                    intcntrecexits = intcntrecexits + 1
                End If

            Next
            If intcntrecexits = 0 Then
                MsgBox("Questions are not added to sections,please configure", MsgBoxStyle.Information, "Sections")
                boolsecvalid = False
            Else
            End If

        End If
        Return boolsecvalid
    End Function


    ''' <summary>
    ''' Deletes each dtsecbit row whose secname has no match in dtsec. AcceptChanges then removes
    ''' the deleted rows, so WriteXml does not write them.
    ''' </summary>
    Private Sub update_secname_inbitques()
        Dim strsecname As String
        For Each objrow As DataRow In dtsecbit.Rows
            strsecname = objrow.Item("secname")
            If check_secname_exists(strsecname) <> True Then
                objrow.Delete()
            End If
        Next
        dtsecbit.AcceptChanges()
    End Sub


    ''' <summary>
    ''' Exact string match against dtsec secname values. It returns False when dtsec has no rows.
    ''' </summary>
    Private Function check_secname_exists(ByVal strsecname As String) As Boolean
        Dim strname As String
        Dim boolexits As Boolean = False
        For Each objrow As DataRow In dtsec.Rows
            strname = objrow.Item("secname")
            If strname = strsecname Then
                boolexits = True
                Exit For
            End If
        Next
        Return boolexits
    End Function


    ''' <summary>
    ''' Select returns an array of matching rows, so rows can be removed from the table while that
    ''' array is walked. The filter matches both null and empty secname.
    ''' </summary>
    Private Sub proctodelete_blankrowsfromdatatablesec()
        Dim dr As DataRow()
        dr = dtsecbit.Select("isnull(secname,'')=''")

        For Each row As DataRow In dr
            dtsecbit.Rows.Remove(row)
        Next
        dtsecbit.AcceptChanges()
    End Sub

    Private Sub procto_upload_xmlfile(ByVal strtmpxmlfilepath As String)
        Dim intftpcount As Integer = 0
        Dim boollogin As Boolean = False
        Dim strstatus As String = ""
        checkfor_ftploginfile()
        ' The Do loop only repeats through Continue Do. The Exit Do at the bottom ends it after a
        ' success or after any error other than the login one.
        Do
            If boollogin = True Then
                Dim objfrmftp1 As New frmftplogin
                objfrmftp1.ShowDialog()
                boollogin = False
                intftpcount = intftpcount + 1
            End If

            Me.Cursor = Cursors.WaitCursor
            Dim finalftppath As String = ""
            finalftppath = functoretfinalftppath()
            Dim strhost As String = finalftppath
            Dim tmpfoldername As String = ""
            ' Mode "1" names the folder with the candidate id and mode "2" with the admin id. Any
            ' other mode leaves the folder empty.
            If gstrmode = "1" Then
                tmpfoldername = "User" & gstrcandid & "_" & gfoldername
            ElseIf gstrmode = "2" Then
                tmpfoldername = "User" & gstradminid & "_" & gfoldername
            End If

            Dim strsourcepath As String = App_path() & "\" & strtmpxmlfilepath
            Dim strtargetxmlfilepath As String
            strtargetxmlfilepath = strtmpxmlfilepath
            Try
                Dim request As FtpWebRequest = DirectCast(FtpWebRequest.Create(strhost & "/" & tmpfoldername & "/" & strtargetxmlfilepath), FtpWebRequest)

                request.Credentials = New NetworkCredential(gstrserusername.Normalize, gstrserpasswd.Normalize)
                request.Method = WebRequestMethods.Ftp.UploadFile
                'Read file content to the byte array 
                Dim bytes As Byte() = File.ReadAllBytes(strsourcepath)
                'Upload the file to the server
                Dim reqstream As Stream = request.GetRequestStream()
                reqstream.Write(bytes, 0, bytes.Length)
                reqstream.Close()
                reqstream.Dispose()
                strstatus = ""
                Me.Cursor = Cursors.Default
            Catch ex As System.Net.WebException
                strstatus = ex.Message
                ' Only a 530 reply (status NotLoggedIn) brings up the FTP login
                ' dialog. Any other WebException ends the loop after one attempt and shows its
                ' message.
                If TypeOf ex.Response Is FtpWebResponse AndAlso CType(ex.Response, FtpWebResponse).StatusCode = FtpStatusCode.NotLoggedIn Then
                    ' Trace: failures with intftpcount 0, 1 and 2 each show the dialog and raise
                    ' the count. The fourth failure finds 3 and reports the login failure.
                    ' gblnftplogincancel being True also stops the retries, and it is reset here
                    ' for the next upload.
                    If intftpcount < 3 And gblnftplogincancel = False Then
                        boollogin = True
                        Continue Do
                    Else
                        MsgBox("Login failed or canceled")
                        blnuploadfailed = True
                        boollogin = False
                        gblnftplogincancel = False
                        Me.Cursor = Cursors.Default
                        Exit Do
                    End If
                Else
                    MsgBox(strstatus)
                    blnuploadfailed = True
                    Me.Cursor = Cursors.Default
                End If
            End Try
            Exit Do
        Loop
    End Sub

    Private Sub create_sectextbox_oldcode(ByVal intsec As Integer)
    End Sub

    ''' <summary>
    ''' Creates the dtsec schema that proctupdate_secconffile fills and readfrom_secconf_xmlfile
    ''' loads into.
    ''' </summary>
    Private Sub create_section_datatable()
        dtsec = New DataTable("Sections")
        Dim dc As DataColumn

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "secind"
        dc.Caption = "SecInd"
        dc.ReadOnly = False
        ' secind is unique, so adding two rows with the same index raises a constraint error.
        dc.Unique = True
        dtsec.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.String")
        dc.ColumnName = "secname"
        dc.Caption = "Secname"
        dtsec.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "noofques"
        dc.Caption = "NoofQues"
        dtsec.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "noofsec"
        dc.AutoIncrement = False
        dc.Caption = "noofsections"
        dc.ReadOnly = False
        dc.Unique = False
        dtsec.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.String")
        dc.ColumnName = "bitsenabled"
        dc.AutoIncrement = False
        dc.Caption = "BitsEnabled"
        dc.ReadOnly = False
        dc.Unique = False
        dtsec.Columns.Add(dc)
    End Sub

    ''' <summary>
    ''' Creates the dtsecbit schema, one row per question slot of a section. qid stays null until a
    ''' question is assigned, which the qid checks above treat as 0. fetch_numofbits and
    ''' functoret_bitsectitle clone these columns for their reads.
    ''' </summary>
    Private Sub create_sectionbit_datatable()
        dtsecbit = New DataTable("Secbits")
        Dim dc As DataColumn

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "bitind"
        dc.Caption = "BitInd"
        dtsecbit.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.String")
        dc.ColumnName = "secname"
        dc.Caption = "Secname"
        dtsecbit.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "secslno"
        dc.AutoIncrement = False
        dc.Caption = "secslno"
        dc.ReadOnly = False
        dc.Unique = False
        dtsecbit.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "qid"
        dc.AutoIncrement = False
        dc.Caption = "Qid"
        dc.ReadOnly = False
        dc.Unique = False
        dtsecbit.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.String")
        dc.ColumnName = "qname"
        dc.Caption = "Question"
        dtsecbit.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.Int32")
        dc.ColumnName = "noofbits"
        dc.AutoIncrement = False
        dc.Caption = "NoofBits"
        dc.ReadOnly = False
        dc.Unique = False
        dtsecbit.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = System.Type.GetType("System.String")
        dc.ColumnName = "bittitle"
        dc.Caption = "BitTitle"
        dtsecbit.Columns.Add(dc)
    End Sub

    ''' <summary>
    ''' Downloads both section files, then reloads dtsec and dtsecbit from whichever files exist
    ''' locally.
    ''' </summary>
    Private Sub readfrom_secconf_xmlfile()
        procto_download_examconfxmlfile("exampapersecconf.xml")
        procto_download_examconfxmlfile("exampapersecbitconf.xml")
        ' ReadXml adds rows to what the table already holds, so both tables are cleared first.
        ' Without this, a reload would duplicate rows.
        dtsec.Rows.Clear()
        dtsecbit.Rows.Clear()
        Dim objrowsec As DataRow
        If File.Exists(App_path() & "\exampapersecconf.xml") = True Then
            dtsec.Rows.Clear()
            dtsec.ReadXml(App_path() & "\exampapersecconf.xml")
            If dtsec.Rows.Count > 0 Then
                objrowsec = dtsec.Rows(0)
                ' display_secdetails runs before dtsecbit is loaded from its file below, so
                ' dtsecbit is still empty at that point.
                display_secdetails()
            End If
        End If
        If File.Exists(App_path() & "\exampapersecbitconf.xml") = True Then
            dtsecbit.Rows.Clear()
            dtsecbit.ReadXml(App_path() & "\exampapersecbitconf.xml")

        End If
    End Sub


    Private Sub GetDistinctRecords()

    End Sub

End Class

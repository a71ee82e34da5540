' Windows form for authoring hotspot questions, each stored as a record in Questions plus two rows
' in HSImgCoord: one for the main picture's size and file name, and one for the rectangle panel
' placed over it. The shared mode string gstrevent is set before the form opens. On load it picks
' whether a first question is shown for editing, a new id is prepared, or an insert starts, and it
' later routes Save to insert or update. Navigation walks QuestIds, a scratch table that
' insertqidtable rebuilds with 1-based positions for the current question type, tracking the
' position in curqind and the question id in the shared gintqid. PopulatequestionandAnswer fills
' the controls from the database, while the insert and update paths read the controls back and
' write both tables.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports PickBoxTest

Public Class frmhotspot
    ''' <summary>
    ''' File name only, without a folder, of the main image; it is loaded from HSImgCoord or set by
    ''' browsing, and written back as the PictureBox row's CtlPath.
    ''' </summary>
    Dim strmainimgpath As String = ""

    Private Const SIZE_RESTORED As Integer = 0
    Private Const WM_SIZE As Integer = &H5
    Private Const SIZE_MINIMIZED As Integer = 1
    Private Const SIZE_MAXIMIZED = 2

    ''' <summary>
    ''' Position of the shown question in QuestIds's Index column, which is 1-based after
    ''' insertqidtable; 0 means no position has been loaded.
    ''' </summary>
    Dim curqind As Integer = 0
    Dim intqid As Integer = 0
    ''' <summary>
    ''' Records the position at which Previous or Next ran out of rows; it is only written.
    ''' </summary>
    Dim IntPrevQuestionId As Integer = 0


    ''' <summary>
    ''' On a user close, opens Frmauthor and disposes this form; e.Cancel is reassigned the value it
    ''' arrived with, so the close is not cancelled here.
    ''' </summary>
    Private Sub frmhotspot_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim restoreIt As Boolean = e.Cancel
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                Dim frmAuth As New Frmauthor
                frmAuth.Show()
                Me.Dispose()
                e.Cancel = restoreIt
        End Select

    End Sub
    Private Sub frmhotspot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hands the overlay panel to PickBox's WireControl once per load.
        Dim mypick As New PickBoxTest.PickBox()
        mypick.WireControl(panelimgcoord)

        ' Category and level lists are filled before any mode branch so PopulatequestionandAnswer
        ' can set their text.
        fillcombo()
        filllevel()
        ' "e" rebuilds QuestIds and opens on its first entry, with Previous disabled because
        ' nothing precedes position 1.
        If gstrevent = "e" Then
            insertqidtable()
            fetchqidandindex()
            lblqid.Text = gintqid
            butprev.Enabled = False
            PopulatequestionandAnswer()
        ElseIf gstrevent = "a" Then
            insertqidtable()
            fetchqidandindex()
            lblqid.Text = Getmaxno(True, 0)
            If txtquestion.Visible = True And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If
        ElseIf gstrevent = "I" Then
            ' "I" keeps the id already in gintqid and shows an empty editor.
            clearcontrols()
            lblqid.Text = gintqid
            If txtquestion.Visible = True And txtquestion.Enabled = True Then
                txtquestion.Focus()
            End If
        ElseIf gstrevent = "r" Then
            ' "r" loads the question already in gintqid without rebuilding QuestIds.
            lblqid.Text = gintqid
            PopulatequestionandAnswer()
        End If
        visibilityofcontrols()
    End Sub
    ''' <summary>
    ''' Returns the highest QId in Questions plus one, e.g. a max of 41 gives 42. An empty table
    ''' yields a NULL max, which is read as 0, so the first id is 1.
    ''' </summary>
    Private Function Getmaxno(ByRef boolquestiontbl As Boolean, ByRef tmpintqid As Int16) As Integer
        Dim sqlcmd As OleDb.OleDbCommand
        Dim sqlrdr As OleDb.OleDbDataReader
        Dim tmpmaxno As Integer
        If boolquestiontbl = True Then
            sqlcmd = New OleDb.OleDbCommand("select max(QId) from Questions", con)
            sqlrdr = sqlcmd.ExecuteReader
            If sqlrdr.HasRows = True Then
                sqlrdr.Read()
                tmpmaxno = IIf(IsDBNull(sqlrdr(0)), 0, sqlrdr(0))
                Getmaxno = tmpmaxno + 1
            Else
                Getmaxno = 1
            End If
            sqlrdr.Close()

        End If
    End Function
    ''' <summary>
    ''' Sets button visibility for each mode and is called at the end of load, after the data is in
    ''' place. "I" refills the level and category lists after clearing them, and "r" hides
    ''' navigation.
    ''' </summary>
    Private Sub visibilityofcontrols()
        If gstrevent = "e" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
        ElseIf gstrevent = "a" Then
            butdelete.Visible = False
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
        ElseIf gstrevent = "I" Then
            cboLevel.Items.Clear()
            cboCategory.Items.Clear()


            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            filllevel()
            fillcombo()
            butprev.Enabled = False
            butnext.Enabled = False


        ElseIf gstrevent = "r" Then
            butsave.Text = "&Edit"
            butdelete.Visible = True
            butaddnew.Visible = False
            butinsert.Visible = False
            butins.Visible = False
            butsave.Visible = True
            butnext.Visible = False
            butprev.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Selecting index 0 raises cboLevel_SelectedIndexChanged, which fills txtScore with the
    ''' beginner default. fetchdifflevel and PopulatequestionandAnswer match these exact item texts.
    ''' </summary>
    Private Sub filllevel()
        cboLevel.Items.Add("Beginner")
        cboLevel.Items.Add("Intermediate")
        cboLevel.Items.Add("Expert")
        cboLevel.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Lists category names from the second column. The Tag ends up holding the first column of the
    ''' last row read, because each row overwrites it. Callers clear Items before refilling, or the
    ''' names would repeat.
    ''' </summary>
    Private Sub fillcombo()
        Dim cmdfill As OleDb.OleDbCommand
        Dim rdrfill As OleDb.OleDbDataReader

        cmdfill = New OleDb.OleDbCommand("select * from Categories", con)
        rdrfill = cmdfill.ExecuteReader
        Do While rdrfill.Read
            cboCategory.Items.Add(rdrfill(1))
            cboCategory.Tag = rdrfill(0)
        Loop
        rdrfill.Close()
        If cboCategory.Items.Count > 0 Then
            cboCategory.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds QuestIds as a 1-based numbering of the current type's questions in QId order, e.g.
    ''' QIds 4, 9 and 12 become Index 1, 2 and 3. Navigation and delete rely on these consecutive
    ''' positions, so it is rerun whenever Questions changes.
    ''' </summary>
    Private Sub insertqidtable()
        Dim cmdinsert As OleDb.OleDbCommand
        Dim rdrins As OleDb.OleDbDataReader
        Dim i As Int16 = 1
        cmdinsert = New OleDb.OleDbCommand("delete * from QuestIds", con)
        cmdinsert.ExecuteNonQuery()

        cmdinsert = New OleDb.OleDbCommand("select * from Questions where QType=? order by QId", con)
        cmdinsert.Parameters.AddWithValue("@QType", If(gstrqtype, ""))
        rdrins = cmdinsert.ExecuteReader

        Do While rdrins.Read
            ' Both values go straight into the SQL text; Index comes from a 16-bit counter.
            cmdinsert = New OleDb.OleDbCommand("insert into QuestIds([Index],QId) values(" & i & "," & rdrins(0) & ")", con)
            cmdinsert.ExecuteNonQuery()
            i = i + 1
        Loop
        rdrins.Close()

    End Sub
    ''' <summary>
    ''' Moves to the first QuestIds entry, setting curqind and gintqid; when the table is empty,
    ''' both keep their previous values.
    ''' </summary>
    Private Sub fetchqidandindex()
        Dim cmdins As OleDb.OleDbCommand
        Dim rdrins As OleDb.OleDbDataReader
        cmdins = New OleDb.OleDbCommand("select * from QuestIds order by [Index]", con)
        rdrins = cmdins.ExecuteReader
        If rdrins.HasRows = True Then
            rdrins.Read()
            curqind = rdrins(0)
            gintqid = rdrins(1)
        End If
        rdrins.Close()
    End Sub
    ''' <summary>
    ''' Loads the question whose id is in gintqid, limited to the current type, into the controls.
    ''' No match leaves the controls as they were with the panel hidden. The Tag on txtquestion
    ''' keeps the id that procto_update_tables later updates.
    ''' </summary>
    Private Sub PopulatequestionandAnswer()
        Dim dt As New DataTable
        Dim sqldadp As OleDb.OleDbDataAdapter
        Dim drquestion As DataRow
        clearcontrols()
        sqldadp = New OleDb.OleDbDataAdapter("select * from Questions where Qid=" & gintqid & " and QType=?", con)
        sqldadp.SelectCommand.Parameters.AddWithValue("@QType", If(gstrqtype, ""))
        sqldadp.Fill(dt)
        For Each drquestion In dt.Rows
            txtquestion.Text = drquestion("QName")
            txtquestion.Tag = drquestion("Qid")
            txtexpln.Text = drquestion("Expln")

            ' The level is set before the score because changing the level fires the handler that
            ' writes a default into txtScore; the stored Grade then overwrites that default.
            Select Case drquestion("DiffLevel")
                Case "B"
                    cboLevel.Text = "Beginner"
                Case "I"
                    cboLevel.Text = "Intermediate"
                Case "E"
                    cboLevel.Text = "Expert"
            End Select
            txtScore.Text = drquestion("Grade")
            Dim catname As String = fetch_categoryname(drquestion("catInd"))
            cboCategory.Text = catname
            lblqid.Text = gintqid
            proctodisp_hotspottypequestion()
            txtquestion.SelectionStart = 0
        Next

    End Sub
    ''' <summary>
    ''' Only hides the overlay panel; text boxes and lists keep their contents.
    ''' </summary>
    Private Sub clearcontrols()
        panelimgcoord.Visible = False
    End Sub
    ''' <summary>
    ''' Restores the main picture from its PictureBox row and the hotspot from its Panel row in
    ''' HSImgCoord. Only the picture's width and height are applied, not its position.
    ''' </summary>
    Private Sub proctodisp_hotspottypequestion()
        Dim sqlcmd As OleDb.OleDbCommand
        Dim sqlrdr As OleDb.OleDbDataReader
        Dim ibtop, iblft, ibwdth, ibht As Single


        sqlcmd = New OleDb.OleDbCommand("select * from HSImgCoord where Qid=" & gintqid & "and CtlType='PictureBox'", con)
        sqlrdr = sqlcmd.ExecuteReader


        If sqlrdr.HasRows = True Then
            sqlrdr.Read()
            ' The stored path is a bare file name resolved against the app folder and gfoldername,
            ' which is where butbrowsepic copies the files.
            picmainimage.Image = Image.FromFile(IO.Path.Combine(App_path(), gfoldername, sqlrdr("CtlPath")))
            strmainimgpath = sqlrdr("CtlPath")
            picmainimage.Width = sqlrdr("CtlWidth")
            picmainimage.Height = sqlrdr("CtlHeight")
        End If

        sqlrdr.Close()


        sqlcmd = New OleDb.OleDbCommand("select * from HSImgCoord where QID= " & gintqid & " and CtlType='Panel'", con)
        sqlrdr = sqlcmd.ExecuteReader
        If sqlrdr.HasRows = True Then
            sqlrdr.Read()
            ' Panel rows hold edges, not sizes: CtlWidth is the right edge and CtlHeight the
            ' bottom edge, as written by procto_insert_hstable. The variables here hold left, top,
            ' bottom and right respectively.
            ibwdth = sqlrdr("CtlLeft")

            ibht = sqlrdr("CtlTop")

            ibtop = sqlrdr("CtlHeight")

            iblft = sqlrdr("CtlWidth")

            panelimgcoord.Visible = True
            ' Parenting the panel to the picture makes its Top and Left relative to the image,
            ' which is the frame the stored numbers use.
            panelimgcoord.Parent = picmainimage
            panelimgcoord.BackColor = Color.Transparent
            panelimgcoord.BorderStyle = BorderStyle.Fixed3D
            panelimgcoord.BringToFront()
            panelimgcoord.Top = ibht
            panelimgcoord.Left = ibwdth
            ' Size is recovered from the edges, e.g. top 22, left 52, bottom 112 and right 170
            ' give a panel 90 high and 118 wide.
            panelimgcoord.Height = ibtop - ibht
            panelimgcoord.Width = iblft - ibwdth
        End If
        sqlrdr.Close()


    End Sub
    ''' <summary>
    ''' Lets the user pick a JPEG or GIF, shows it at 11,15, and copies it into the app's image
    ''' folder so the bare file name saved in CtlPath can be resolved later.
    ''' </summary>
    Private Sub butbrowsepic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butbrowsepic.Click
        Dim mypathpic As String = ""
        Dim LocPos As Integer = 0
        Dim OpenFileDialog1 As OpenFileDialog = New OpenFileDialog()
        Dim FileName As String
        LocPos = 0
        ' Display an OpenFileDialog so the user can view the image.   
        OpenFileDialog1.Title = ("Open Image Files")
        OpenFileDialog1.Filter = "JPEG files (*.jpg)|*.jpg|GIF files (*.gif)|*.gif"
        OpenFileDialog1.InitialDirectory = App_path() & "\" & gfoldername
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            mypathpic = OpenFileDialog1.FileName

            ' InStrRev gives the 1-based position of the last separator, so Mid from the next
            ' character is the file name, e.g. D:\img\map.jpg gives map.jpg, the same value
            ' GetFileName produces.
            LocPos = InStrRev(mypathpic, IO.Path.DirectorySeparatorChar)
            picmainimage.Load(OpenFileDialog1.FileName)
            picmainimage.Left = 11
            picmainimage.Top = 15

            strmainimgpath = System.IO.Path.GetFileName(mypathpic)
            FileName = Mid(mypathpic, LocPos + 1)
            copy_thefiles(mypathpic, FileName)
            panelimgcoord.Parent = picmainimage
            panelimgcoord.BringToFront()
            ' Each new picture puts the panel back at 52,22 inside it.
            panelimgcoord.Location = New Point(52, 22)

        End If
    End Sub
    ''' <summary>
    ''' Copies the source into the app's image folder under the given name; if a file with that name
    ''' is already there, it is kept and nothing is copied.
    ''' </summary>
    Private Sub copy_thefiles(ByVal strfilename As String, ByVal strfilename1 As String)
        Dim path As String

        path = App_path() & "\" & gfoldername & "\" & strfilename1
        If Not File.Exists(App_path() & "\" & gfoldername & "\" & strfilename1) Then
            File.Copy(strfilename, path)
        End If
    End Sub
    ''' <summary>
    ''' Prepares an empty new question: shows the next free id, clears the picture, and puts the
    ''' panel at its starting size and place. gstrevent is not changed, so Save follows the current
    ''' mode.
    ''' </summary>
    Private Sub butaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butaddnew.Click
        lblqid.Text = Getmaxno(True, 0)
        butaddnew.Visible = False
        butsave.Visible = True
        butsave.Enabled = True
        butprev.Visible = True
        butnext.Visible = True
        butnext.Enabled = True
        butinsert.Visible = False
        butins.Visible = False
        picmainimage.Image = Nothing
        panelimgcoord.Size = New Size(118, 90)
        panelimgcoord.Location = New Point(530, 6)
        cboCategory.Items.Clear()
        cboLevel.Items.Clear()
        filllevel()
        fillcombo()
        txtquestion.Focus()
    End Sub
    ''' <summary>
    ''' Asks whether to insert a question of this type here or one of another type; gstrevent
    ''' becomes "I" before asking and is restored only on Cancel.
    ''' </summary>
    Private Sub butinsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butinsert.Click
        Dim strvalue As String
        Dim strprevevent As String = gstrevent
        gstrevent = "I"
        Dim frmins As frminsert
        ' OkCancel Or AbortRetryIgnore combine to the Yes/No/Cancel button set, and the result is
        ' compared through its string form.
        strvalue = MsgBox("Do you want to perform insert operation for this question type or other question types?" & vbCrLf _
         & "Click yes for inserting this particular question type" & vbCrLf _
         & "Click no for inserting for other question type", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore)
        If strvalue = CStr(vbYes) Then
            ' The id shown in the label is kept in gintqid, for either this form's insert or
            ' frminsert.
            gintqid = CShort(lblqid.Text)
            clearcontrols()

            cboLevel.Items.Clear()
            cboCategory.Items.Clear()


            butinsert.Visible = False
            butsave.Visible = False
            butaddnew.Visible = False
            butins.Visible = True
            filllevel()
            fillcombo()
            txtquestion.Focus()
        ElseIf strvalue = CStr(vbNo) Then
            gintqid = CShort(lblqid.Text)
            frmins = New frminsert()
            frmins.Show()
            Me.Dispose()
        ElseIf strvalue = CStr(vbCancel) Then
            gstrevent = strprevevent
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Inserts a new question under the id in lblqid, then stores its picture and panel rows and
    ''' switches the buttons back to browsing.
    ''' </summary>
    Private Sub butins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butins.Click
        Dim sqlcmd As OleDb.OleDbCommand
        Dim explname As String
        Dim qidinsname As Int16
        Dim catindex As Int16
        Dim scoreval As Int16
        scoreval = CShort(txtScore.Text)
        If txtexpln.Text = "" Then
            explname = "NA"
        Else
            explname = txtexpln.Text
        End If
        Dim qname, DiffLevel As String
        qname = txtquestion.Text

        If validatedata() = False Then Exit Sub

        qidinsname = CShort(lblqid.Text)
        gintqid = qidinsname
        ' updatetableafterinsert is called before the new row is written.
        updatetableafterinsert()
        DiffLevel = fetchdifflevel()

        catindex = fetch_categoryindex(cboCategory.SelectedItem)



        ' Text fields go through ? parameters, bound in the order the markers appear; the numbers
        ' are concatenated into the SQL.
        sqlcmd = New OleDb.OleDbCommand("insert into Questions(Qid,QName,DiffLevel,QType,Grade,CatInd,Expln) values(" _
                                        & qidinsname & ", ?, ?, ?, " & scoreval & "," & catindex & " , ?)", con)
        sqlcmd.Parameters.AddWithValue("@QName", qname)
        sqlcmd.Parameters.AddWithValue("@DiffLevel", If(DiffLevel, ""))
        sqlcmd.Parameters.AddWithValue("@QType", If(gstrqtype, ""))
        sqlcmd.Parameters.AddWithValue("@Expln", explname)
        sqlcmd.ExecuteNonQuery()
        procto_insert_hstable(qidinsname)
        MsgBox("Record Inserted successfully", vbInformation, "New Record")
        clearcontrols()
        butprev.Enabled = True
        butnext.Enabled = True
        lblqid.Text = qidinsname
        butins.Visible = False
        butinsert.Visible = True
        butaddnew.Visible = True
    End Sub
    ''' <summary>
    ''' Writes the two HSImgCoord rows for a question: the picture's size and file name, and the
    ''' panel's edges. All rows of HsIconCoord are deleted first.
    ''' </summary>
    Private Sub procto_insert_hstable(ByVal cntqid As Integer)

        Dim sqlcmd As OleDb.OleDbCommand
        Dim ctlname As String
        Dim ctltype As String

        Dim strpanelimgpath As String

        Dim ibtop, iblft, ibwdth, ibht As Single

        strpanelimgpath = "NA"


        sqlcmd = New OleDb.OleDbCommand("delete from HsIconCoord", con)
        sqlcmd.ExecuteNonQuery()

        ctlname = "picmainimage"
        ctltype = "PictureBox"

        ' The picture's top is always saved as 15, the position butbrowsepic places it at.
        ibtop = 15.0
        iblft = picmainimage.Left
        ibht = picmainimage.Height
        ibwdth = picmainimage.Width

        sqlcmd = New OleDb.OleDbCommand("insert into HSImgCoord(CtlName,CtlType,CtlTop,CtlLeft,CtlWidth,CtlHeight,QID,CtlPath) values('" & ctlname & "','" & ctltype & "'," & ibtop & "," & iblft & "," & ibwdth & "," & ibht & "," & cntqid & ",?)", con)
        sqlcmd.Parameters.AddWithValue("@CtlPath", If(strmainimgpath, ""))
        sqlcmd.ExecuteNonQuery()

        ctlname = "panelimgcoord"

        ibtop = panelimgcoord.Top
        iblft = panelimgcoord.Left
        ' Stores the panel's right and bottom edges in CtlWidth and CtlHeight, e.g. left 52 and
        ' width 118 give 170; proctodisp_hotspottypequestion subtracts to get the size back.
        ibwdth = iblft + panelimgcoord.Width
        ibht = ibtop + panelimgcoord.Height

        ctltype = "Panel"

        sqlcmd = New OleDb.OleDbCommand("insert into HSImgCoord(CtlName,CtlType,CtlTop,CtlLeft,CtlWidth,CtlHeight,Qid,CtlPath) values('" & ctlname & "','" & ctltype & "'," & ibtop & "," & iblft & "," & ibwdth & "," & ibht & "," & cntqid & ",'" & strpanelimgpath & "')", con)
        sqlcmd.ExecuteNonQuery()


    End Sub
    ''' <summary>
    ''' Checks question text, level, category and score in that order, stopping at the first failure
    ''' and focusing that control; the score check compares txtScore's text with 0 numerically.
    ''' </summary>
    Private Function validatedata() As Boolean
        If txtquestion.Text = "" Then
            MsgBox("Please enter the question", vbCritical, "Question")
            validatedata = False
            txtquestion.Focus()
        ElseIf cboLevel.Text = "" Then
            MsgBox("Select the Level", vbInformation, "Difficulty Level")
            validatedata = False
            cboLevel.Focus()
        ElseIf cboCategory.Text = "" Then
            MsgBox("Select the Category", vbInformation, "Category")
            validatedata = False
            cboCategory.Focus()
        ElseIf txtScore.Text = 0 Then
            MsgBox("Score cannot be zero", vbInformation, "Score")
            txtScore.Text = ""
            validatedata = False
            txtScore.Focus()
            Exit Function
        Else
            validatedata = True
        End If
    End Function
    ''' <summary>
    ''' Maps level names to the codes stored in DiffLevel; any other text returns Nothing, which
    ''' callers turn into an empty parameter.
    ''' </summary>
    Private Function fetchdifflevel() As String
        Select Case cboLevel.Text
            Case "Beginner"
                Return "B"
            Case "Intermediate"
                Return "I"
            Case "Expert"
                Return "E"
        End Select
    End Function
    ''' <summary>
    ''' Returns the first column of the category row with this name; with no match, it returns 0.
    ''' </summary>
    Private Function fetch_categoryindex(ByVal strcatname As String) As Integer
        Dim cmdfetch As OleDb.OleDbCommand
        Dim rdrfetch As OleDb.OleDbDataReader
        cmdfetch = New OleDb.OleDbCommand("select * from Categories where CatName=?", con)
        cmdfetch.Parameters.AddWithValue("@CatName", If(strcatname, ""))
        rdrfetch = cmdfetch.ExecuteReader
        If rdrfetch.HasRows = True Then
            rdrfetch.Read()
            fetch_categoryindex = rdrfetch.Item(0)
        End If
        rdrfetch.Close()
    End Function
    Private Sub butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsave.Click
        If validatedata() = False Then Exit Sub
        InsertUpdatetables()
    End Sub
    ''' <summary>
    ''' Save inserts in add mode and updates in "e" and "r"; in any other mode it does nothing after
    ''' validation.
    ''' </summary>
    Private Sub InsertUpdatetables()
        Select Case gstrevent
            Case "a"
                procto_insert_tables()
            Case "e", "r"
                procto_update_tables()
        End Select
    End Sub
    ''' <summary>
    ''' Adds a question under the next free id, writes its HSImgCoord rows, then rebuilds QuestIds
    ''' so navigation includes it.
    ''' </summary>
    Private Sub procto_insert_tables()
        Dim sqlcmd As OleDb.OleDbCommand
        Dim DiffLevel, qname, explname As String
        Dim SCOREVAL, qid, CATINDEX As Int16
        SCOREVAL = CShort(txtScore.Text)
        qname = txtquestion.Text
        qid = Getmaxno(True, 0)
        Modcon.gintqid = qid
        CATINDEX = fetch_categoryindex(CStr(cboCategory.SelectedItem))
        DiffLevel = fetchdifflevel()
        If txtexpln.Text = "" Then
            explname = "NA"
        Else
            explname = txtexpln.Text
        End If
        sqlcmd = New OleDb.OleDbCommand("insert into Questions(Qid,QName,DiffLevel,QType,Grade,CatInd,Expln) values(" _
            & qid & ", ?, ?, ?, " & SCOREVAL & "," & CATINDEX & " , ?)", con)
        sqlcmd.Parameters.AddWithValue("@QName", qname)
        sqlcmd.Parameters.AddWithValue("@DiffLevel", If(DiffLevel, ""))
        sqlcmd.Parameters.AddWithValue("@QType", If(gstrqtype, ""))
        sqlcmd.Parameters.AddWithValue("@Expln", explname)
        sqlcmd.ExecuteNonQuery()
        procto_insert_hstable(qid)
        MsgBox("Added successfully", vbInformation, "Hotspot")
        insertqidtable()

        clearcontrols()
        cboLevel.Items.Clear()
        cboCategory.Items.Clear()
        filllevel()
        fillcombo()

        butnext.Enabled = True
        butprev.Enabled = True
        lblqid.Text = ""
    End Sub
    ''' <summary>
    ''' Updates the question whose id PopulatequestionandAnswer put in txtquestion.Tag, then
    ''' rewrites its picture and panel rows. A space is appended to the explanation.
    ''' </summary>
    Private Sub procto_update_tables()
        Dim sqlcmd As OleDb.OleDbCommand
        Dim DiffLevel, qname, explname As String
        Dim SCOREVAL, qid, catindex As Int16
        qname = txtquestion.Text
        SCOREVAL = CShort(txtScore.Text)
        qid = Val(txtquestion.Tag)
        gintqid = qid
        catindex = fetch_categoryindex(cboCategory.SelectedItem)
        DiffLevel = fetchdifflevel()
        If txtexpln.Text = "" Then
            explname = "NA"
        Else
            explname = txtexpln.Text
        End If
        sqlcmd = New OleDb.OleDbCommand("update Questions set QName=?, DiffLevel=?, QType=?,Grade=" & SCOREVAL & ", CatInd=" & catindex & ",Expln=? where Qid=" & qid, con)
        sqlcmd.Parameters.AddWithValue("@QName", qname)
        sqlcmd.Parameters.AddWithValue("@DiffLevel", If(DiffLevel, ""))
        sqlcmd.Parameters.AddWithValue("@QType", If(gstrqtype, ""))
        sqlcmd.Parameters.AddWithValue("@Expln", explname & " ")
        sqlcmd.ExecuteNonQuery()
        update_imagecoordinates()
        MsgBox("Updated successfully")
    End Sub
    ''' <summary>
    ''' Rewrites the PictureBox and Panel rows, keyed by the id in lblqid and the control type, with
    ''' the same values procto_insert_hstable computes; if those rows do not exist, nothing is
    ''' added.
    ''' </summary>
    Private Sub update_imagecoordinates()
        Dim sqlcmd As OleDb.OleDbCommand
        Dim ctlname As String
        Dim ctltype As String

        Dim strpanelimgpath As String

        Dim ibtop, iblft, ibwdth, ibht As Single

        strpanelimgpath = "NA"

        ctlname = "picmainimage"
        ctltype = "PictureBox"

        ibtop = 15.0
        iblft = picmainimage.Left
        ibht = picmainimage.Height
        ibwdth = picmainimage.Width

        sqlcmd = New OleDb.OleDbCommand("update HSImgCoord set CtlName='" & ctlname & "',CtlTop=" & ibtop & ",CtlLeft=" & iblft & ",CtlWidth=" & ibwdth & ",CtlHeight=" & ibht & ",CtlPath=? where Qid=" & lblqid.Text & " and CtlType='" & ctltype & "'", con)
        sqlcmd.Parameters.AddWithValue("@CtlPath", If(strmainimgpath, ""))
        sqlcmd.ExecuteNonQuery()


        ctlname = "panelimgcoord"

        ibtop = panelimgcoord.Top
        iblft = panelimgcoord.Left
        ibwdth = iblft + panelimgcoord.Width
        ibht = ibtop + panelimgcoord.Height

        ctltype = "Panel"

        sqlcmd = New OleDb.OleDbCommand("update HSImgCoord set CtlName='" & ctlname & "',CtlTop=" & ibtop & ",CtlLeft=" & iblft & ",CtlWidth=" & ibwdth & ",CtlHeight=" & ibht & ",CtlPath='" & strpanelimgpath & "' where QID=" & lblqid.Text & " and CtlType='" & ctltype & "'", con)
        sqlcmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' After confirmation, deletes the question and its HSImgCoord rows, rebuilds QuestIds, and
    ''' shows the question that moved into the deleted one's position.
    ''' </summary>
    Private Sub butdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butdelete.Click
        Dim sqlcmd As OleDb.OleDbCommand
        Dim rdrad As OleDb.OleDbDataReader
        Dim strvalue As Boolean

        strvalue = MsgBox("Are you sure to Delete ?", vbYesNo, "Confirmation") = vbYes
        If strvalue = True Then
            gintqid = Val(lblqid.Text)
            ' Val of an empty label is 0, which compares equal to Nothing, so no delete happens
            ' without an id.
            If gintqid <> Nothing Then
                sqlcmd = New OleDb.OleDbCommand("DELETE * from Questions where QId = " & gintqid, con)
                sqlcmd.ExecuteNonQuery()

                sqlcmd = New OleDb.OleDbCommand("delete * from HSImgCoord where Qid=" & gintqid, con)
                sqlcmd.ExecuteNonQuery()

                MsgBox("Question  " & gintqid & " is Deleted", vbInformation, "Delete")
                clearcontrols()
                lblqid.Text = ""
                cboLevel.Items.Clear()
                cboCategory.Items.Clear()
                filllevel()
                fillcombo()

                updatetableafterdelete()

                insertqidtable()
                ' The deleted id is no longer in the rebuilt table, so this lookup normally finds
                ' nothing and the fallback below runs.
                sqlcmd = New OleDb.OleDbCommand("select * from QuestIds where Qid=" & gintqid, con)
                rdrad = sqlcmd.ExecuteReader
                If rdrad.HasRows = True Then
                    rdrad.Read()
                    curqind = rdrad(0)
                    gintqid = rdrad.Item(1)
                    PopulatequestionandAnswer()
                Else
                    rdrad.Close()
                    ' Positions close up after a rebuild, e.g. deleting position 3 of 5 moves the
                    ' old 4th question to 3, which is then shown. Deleting the last position finds
                    ' no row and leaves the form empty.
                    sqlcmd = New OleDb.OleDbCommand("select * from QuestIds where Index = " & curqind & " ORDER BY Index ", con)
                    rdrad = sqlcmd.ExecuteReader
                    If rdrad.HasRows = True Then
                        rdrad.Read()
                        curqind = rdrad.Item(0)
                        gintqid = rdrad.Item(1)
                        PopulatequestionandAnswer()
                    End If
                End If
                rdrad.Close()
            End If
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Moves to the nearest lower position in QuestIds and loads that question.
    ''' </summary>
    Private Sub butprev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butprev.Click
        Dim sqlcmd As OleDb.OleDbCommand
        Dim sqlrdr As OleDb.OleDbDataReader
        ' curqind is 0 when QuestIds had no row, or in the "I" and "r" modes, where it is
        ' never filled. Deleting the last question empties QuestIds but leaves curqind set.
        If curqind = 0 OrElse questidscount() = 0 Then
            MsgBox("No records")
            Exit Sub
        End If
        clearcontrols()
        Do While (True)
            ' With no lower row, the message shows, curqind is raised by one and the query
            ' repeats, so the current question reloads: at position 1 it asks for Index < 2 and
            ' finds 1 again.
            sqlcmd = New OleDb.OleDbCommand("SELECT Index,QID FROM QuestIds where Index < " & curqind & " ORDER BY Index desc", con)
            sqlrdr = sqlcmd.ExecuteReader
            ' In add mode, moving away switches the buttons back to browsing.
            If gstrevent = "a" Then
                butsave.Visible = False
                butnext.Enabled = True
                butaddnew.Visible = True
                butins.Visible = False
                butinsert.Visible = True
            End If
            If sqlrdr.HasRows = True Then
                sqlrdr.Read()
                curqind = sqlrdr.Item(0)
                gintqid = sqlrdr.Item(1)
                lblqid.Text = gintqid
                PopulatequestionandAnswer()
                Exit Do
            Else
                IntPrevQuestionId = curqind
                butnext.Enabled = True
                butprev.Enabled = False
                MsgBox("You are at the first question", vbInformation)
                curqind = curqind + 1
                sqlrdr.Close()
            End If
        Loop
        sqlrdr.Close()
    End Sub
    ''' <summary>
    ''' Moves to the next higher position and loads that question; Previous is re-enabled first.
    ''' </summary>
    Private Sub butnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butnext.Click
        Dim sqlcmd As OleDb.OleDbCommand
        Dim sqlrdr As OleDb.OleDbDataReader
        If curqind = 0 OrElse questidscount() = 0 Then
            MsgBox("No records")
            Exit Sub
        End If
        clearcontrols()
        If butprev.Enabled = False Then
            butprev.Enabled = True
        End If
        Do While (True)
            ' With no higher row, curqind is lowered by one and the loop repeats, reloading the
            ' current question: at position 5 of 5 it asks for Index > 4 and gets 5 again.
            sqlcmd = New OleDb.OleDbCommand("SELECT Index,Qid FROM QuestIds where Index > " & curqind & " ORDER BY Index", con)
            sqlrdr = sqlcmd.ExecuteReader
            If sqlrdr.HasRows = True Then
                sqlrdr.Read()
                curqind = sqlrdr.Item(0)
                gintqid = sqlrdr.Item(1)
                lblqid.Text = gintqid
                PopulatequestionandAnswer()
                Exit Do
            Else
                IntPrevQuestionId = curqind
                butnext.Enabled = False
                butprev.Enabled = True
                MsgBox("You are at the last question", vbInformation)
                curqind = IntPrevQuestionId - 1
                sqlrdr.Close()
            End If
        Loop
        sqlrdr.Close()
    End Sub
    ''' <summary>
    ''' Closing through Close runs the FormClosing handler above.
    ''' </summary>
    Private Sub butclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butclose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills txtScore with the default score for the chosen level from the first AdminDef row. If
    ''' AdminDef has no row, the defaults stay 0, which validatedata then rejects.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim sqlcmd As OleDb.OleDbCommand
        Dim sqlrdr As OleDb.OleDbDataReader
        Dim BeginScoreDef As Int16
        Dim IntScoreDef As Int16
        Dim ExpScoreDef As Int16

        sqlcmd = New OleDb.OleDbCommand("SELECT BeginScoreDef,IntScoreDef,ExpScoreDef FROM AdminDef", con)
        sqlrdr = sqlcmd.ExecuteReader
        If sqlrdr.HasRows = True Then
            sqlrdr.Read()
            BeginScoreDef = sqlrdr(0)
            IntScoreDef = sqlrdr(1)
            ExpScoreDef = sqlrdr(2)

        End If
        sqlrdr.Close()
        If cboLevel.Text = "Beginner" Then
            txtScore.Text = BeginScoreDef
        ElseIf cboLevel.Text = "Intermediate" Then
            txtScore.Text = IntScoreDef
        ElseIf cboLevel.Text = "Expert" Then
            txtScore.Text = ExpScoreDef
        End If
    End Sub
End Class

' Builds the on-screen controls for drag-and-drop and hotspot question types inside panelques, and
' loads the banner image. Answer labels are created as ten hidden, drop-enabled labels. They are
' then shown and filled either from the rows of dtques or from the DragNDrop1 table. Hotspot
' questions put the question text from a Categories/Questions join into a new label, then load an
' exhibit image path from HSImgCoord into pictestletques. Every query runs on the shared
' connection con for the current question id gintqid, so con must be open before these methods
' run.
Imports System.Data.OleDb
Imports System.IO
Partial Public Class frmExam
    Inherits System.Windows.Forms.Form

    Private Sub create_ctlfordragtype2ansoption()
        ' ReDim with upper bound 10 gives slots 0 to 10, but the loop below fills only 0 to 9, so
        ' slot 10 stays Nothing.
        ReDim lbldragtype2ans(10)

        For i = 0 To 9
            lbldragtype2ans(i) = New Label
            lbldragtype2ans(i).Name = "lbldragtype2ans" & (i + 1)
            lbldragtype2ans(i).Visible = False
            lbldragtype2ans(i).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ans(i).AutoSize = True
            lbldragtype2ans(i).Font = New Font("Segoe UI", 11, FontStyle.Regular)
            lbldragtype2ans(i).BackColor = Color.LightGray
            ' AllowDrop lets each label receive drag-and-drop events as a drop target.
            lbldragtype2ans(i).AllowDrop = True

            panelques.Controls.Add(lbldragtype2ans(i))
        Next


        Dim strques As String

        ' Answer1 to Answer6 map to labels 0 to 5, so labels 6 to 9 stay hidden here. If dtques
        ' has several rows, a later row overwrites the text of any label whose value is not "NA".
        For Each drv As DataRow In dtques.Rows
            strques = drv("Answer1")
            display_ans(0, strques)
            strques = drv("Answer2")
            display_ans(1, strques)
            strques = drv("Answer3")
            display_ans(2, strques)
            strques = drv("Answer4")
            display_ans(3, strques)
            strques = drv("Answer5")
            display_ans(4, strques)
            strques = drv("Answer6")
            display_ans(5, strques)


        Next
    End Sub
    ''' <summary>
    ''' Only indexes 0 to 5 are handled, and any other i does nothing. A value of "NA" leaves the
    ''' label as it was, so display_ans(2, "NA") keeps label 2 hidden.
    ''' </summary>
    Private Sub display_ans(i As Integer, strques As String)
        If i = 0 Then
            If strques <> "NA" Then
                lbldragtype2ans(0).Visible = True
                lbldragtype2ans(0).Text = strques
                lbldragtype2ans(0).BackColor = Color.LightGray
            End If


        ElseIf i = 1 Then
            If strques <> "NA" Then
                lbldragtype2ans(1).Visible = True
                lbldragtype2ans(1).Text = strques
                lbldragtype2ans(1).BackColor = Color.LightGray
            End If

        ElseIf i = 2 Then
            If strques <> "NA" Then
                lbldragtype2ans(2).Visible = True
                lbldragtype2ans(2).Text = strques
                lbldragtype2ans(2).BackColor = Color.LightGray
            End If

        ElseIf i = 3 Then
            If strques <> "NA" Then
                lbldragtype2ans(3).Visible = True
                lbldragtype2ans(3).Text = strques
                lbldragtype2ans(3).BackColor = Color.LightGray
            End If

        ElseIf i = 4 Then
            If strques <> "NA" Then
                lbldragtype2ans(4).Visible = True
                lbldragtype2ans(4).Text = strques
                lbldragtype2ans(4).BackColor = Color.LightGray
            End If

        ElseIf i = 5 Then
            If strques <> "NA" Then
                lbldragtype2ans(5).Visible = True
                lbldragtype2ans(5).Text = strques
                lbldragtype2ans(5).BackColor = Color.LightGray
            End If

        End If
    End Sub
    Private Sub dispdragtype3ques()
        Dim cmdcheckids As OleDbCommand
        Dim drdchk As OleDbDataReader
        Dim i As Integer = 0

        Dim strques As String
        create_labeltodispques()
        ' Rows whose Question is "NA" are excluded, and ordering by AnsInd fills the question
        ' labels in answer-index order. drdchk(1) is the second column of DragNDrop1.
        cmdcheckids = New OleDbCommand("select * from DragNDrop1 where Qid=? and Question<>'NA'  order by AnsInd", con)
        cmdcheckids.Parameters.AddWithValue("?", gintqid)
        drdchk = cmdcheckids.ExecuteReader()
        If drdchk.HasRows Then
            Do While drdchk.Read
                strques = drdchk(1)
                ' When checkforcaption returns True, i is not advanced and no question label is
                ' used. Instead the answer label at the current index is hidden.
                If checkforcaption(strques) = False Then
                    lbldragtype2qus(i).Visible = True
                    lbldragtype2qus(i).Text = drdchk(1)
                    i = i + 1
                Else
                    lbldragtype2ans(i).Visible = False
                End If
            Loop
        End If
        drdchk.Close()


    End Sub
    Private Sub dispdragtype3ans()
        Dim cmdcheckids As OleDbCommand
        Dim drdchk As OleDbDataReader
        Dim i As Integer
        ' Ten fresh labels are created and added to panelques each time this runs, replacing the
        ' array contents.
        ReDim lbldragtype2ans(10)

        For i = 0 To 9
            lbldragtype2ans(i) = New Label
            lbldragtype2ans(i).Name = "lbldragtype2ans" & (i + 1)
            lbldragtype2ans(i).Visible = False
            lbldragtype2ans(i).BorderStyle = BorderStyle.FixedSingle
            lbldragtype2ans(i).AutoSize = True
            lbldragtype2ans(i).Font = New Font("Segoe UI", 11, FontStyle.Regular)
            lbldragtype2ans(i).BackColor = Color.LightGray
            lbldragtype2ans(i).AllowDrop = True

            panelques.Controls.Add(lbldragtype2ans(i))
        Next
        cmdcheckids = New OleDbCommand("select * from DragNDrop1 where Qid=? and Answer<>'NA' order by AnsInd", con)
        cmdcheckids.Parameters.AddWithValue("?", gintqid)
        drdchk = cmdcheckids.ExecuteReader()
        i = 0
        ' Only visibility is set here, and no text is assigned. For example, three rows with a
        ' non-"NA" Answer make labels 0, 1 and 2 visible.
        Do While drdchk.Read
            lbldragtype2ans(i).Visible = True
            i = i + 1

        Loop
        drdchk.Close()
    End Sub
    Private Sub proctodisp_hotspottypequestion()
        Dim cmdcheckids As OleDbCommand
        Dim drdchk As OleDbDataReader
        Dim strimg As String = ""
        panelques.Visible = True
        pictestletques.Visible = True
        proctodisphotspotques()
        cmdcheckids = New OleDbCommand("select * from HSImgCoord where Qid=? and CtlType='PictureBox'", con)
        cmdcheckids.Parameters.AddWithValue("?", gintqid)
        drdchk = cmdcheckids.ExecuteReader()
        ' Only the first PictureBox row for the question is read. An empty or "NA" CtlPath skips
        ' loading the image, but SizeMode and setlocationforexhibit still run whenever a row
        ' exists.
        If drdchk.HasRows Then
            drdchk.Read()
            strimg = drdchk("CtlPath")
            If strimg <> "" And strimg <> "NA" Then
                add_imgeto_picbox(strimg)
            End If

            pictestletques.SizeMode = PictureBoxSizeMode.AutoSize
            setlocationforexhibit()
        End If
        drdchk.Close()
    End Sub
    Private Sub proctodisphotspotques()
        panelques.Visible = True
        Dim cmdget As OleDbCommand
        Dim drd As OleDbDataReader
        Dim ques As String
        Dim n As Short
        ' Only the first joined row is read, and drd(1) is QName, the question text.
        cmdget = New OleDbCommand("SELECT Categories.CatName, Questions.QName FROM Categories INNER JOIN Questions ON Categories.Index = Questions.CatInd where Questions.QId = ?", con)
        cmdget.Parameters.AddWithValue("?", gintqid)
        drd = cmdget.ExecuteReader
        drd.Read()
        ques = drd(1)
        n = Len(ques)
        lblmcsaques = New Label
        lblmcsaques.Location = New Point(17, 19)
        ' The size computed from the text length is replaced once AutoSize takes effect.
        lblmcsaques.Size = New Size(n, n)
        ' A MaximumSize height of 0 leaves height unlimited, so long text wraps at panel width
        ' minus 50 and grows downward.
        lblmcsaques.MaximumSize = New Size(panelques.Width - 50, 0)
        lblmcsaques.AutoSize = True
        lblmcsaques.Font = New Font("Segoe UI", 11, FontStyle.Regular)
        lblmcsaques.Text = ""
        proctoset_tablepanellayoutdef()
        lblmcsaques.Text = drd(1)

        panelques.Controls.Add(lblmcsaques)
        drd.Close()
    End Sub
    Private Sub procto_addlogo()
        ' The custom banner takes priority and is stretched to the picture box. The default
        ' banner.png makes the box autosize to the image. Windows accepts both the backslash and
        ' the forward-slash separators used in these paths.
        If File.Exists(My.Application.Info.DirectoryPath & "\custombanner.png") Then
            PictureBox1.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/custombanner.png")
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        Else
            PictureBox1.Image = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/banner.png")
            PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        End If

    End Sub

End Class

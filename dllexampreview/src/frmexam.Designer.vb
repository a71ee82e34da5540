<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexam
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmexam))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelnavigation = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.butshowans = New System.Windows.Forms.Button()
        Me.butprev = New System.Windows.Forms.Button()
        Me.butnext = New System.Windows.Forms.Button()
        Me.butexit = New System.Windows.Forms.Button()
        Me.butsimulator = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.butflashcard = New System.Windows.Forms.Button()
        Me.lblquestionid = New System.Windows.Forms.Label()
        Me.lblqidslno = New System.Windows.Forms.Label()
        Me.lblqid = New System.Windows.Forms.Label()
        Me.lblqussrno = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelansoption = New System.Windows.Forms.Panel()
        Me.lblselquesnum = New System.Windows.Forms.Label()
        Me.panelques = New System.Windows.Forms.Panel()
        Me.lblcaption = New System.Windows.Forms.Label()
        Me.picdragdropcorans1 = New System.Windows.Forms.PictureBox()
        Me.picdragdropcorans = New System.Windows.Forms.PictureBox()
        Me.pictestletques = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panelnavigation.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.panelansoption.SuspendLayout()
        Me.panelques.SuspendLayout()
        CType(Me.picdragdropcorans1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picdragdropcorans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictestletques, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.30789!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.69211!))
        Me.TableLayoutPanel1.Controls.Add(Me.panelnavigation, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(788, 529)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'panelnavigation
        '
        Me.panelnavigation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.panelnavigation, 2)
        Me.panelnavigation.Controls.Add(Me.TableLayoutPanel4)
        Me.panelnavigation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelnavigation.Location = New System.Drawing.Point(3, 489)
        Me.panelnavigation.Name = "panelnavigation"
        Me.panelnavigation.Size = New System.Drawing.Size(782, 37)
        Me.panelnavigation.TabIndex = 19
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.GhostWhite
        Me.TableLayoutPanel4.ColumnCount = 6
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.Controls.Add(Me.butshowans, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butprev, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butnext, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butexit, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butsimulator, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(780, 35)
        Me.TableLayoutPanel4.TabIndex = 2
        '
        'butshowans
        '
        Me.butshowans.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butshowans.AutoSize = True
        Me.butshowans.BackColor = System.Drawing.SystemColors.Control
        Me.butshowans.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butshowans.Location = New System.Drawing.Point(273, 3)
        Me.butshowans.MaximumSize = New System.Drawing.Size(124, 43)
        Me.butshowans.MinimumSize = New System.Drawing.Size(86, 31)
        Me.butshowans.Name = "butshowans"
        Me.butshowans.Size = New System.Drawing.Size(98, 31)
        Me.butshowans.TabIndex = 0
        Me.butshowans.Text = "&Show Answer"
        Me.butshowans.UseVisualStyleBackColor = False
        '
        'butprev
        '
        Me.butprev.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butprev.AutoSize = True
        Me.butprev.BackColor = System.Drawing.SystemColors.Control
        Me.butprev.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprev.Location = New System.Drawing.Point(403, 3)
        Me.butprev.MaximumSize = New System.Drawing.Size(124, 43)
        Me.butprev.MinimumSize = New System.Drawing.Size(86, 25)
        Me.butprev.Name = "butprev"
        Me.butprev.Size = New System.Drawing.Size(97, 29)
        Me.butprev.TabIndex = 3
        Me.butprev.Text = "&Previous"
        Me.butprev.UseVisualStyleBackColor = False
        '
        'butnext
        '
        Me.butnext.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butnext.AutoSize = True
        Me.butnext.BackColor = System.Drawing.SystemColors.Control
        Me.butnext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butnext.Location = New System.Drawing.Point(532, 3)
        Me.butnext.MaximumSize = New System.Drawing.Size(124, 43)
        Me.butnext.MinimumSize = New System.Drawing.Size(86, 25)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(97, 29)
        Me.butnext.TabIndex = 4
        Me.butnext.Text = "&Next"
        Me.butnext.UseVisualStyleBackColor = False
        '
        'butexit
        '
        Me.butexit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butexit.AutoSize = True
        Me.butexit.BackColor = System.Drawing.SystemColors.Control
        Me.butexit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.butexit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexit.Location = New System.Drawing.Point(664, 3)
        Me.butexit.MaximumSize = New System.Drawing.Size(124, 43)
        Me.butexit.MinimumSize = New System.Drawing.Size(86, 25)
        Me.butexit.Name = "butexit"
        Me.butexit.Size = New System.Drawing.Size(97, 29)
        Me.butexit.TabIndex = 5
        Me.butexit.Text = "Close"
        Me.butexit.UseVisualStyleBackColor = False
        '
        'butsimulator
        '
        Me.butsimulator.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butsimulator.AutoSize = True
        Me.butsimulator.BackColor = System.Drawing.SystemColors.Control
        Me.butsimulator.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsimulator.Location = New System.Drawing.Point(144, 3)
        Me.butsimulator.MaximumSize = New System.Drawing.Size(124, 43)
        Me.butsimulator.MinimumSize = New System.Drawing.Size(86, 31)
        Me.butsimulator.Name = "butsimulator"
        Me.butsimulator.Size = New System.Drawing.Size(98, 31)
        Me.butsimulator.TabIndex = 6
        Me.butsimulator.Text = "Si&mulator"
        Me.butsimulator.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel2, 2)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 89)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(782, 39)
        Me.Panel2.TabIndex = 17
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.GhostWhite
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.31579!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.68421!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 580.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.butflashcard, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblquestionid, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblqidslno, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblqid, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblqussrno, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 59.67742!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(780, 37)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'butflashcard
        '
        Me.butflashcard.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butflashcard.AutoSize = True
        Me.butflashcard.BackColor = System.Drawing.SystemColors.Control
        Me.butflashcard.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butflashcard.Location = New System.Drawing.Point(680, 2)
        Me.butflashcard.MinimumSize = New System.Drawing.Size(97, 29)
        Me.butflashcard.Name = "butflashcard"
        Me.butflashcard.Size = New System.Drawing.Size(97, 31)
        Me.butflashcard.TabIndex = 6
        Me.butflashcard.Text = "F&lash Card"
        Me.butflashcard.UseVisualStyleBackColor = False
        '
        'lblquestionid
        '
        Me.lblquestionid.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblquestionid.AutoSize = True
        Me.lblquestionid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblquestionid.Location = New System.Drawing.Point(3, 0)
        Me.lblquestionid.Name = "lblquestionid"
        Me.lblquestionid.Size = New System.Drawing.Size(80, 1)
        Me.lblquestionid.TabIndex = 0
        Me.lblquestionid.Text = "QuestionID :"
        '
        'lblqidslno
        '
        Me.lblqidslno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblqidslno.AutoSize = True
        Me.lblqidslno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqidslno.Location = New System.Drawing.Point(105, 10)
        Me.lblqidslno.Name = "lblqidslno"
        Me.lblqidslno.Size = New System.Drawing.Size(33, 16)
        Me.lblqidslno.TabIndex = 10
        Me.lblqidslno.Text = "slno"
        '
        'lblqid
        '
        Me.lblqid.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblqid.AutoSize = True
        Me.lblqid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqid.Location = New System.Drawing.Point(105, 0)
        Me.lblqid.Name = "lblqid"
        Me.lblqid.Size = New System.Drawing.Size(27, 1)
        Me.lblqid.TabIndex = 1
        Me.lblqid.Text = "qid"
        '
        'lblqussrno
        '
        Me.lblqussrno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblqussrno.AutoSize = True
        Me.lblqussrno.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqussrno.Location = New System.Drawing.Point(3, 10)
        Me.lblqussrno.Name = "lblqussrno"
        Me.lblqussrno.Size = New System.Drawing.Size(67, 16)
        Me.lblqussrno.TabIndex = 9
        Me.lblqussrno.Text = "Serial No:"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.PictureBox1, 2)
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(782, 80)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 134)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(782, 349)
        Me.Panel1.TabIndex = 18
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.panelansoption, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.panelques, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 53.91304!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 46.08696!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(782, 349)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'panelansoption
        '
        Me.panelansoption.AutoScroll = True
        Me.panelansoption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelansoption.Controls.Add(Me.lblselquesnum)
        Me.panelansoption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelansoption.Location = New System.Drawing.Point(3, 191)
        Me.panelansoption.Name = "panelansoption"
        Me.panelansoption.Size = New System.Drawing.Size(776, 155)
        Me.panelansoption.TabIndex = 2
        '
        'lblselquesnum
        '
        Me.lblselquesnum.AutoSize = True
        Me.lblselquesnum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselquesnum.Location = New System.Drawing.Point(20, 14)
        Me.lblselquesnum.Name = "lblselquesnum"
        Me.lblselquesnum.Size = New System.Drawing.Size(175, 16)
        Me.lblselquesnum.TabIndex = 3
        Me.lblselquesnum.Text = "Select Question Number"
        '
        'panelques
        '
        Me.panelques.AutoScroll = True
        Me.panelques.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelques.Controls.Add(Me.lblcaption)
        Me.panelques.Controls.Add(Me.picdragdropcorans1)
        Me.panelques.Controls.Add(Me.picdragdropcorans)
        Me.panelques.Controls.Add(Me.pictestletques)
        Me.panelques.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelques.Location = New System.Drawing.Point(3, 3)
        Me.panelques.Name = "panelques"
        Me.panelques.Size = New System.Drawing.Size(776, 182)
        Me.panelques.TabIndex = 1
        '
        'lblcaption
        '
        Me.lblcaption.AutoSize = True
        Me.lblcaption.Location = New System.Drawing.Point(5, 4)
        Me.lblcaption.Name = "lblcaption"
        Me.lblcaption.Size = New System.Drawing.Size(39, 13)
        Me.lblcaption.TabIndex = 10
        Me.lblcaption.Text = "Label1"
        Me.lblcaption.Visible = False
        '
        'picdragdropcorans1
        '
        Me.picdragdropcorans1.Location = New System.Drawing.Point(426, 69)
        Me.picdragdropcorans1.Name = "picdragdropcorans1"
        Me.picdragdropcorans1.Size = New System.Drawing.Size(48, 34)
        Me.picdragdropcorans1.TabIndex = 6
        Me.picdragdropcorans1.TabStop = False
        '
        'picdragdropcorans
        '
        Me.picdragdropcorans.Location = New System.Drawing.Point(352, 65)
        Me.picdragdropcorans.Name = "picdragdropcorans"
        Me.picdragdropcorans.Size = New System.Drawing.Size(53, 38)
        Me.picdragdropcorans.TabIndex = 5
        Me.picdragdropcorans.TabStop = False
        '
        'pictestletques
        '
        Me.pictestletques.Location = New System.Drawing.Point(38, 20)
        Me.pictestletques.Name = "pictestletques"
        Me.pictestletques.Size = New System.Drawing.Size(221, 54)
        Me.pictestletques.TabIndex = 4
        Me.pictestletques.TabStop = False
        '
        'frmexam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(788, 529)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(804, 567)
        Me.Name = "frmexam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exam"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.panelnavigation.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.panelansoption.ResumeLayout(False)
        Me.panelansoption.PerformLayout()
        Me.panelques.ResumeLayout(False)
        Me.panelques.PerformLayout()
        CType(Me.picdragdropcorans1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picdragdropcorans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictestletques, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblquestionid As System.Windows.Forms.Label
    Friend WithEvents lblqidslno As System.Windows.Forms.Label
    Friend WithEvents lblqid As System.Windows.Forms.Label
    Friend WithEvents lblqussrno As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents panelnavigation As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butshowans As System.Windows.Forms.Button
    Friend WithEvents butprev As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butexit As System.Windows.Forms.Button
    Friend WithEvents butflashcard As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelansoption As System.Windows.Forms.Panel
    Friend WithEvents lblselquesnum As System.Windows.Forms.Label
    Friend WithEvents panelques As System.Windows.Forms.Panel
    Friend WithEvents pictestletques As System.Windows.Forms.PictureBox
    Friend WithEvents butsimulator As System.Windows.Forms.Button
    Friend WithEvents picdragdropcorans As System.Windows.Forms.PictureBox
    Friend WithEvents picdragdropcorans1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblcaption As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmhotspot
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmhotspot))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblqid = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtquestion = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.butaddnew = New System.Windows.Forms.Button()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butins = New System.Windows.Forms.Button()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butprev = New System.Windows.Forms.Button()
        Me.butnext = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butinsert = New System.Windows.Forms.Button()
        Me.butbrowsepic = New System.Windows.Forms.Button()
        Me.panelmainimage = New System.Windows.Forms.Panel()
        Me.panelimgcoord = New System.Windows.Forms.Panel()
        Me.picmainimage = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtScore = New System.Windows.Forms.TextBox()
        Me.lblexpln = New System.Windows.Forms.Label()
        Me.lblScore = New System.Windows.Forms.Label()
        Me.cboLevel = New System.Windows.Forms.ComboBox()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.txtexpln = New System.Windows.Forms.TextBox()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.panelmainimage.SuspendLayout()
        CType(Me.picmainimage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.panelmainimage, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(738, 492)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 93.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 549.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblqid, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtquestion, 1, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(732, 94)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(368, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(178, 21)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Hotspot Type question"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(49, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "QID :"
        '
        'lblqid
        '
        Me.lblqid.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblqid.AutoSize = True
        Me.lblqid.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqid.Location = New System.Drawing.Point(93, 5)
        Me.lblqid.Name = "lblqid"
        Me.lblqid.Size = New System.Drawing.Size(27, 17)
        Me.lblqid.TabIndex = 1
        Me.lblqid.Text = "qid"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Question:"
        '
        'txtquestion
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtquestion, 2)
        Me.txtquestion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtquestion.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtquestion.Location = New System.Drawing.Point(93, 31)
        Me.txtquestion.Multiline = True
        Me.txtquestion.Name = "txtquestion"
        Me.txtquestion.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtquestion.Size = New System.Drawing.Size(636, 60)
        Me.txtquestion.TabIndex = 4
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 9
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 119.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.butaddnew, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butdelete, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butins, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butsave, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butprev, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butnext, 7, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butclose, 8, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butinsert, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butbrowsepic, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 458)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(732, 31)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'butaddnew
        '
        Me.butaddnew.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butaddnew.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddnew.Location = New System.Drawing.Point(122, 3)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(71, 25)
        Me.butaddnew.TabIndex = 9
        Me.butaddnew.Text = "AddNew"
        Me.butaddnew.UseVisualStyleBackColor = True
        '
        'butdelete
        '
        Me.butdelete.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butdelete.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(423, 3)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(70, 25)
        Me.butdelete.TabIndex = 11
        Me.butdelete.Text = "Delete"
        Me.butdelete.UseVisualStyleBackColor = True
        '
        'butins
        '
        Me.butins.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butins.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butins.Location = New System.Drawing.Point(265, 3)
        Me.butins.Name = "butins"
        Me.butins.Size = New System.Drawing.Size(58, 25)
        Me.butins.TabIndex = 13
        Me.butins.Text = "Insert"
        Me.butins.UseVisualStyleBackColor = True
        '
        'butsave
        '
        Me.butsave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butsave.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(331, 3)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(82, 25)
        Me.butsave.TabIndex = 1
        Me.butsave.Text = "Save"
        Me.butsave.UseVisualStyleBackColor = True
        '
        'butprev
        '
        Me.butprev.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butprev.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprev.Location = New System.Drawing.Point(504, 3)
        Me.butprev.Name = "butprev"
        Me.butprev.Size = New System.Drawing.Size(78, 25)
        Me.butprev.TabIndex = 7
        Me.butprev.Text = "Prev"
        Me.butprev.UseVisualStyleBackColor = True
        '
        'butnext
        '
        Me.butnext.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butnext.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butnext.Location = New System.Drawing.Point(588, 3)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(71, 25)
        Me.butnext.TabIndex = 8
        Me.butnext.Text = "Next"
        Me.butnext.UseVisualStyleBackColor = True
        '
        'butclose
        '
        Me.butclose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butclose.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(665, 3)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(64, 25)
        Me.butclose.TabIndex = 2
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = True
        '
        'butinsert
        '
        Me.butinsert.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butinsert.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butinsert.Location = New System.Drawing.Point(199, 3)
        Me.butinsert.Name = "butinsert"
        Me.butinsert.Size = New System.Drawing.Size(59, 25)
        Me.butinsert.TabIndex = 12
        Me.butinsert.Text = "Insert Record"
        Me.butinsert.UseVisualStyleBackColor = True
        '
        'butbrowsepic
        '
        Me.butbrowsepic.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butbrowsepic.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butbrowsepic.Location = New System.Drawing.Point(7, 3)
        Me.butbrowsepic.Name = "butbrowsepic"
        Me.butbrowsepic.Size = New System.Drawing.Size(104, 25)
        Me.butbrowsepic.TabIndex = 1
        Me.butbrowsepic.Text = "Browse picture"
        Me.butbrowsepic.UseVisualStyleBackColor = True
        '
        'panelmainimage
        '
        Me.panelmainimage.AutoScroll = True
        Me.panelmainimage.BackColor = System.Drawing.SystemColors.Window
        Me.panelmainimage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelmainimage.Controls.Add(Me.panelimgcoord)
        Me.panelmainimage.Controls.Add(Me.picmainimage)
        Me.panelmainimage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelmainimage.Location = New System.Drawing.Point(3, 184)
        Me.panelmainimage.Name = "panelmainimage"
        Me.panelmainimage.Size = New System.Drawing.Size(732, 268)
        Me.panelmainimage.TabIndex = 3
        '
        'panelimgcoord
        '
        Me.panelimgcoord.BackColor = System.Drawing.Color.Transparent
        Me.panelimgcoord.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.panelimgcoord.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelimgcoord.Location = New System.Drawing.Point(534, 15)
        Me.panelimgcoord.Name = "panelimgcoord"
        Me.panelimgcoord.Size = New System.Drawing.Size(118, 90)
        Me.panelimgcoord.TabIndex = 1
        '
        'picmainimage
        '
        Me.picmainimage.Location = New System.Drawing.Point(11, 15)
        Me.picmainimage.Name = "picmainimage"
        Me.picmainimage.Size = New System.Drawing.Size(196, 97)
        Me.picmainimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picmainimage.TabIndex = 0
        Me.picmainimage.TabStop = False
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 6
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 148.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 186.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtScore, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblexpln, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScore, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cboLevel, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cboCategory, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblCategory, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtexpln, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblLevel, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 103)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 43.66197!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 56.33803!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(732, 75)
        Me.TableLayoutPanel4.TabIndex = 5
        '
        'txtScore
        '
        Me.txtScore.AcceptsReturn = True
        Me.txtScore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtScore.BackColor = System.Drawing.SystemColors.Window
        Me.txtScore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScore.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScore.Location = New System.Drawing.Point(549, 4)
        Me.txtScore.MaxLength = 0
        Me.txtScore.Name = "txtScore"
        Me.txtScore.ReadOnly = True
        Me.txtScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScore.Size = New System.Drawing.Size(92, 24)
        Me.txtScore.TabIndex = 16
        '
        'lblexpln
        '
        Me.lblexpln.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblexpln.AutoSize = True
        Me.lblexpln.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexpln.Location = New System.Drawing.Point(89, 45)
        Me.lblexpln.Name = "lblexpln"
        Me.lblexpln.Size = New System.Drawing.Size(83, 17)
        Me.lblexpln.TabIndex = 3
        Me.lblexpln.Text = "Explanation:"
        '
        'lblScore
        '
        Me.lblScore.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblScore.AutoSize = True
        Me.lblScore.BackColor = System.Drawing.Color.Snow
        Me.lblScore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScore.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScore.Location = New System.Drawing.Point(504, 7)
        Me.lblScore.Name = "lblScore"
        Me.lblScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScore.Size = New System.Drawing.Size(39, 17)
        Me.lblScore.TabIndex = 15
        Me.lblScore.Text = "Score"
        '
        'cboLevel
        '
        Me.cboLevel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboLevel.BackColor = System.Drawing.SystemColors.Window
        Me.cboLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLevel.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLevel.Location = New System.Drawing.Point(178, 3)
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLevel.Size = New System.Drawing.Size(94, 25)
        Me.cboLevel.TabIndex = 12
        '
        'cboCategory
        '
        Me.cboCategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboCategory.BackColor = System.Drawing.SystemColors.Window
        Me.cboCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCategory.Location = New System.Drawing.Point(349, 3)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCategory.Size = New System.Drawing.Size(142, 25)
        Me.cboCategory.TabIndex = 14
        '
        'lblCategory
        '
        Me.lblCategory.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCategory.AutoSize = True
        Me.lblCategory.BackColor = System.Drawing.Color.Snow
        Me.lblCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCategory.Location = New System.Drawing.Point(283, 7)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCategory.Size = New System.Drawing.Size(60, 17)
        Me.lblCategory.TabIndex = 13
        Me.lblCategory.Text = "Category"
        '
        'txtexpln
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.txtexpln, 5)
        Me.txtexpln.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtexpln.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexpln.Location = New System.Drawing.Point(178, 35)
        Me.txtexpln.Multiline = True
        Me.txtexpln.Name = "txtexpln"
        Me.txtexpln.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtexpln.Size = New System.Drawing.Size(551, 37)
        Me.txtexpln.TabIndex = 4
        '
        'lblLevel
        '
        Me.lblLevel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLevel.AutoSize = True
        Me.lblLevel.BackColor = System.Drawing.Color.Snow
        Me.lblLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevel.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevel.Location = New System.Drawing.Point(69, 7)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevel.Size = New System.Drawing.Size(103, 17)
        Me.lblLevel.TabIndex = 11
        Me.lblLevel.Text = "Difficulty Level :"
        '
        'frmhotspot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(738, 492)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmhotspot"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hotspot"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.panelmainimage.ResumeLayout(False)
        Me.panelmainimage.PerformLayout()
        CType(Me.picmainimage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtexpln As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblqid As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblexpln As System.Windows.Forms.Label
    Friend WithEvents panelmainimage As System.Windows.Forms.Panel
    Friend WithEvents panelimgcoord As System.Windows.Forms.Panel
    Friend WithEvents picmainimage As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butbrowsepic As System.Windows.Forms.Button
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butprev As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Public WithEvents lblLevel As System.Windows.Forms.Label
    Public WithEvents cboLevel As System.Windows.Forms.ComboBox
    Public WithEvents lblCategory As System.Windows.Forms.Label
    Public WithEvents cboCategory As System.Windows.Forms.ComboBox
    Public WithEvents lblScore As System.Windows.Forms.Label
    Public WithEvents txtScore As System.Windows.Forms.TextBox
    Friend WithEvents butins As System.Windows.Forms.Button
    Friend WithEvents butinsert As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtquestion As System.Windows.Forms.TextBox
End Class

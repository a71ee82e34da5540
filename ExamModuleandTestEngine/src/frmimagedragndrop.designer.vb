<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmimagedragndrop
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmimagedragndrop))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblqid = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtquestion = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panelmainimage = New System.Windows.Forms.Panel()
        Me.picmainimage = New System.Windows.Forms.PictureBox()
        Me.panelansopt = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.cboLevel = New System.Windows.Forms.ComboBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.lblScore = New System.Windows.Forms.Label()
        Me.txtScore = New System.Windows.Forms.TextBox()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.txtExhibitPath = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtexpln = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.butaddnew = New System.Windows.Forms.Button()
        Me.butinsert = New System.Windows.Forms.Button()
        Me.butins = New System.Windows.Forms.Button()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butprevious = New System.Windows.Forms.Button()
        Me.butnext = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butenter = New System.Windows.Forms.Button()
        Me.butbrowsepic = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.panelmainimage.SuspendLayout()
        CType(Me.picmainimage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.panelmainimage, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelansopt, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.29412!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 64.70588!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(730, 488)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.891271!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 93.10873!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblqid, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtquestion, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(724, 78)
        Me.TableLayoutPanel3.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(17, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "QID:"
        '
        'lblqid
        '
        Me.lblqid.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblqid.AutoSize = True
        Me.lblqid.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqid.Location = New System.Drawing.Point(79, 7)
        Me.lblqid.Name = "lblqid"
        Me.lblqid.Size = New System.Drawing.Size(27, 17)
        Me.lblqid.TabIndex = 1
        Me.lblqid.Text = "qid"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(273, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(292, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Drag and Drop (Image Type) Question"
        '
        'txtquestion
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.txtquestion, 2)
        Me.txtquestion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtquestion.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtquestion.Location = New System.Drawing.Point(73, 34)
        Me.txtquestion.Multiline = True
        Me.txtquestion.Name = "txtquestion"
        Me.txtquestion.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtquestion.Size = New System.Drawing.Size(648, 41)
        Me.txtquestion.TabIndex = 4
        Me.txtquestion.WordWrap = False
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 17)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Question"
        '
        'panelmainimage
        '
        Me.panelmainimage.AutoScroll = True
        Me.panelmainimage.BackColor = System.Drawing.SystemColors.Window
        Me.panelmainimage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelmainimage.Controls.Add(Me.picmainimage)
        Me.panelmainimage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelmainimage.Location = New System.Drawing.Point(3, 87)
        Me.panelmainimage.Name = "panelmainimage"
        Me.panelmainimage.Size = New System.Drawing.Size(724, 148)
        Me.panelmainimage.TabIndex = 4
        '
        'picmainimage
        '
        Me.picmainimage.Location = New System.Drawing.Point(15, 13)
        Me.picmainimage.Name = "picmainimage"
        Me.picmainimage.Size = New System.Drawing.Size(154, 86)
        Me.picmainimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picmainimage.TabIndex = 0
        Me.picmainimage.TabStop = False
        '
        'panelansopt
        '
        Me.panelansopt.AutoScroll = True
        Me.panelansopt.BackColor = System.Drawing.SystemColors.Window
        Me.panelansopt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelansopt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelansopt.Location = New System.Drawing.Point(3, 241)
        Me.panelansopt.Name = "panelansopt"
        Me.panelansopt.Size = New System.Drawing.Size(724, 80)
        Me.panelansopt.TabIndex = 5
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 327)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(724, 89)
        Me.Panel1.TabIndex = 6
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.03905!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.15481!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblLevel, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboLevel, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCategory, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboCategory, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblScore, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtScore, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPath, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtExhibitPath, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtexpln, 3, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 48.27586!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 51.72414!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(722, 91)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'lblLevel
        '
        Me.lblLevel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLevel.AutoSize = True
        Me.lblLevel.BackColor = System.Drawing.SystemColors.Window
        Me.lblLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevel.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevel.Location = New System.Drawing.Point(15, 5)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevel.Size = New System.Drawing.Size(97, 17)
        Me.lblLevel.TabIndex = 12
        Me.lblLevel.Text = "Difficulty Level"
        '
        'cboLevel
        '
        Me.cboLevel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboLevel.BackColor = System.Drawing.SystemColors.Window
        Me.cboLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLevel.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLevel.Location = New System.Drawing.Point(118, 3)
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLevel.Size = New System.Drawing.Size(118, 25)
        Me.cboLevel.TabIndex = 13
        '
        'lblCategory
        '
        Me.lblCategory.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCategory.AutoSize = True
        Me.lblCategory.BackColor = System.Drawing.SystemColors.Window
        Me.lblCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCategory.Location = New System.Drawing.Point(296, 5)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCategory.Size = New System.Drawing.Size(60, 17)
        Me.lblCategory.TabIndex = 14
        Me.lblCategory.Text = "Category"
        '
        'cboCategory
        '
        Me.cboCategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboCategory.BackColor = System.Drawing.SystemColors.Window
        Me.cboCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCategory.Location = New System.Drawing.Point(362, 3)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCategory.Size = New System.Drawing.Size(114, 25)
        Me.cboCategory.TabIndex = 15
        '
        'lblScore
        '
        Me.lblScore.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblScore.AutoSize = True
        Me.lblScore.BackColor = System.Drawing.SystemColors.Window
        Me.lblScore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScore.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScore.Location = New System.Drawing.Point(557, 5)
        Me.lblScore.Name = "lblScore"
        Me.lblScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScore.Size = New System.Drawing.Size(39, 17)
        Me.lblScore.TabIndex = 16
        Me.lblScore.Text = "Score"
        '
        'txtScore
        '
        Me.txtScore.AcceptsReturn = True
        Me.txtScore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtScore.BackColor = System.Drawing.SystemColors.Window
        Me.txtScore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScore.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScore.Location = New System.Drawing.Point(602, 3)
        Me.txtScore.MaxLength = 0
        Me.txtScore.Name = "txtScore"
        Me.txtScore.ReadOnly = True
        Me.txtScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScore.Size = New System.Drawing.Size(61, 24)
        Me.txtScore.TabIndex = 17
        '
        'lblPath
        '
        Me.lblPath.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPath.AutoSize = True
        Me.lblPath.BackColor = System.Drawing.SystemColors.Window
        Me.lblPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPath.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPath.Location = New System.Drawing.Point(51, 34)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPath.Size = New System.Drawing.Size(61, 17)
        Me.lblPath.TabIndex = 18
        Me.lblPath.Text = "Exhibit  *"
        '
        'txtExhibitPath
        '
        Me.txtExhibitPath.AcceptsReturn = True
        Me.txtExhibitPath.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtExhibitPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtExhibitPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExhibitPath.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExhibitPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExhibitPath.Location = New System.Drawing.Point(118, 31)
        Me.txtExhibitPath.MaxLength = 0
        Me.txtExhibitPath.Multiline = True
        Me.txtExhibitPath.Name = "txtExhibitPath"
        Me.txtExhibitPath.ReadOnly = True
        Me.txtExhibitPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExhibitPath.Size = New System.Drawing.Size(118, 24)
        Me.txtExhibitPath.TabIndex = 19
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Window
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(276, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanel2.SetRowSpan(Me.Label5, 2)
        Me.Label5.Size = New System.Drawing.Size(80, 17)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "Explanation"
        '
        'txtexpln
        '
        Me.txtexpln.AcceptsReturn = True
        Me.txtexpln.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtexpln, 3)
        Me.txtexpln.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtexpln.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtexpln.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexpln.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtexpln.Location = New System.Drawing.Point(362, 31)
        Me.txtexpln.MaxLength = 0
        Me.txtexpln.Multiline = True
        Me.txtexpln.Name = "txtexpln"
        Me.txtexpln.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanel2.SetRowSpan(Me.txtexpln, 2)
        Me.txtexpln.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtexpln.Size = New System.Drawing.Size(357, 57)
        Me.txtexpln.TabIndex = 51
        Me.txtexpln.WordWrap = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 422)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(724, 63)
        Me.Panel2.TabIndex = 7
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 13.88013!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.66877!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.82443!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.51908!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.96183!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.79389!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.butaddnew, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.butinsert, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.butins, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.butsave, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.butdelete, 4, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.butprevious, 5, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.butnext, 6, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.butclose, 7, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.butenter, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butbrowsepic, 2, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(722, 61)
        Me.TableLayoutPanel4.TabIndex = 6
        '
        'butaddnew
        '
        Me.butaddnew.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddnew.Location = New System.Drawing.Point(3, 36)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(71, 22)
        Me.butaddnew.TabIndex = 0
        Me.butaddnew.Text = "&AddNew"
        Me.butaddnew.UseVisualStyleBackColor = True
        '
        'butinsert
        '
        Me.butinsert.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butinsert.Location = New System.Drawing.Point(82, 36)
        Me.butinsert.Name = "butinsert"
        Me.butinsert.Size = New System.Drawing.Size(72, 22)
        Me.butinsert.TabIndex = 1
        Me.butinsert.Text = "Insert Record"
        Me.butinsert.UseVisualStyleBackColor = True
        '
        'butins
        '
        Me.butins.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butins.Location = New System.Drawing.Point(165, 36)
        Me.butins.Name = "butins"
        Me.butins.Size = New System.Drawing.Size(75, 22)
        Me.butins.TabIndex = 2
        Me.butins.Text = "Insert"
        Me.butins.UseVisualStyleBackColor = True
        '
        'butsave
        '
        Me.butsave.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(246, 36)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(67, 22)
        Me.butsave.TabIndex = 16
        Me.butsave.Text = "Save"
        Me.butsave.UseVisualStyleBackColor = True
        '
        'butdelete
        '
        Me.butdelete.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(319, 36)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(65, 22)
        Me.butdelete.TabIndex = 3
        Me.butdelete.Text = "Delete"
        Me.butdelete.UseVisualStyleBackColor = True
        '
        'butprevious
        '
        Me.butprevious.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprevious.Location = New System.Drawing.Point(390, 36)
        Me.butprevious.Name = "butprevious"
        Me.butprevious.Size = New System.Drawing.Size(79, 22)
        Me.butprevious.TabIndex = 4
        Me.butprevious.Text = "Previous"
        Me.butprevious.UseVisualStyleBackColor = True
        '
        'butnext
        '
        Me.butnext.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butnext.Location = New System.Drawing.Point(475, 36)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(79, 22)
        Me.butnext.TabIndex = 5
        Me.butnext.Text = "Next"
        Me.butnext.UseVisualStyleBackColor = True
        '
        'butclose
        '
        Me.butclose.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(571, 36)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(74, 22)
        Me.butclose.TabIndex = 6
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = True
        '
        'butenter
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.butenter, 2)
        Me.butenter.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butenter.Location = New System.Drawing.Point(3, 3)
        Me.butenter.Name = "butenter"
        Me.butenter.Size = New System.Drawing.Size(147, 27)
        Me.butenter.TabIndex = 17
        Me.butenter.Text = "Enter controls"
        Me.butenter.UseVisualStyleBackColor = True
        '
        'butbrowsepic
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.butbrowsepic, 2)
        Me.butbrowsepic.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butbrowsepic.Location = New System.Drawing.Point(165, 3)
        Me.butbrowsepic.Name = "butbrowsepic"
        Me.butbrowsepic.Size = New System.Drawing.Size(121, 27)
        Me.butbrowsepic.TabIndex = 18
        Me.butbrowsepic.Text = "Browse picture"
        Me.butbrowsepic.UseVisualStyleBackColor = True
        '
        'frmimagedragndrop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(730, 488)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(746, 526)
        Me.Name = "frmimagedragndrop"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Drag and Drop (Image Type)"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.panelmainimage.ResumeLayout(False)
        Me.panelmainimage.PerformLayout()
        CType(Me.picmainimage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblqid As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtquestion As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents panelmainimage As System.Windows.Forms.Panel
    Friend WithEvents picmainimage As System.Windows.Forms.PictureBox
    Friend WithEvents panelansopt As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents lblLevel As System.Windows.Forms.Label
    Public WithEvents cboLevel As System.Windows.Forms.ComboBox
    Public WithEvents lblCategory As System.Windows.Forms.Label
    Public WithEvents cboCategory As System.Windows.Forms.ComboBox
    Public WithEvents lblScore As System.Windows.Forms.Label
    Public WithEvents txtScore As System.Windows.Forms.TextBox
    Public WithEvents lblPath As System.Windows.Forms.Label
    Public WithEvents txtExhibitPath As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txtexpln As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents butinsert As System.Windows.Forms.Button
    Friend WithEvents butins As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butprevious As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butenter As System.Windows.Forms.Button
    Friend WithEvents butbrowsepic As System.Windows.Forms.Button

End Class

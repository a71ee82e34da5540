<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmcsa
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmcsa))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblquestion = New System.Windows.Forms.Label()
        Me.panelans = New System.Windows.Forms.Panel()
        Me.lblanswers = New System.Windows.Forms.Label()
        Me.txtquestion = New System.Windows.Forms.TextBox()
        Me.panelnote = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelcategory = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboLevel = New System.Windows.Forms.ComboBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.txtScore = New System.Windows.Forms.TextBox()
        Me.lblScore = New System.Windows.Forms.Label()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.butexhibit = New System.Windows.Forms.Button()
        Me.txtExhibitPath = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtexpln = New System.Windows.Forms.TextBox()
        Me.panelqid = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblqid = New System.Windows.Forms.Label()
        Me.lblqi = New System.Windows.Forms.Label()
        Me.lbldrag = New System.Windows.Forms.Label()
        Me.panelnavigation = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butnext = New System.Windows.Forms.Button()
        Me.butprevious = New System.Windows.Forms.Button()
        Me.butins = New System.Windows.Forms.Button()
        Me.butinsert = New System.Windows.Forms.Button()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butaddnew = New System.Windows.Forms.Button()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.panelnote.SuspendLayout()
        Me.panelcategory.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.panelqid.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.panelnavigation.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 270.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.panelcategory, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.panelqid, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.panelnavigation, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(793, 528)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 74.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblquestion, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.panelans, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblanswers, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.txtquestion, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.panelnote, 1, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 61)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(517, 426)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'lblquestion
        '
        Me.lblquestion.AutoSize = True
        Me.lblquestion.BackColor = System.Drawing.Color.Snow
        Me.lblquestion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblquestion.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblquestion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblquestion.Location = New System.Drawing.Point(3, 0)
        Me.lblquestion.Name = "lblquestion"
        Me.lblquestion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblquestion.Size = New System.Drawing.Size(67, 17)
        Me.lblquestion.TabIndex = 34
        Me.lblquestion.Text = "Question :"
        '
        'panelans
        '
        Me.panelans.AutoScroll = True
        Me.panelans.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelans.Location = New System.Drawing.Point(77, 272)
        Me.panelans.Name = "panelans"
        Me.panelans.Size = New System.Drawing.Size(437, 83)
        Me.panelans.TabIndex = 34
        '
        'lblanswers
        '
        Me.lblanswers.AutoSize = True
        Me.lblanswers.BackColor = System.Drawing.Color.Snow
        Me.lblanswers.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblanswers.Location = New System.Drawing.Point(3, 272)
        Me.lblanswers.Name = "lblanswers"
        Me.lblanswers.Size = New System.Drawing.Size(62, 17)
        Me.lblanswers.TabIndex = 1
        Me.lblanswers.Text = "Choices :"
        '
        'txtquestion
        '
        Me.txtquestion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtquestion.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtquestion.Location = New System.Drawing.Point(77, 3)
        Me.txtquestion.Multiline = True
        Me.txtquestion.Name = "txtquestion"
        Me.txtquestion.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtquestion.Size = New System.Drawing.Size(437, 263)
        Me.txtquestion.TabIndex = 35
        '
        'panelnote
        '
        Me.panelnote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelnote.Controls.Add(Me.Label1)
        Me.panelnote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelnote.Location = New System.Drawing.Point(77, 361)
        Me.panelnote.Name = "panelnote"
        Me.panelnote.Size = New System.Drawing.Size(437, 62)
        Me.panelnote.TabIndex = 36
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Book Antiqua", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(344, 21)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Note  : Tick the correct answer beside its choice"
        '
        'panelcategory
        '
        Me.panelcategory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelcategory.Controls.Add(Me.TableLayoutPanel5)
        Me.panelcategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelcategory.Location = New System.Drawing.Point(526, 61)
        Me.panelcategory.Name = "panelcategory"
        Me.panelcategory.Size = New System.Drawing.Size(264, 426)
        Me.panelcategory.TabIndex = 34
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 43.51464!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 56.48536!))
        Me.TableLayoutPanel5.Controls.Add(Me.cboLevel, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblCategory, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.cboCategory, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtScore, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lblScore, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lblLevel, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.butexhibit, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.txtExhibitPath, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.txtexpln, 1, 4)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 7
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 188.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(262, 424)
        Me.TableLayoutPanel5.TabIndex = 35
        '
        'cboLevel
        '
        Me.cboLevel.BackColor = System.Drawing.SystemColors.Window
        Me.cboLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLevel.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLevel.Location = New System.Drawing.Point(117, 3)
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLevel.Size = New System.Drawing.Size(130, 25)
        Me.cboLevel.TabIndex = 11
        '
        'lblCategory
        '
        Me.lblCategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCategory.AutoSize = True
        Me.lblCategory.BackColor = System.Drawing.Color.Snow
        Me.lblCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCategory.Location = New System.Drawing.Point(3, 40)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCategory.Size = New System.Drawing.Size(60, 17)
        Me.lblCategory.TabIndex = 12
        Me.lblCategory.Text = "Category"
        '
        'cboCategory
        '
        Me.cboCategory.BackColor = System.Drawing.SystemColors.Window
        Me.cboCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCategory.Location = New System.Drawing.Point(117, 36)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCategory.Size = New System.Drawing.Size(130, 25)
        Me.cboCategory.TabIndex = 13
        '
        'txtScore
        '
        Me.txtScore.AcceptsReturn = True
        Me.txtScore.BackColor = System.Drawing.SystemColors.Window
        Me.txtScore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScore.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScore.Location = New System.Drawing.Point(117, 67)
        Me.txtScore.MaxLength = 0
        Me.txtScore.Name = "txtScore"
        Me.txtScore.ReadOnly = True
        Me.txtScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScore.Size = New System.Drawing.Size(130, 24)
        Me.txtScore.TabIndex = 15
        '
        'lblScore
        '
        Me.lblScore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblScore.AutoSize = True
        Me.lblScore.BackColor = System.Drawing.Color.Snow
        Me.lblScore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScore.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScore.Location = New System.Drawing.Point(3, 70)
        Me.lblScore.Name = "lblScore"
        Me.lblScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScore.Size = New System.Drawing.Size(39, 17)
        Me.lblScore.TabIndex = 14
        Me.lblScore.Text = "Score"
        '
        'lblLevel
        '
        Me.lblLevel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLevel.AutoSize = True
        Me.lblLevel.BackColor = System.Drawing.Color.Snow
        Me.lblLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevel.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevel.Location = New System.Drawing.Point(3, 0)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevel.Size = New System.Drawing.Size(63, 33)
        Me.lblLevel.TabIndex = 10
        Me.lblLevel.Text = "Difficulty" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Level" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'butexhibit
        '
        Me.butexhibit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butexhibit.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexhibit.Location = New System.Drawing.Point(3, 96)
        Me.butexhibit.Name = "butexhibit"
        Me.butexhibit.Size = New System.Drawing.Size(108, 25)
        Me.butexhibit.TabIndex = 50
        Me.butexhibit.Text = "Add Exhibit"
        Me.butexhibit.UseVisualStyleBackColor = True
        '
        'txtExhibitPath
        '
        Me.txtExhibitPath.AcceptsReturn = True
        Me.txtExhibitPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtExhibitPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExhibitPath.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExhibitPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExhibitPath.Location = New System.Drawing.Point(117, 96)
        Me.txtExhibitPath.MaxLength = 0
        Me.txtExhibitPath.Multiline = True
        Me.txtExhibitPath.Name = "txtExhibitPath"
        Me.txtExhibitPath.ReadOnly = True
        Me.txtExhibitPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExhibitPath.Size = New System.Drawing.Size(130, 24)
        Me.txtExhibitPath.TabIndex = 52
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Snow
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(3, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(80, 17)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Explanation"
        '
        'txtexpln
        '
        Me.txtexpln.AcceptsReturn = True
        Me.txtexpln.BackColor = System.Drawing.SystemColors.Window
        Me.txtexpln.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtexpln.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtexpln.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexpln.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtexpln.Location = New System.Drawing.Point(117, 127)
        Me.txtexpln.MaxLength = 0
        Me.txtexpln.Multiline = True
        Me.txtexpln.Name = "txtexpln"
        Me.txtexpln.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanel5.SetRowSpan(Me.txtexpln, 3)
        Me.txtexpln.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtexpln.Size = New System.Drawing.Size(142, 294)
        Me.txtexpln.TabIndex = 49
        Me.txtexpln.WordWrap = False
        '
        'panelqid
        '
        Me.panelqid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.panelqid, 2)
        Me.panelqid.Controls.Add(Me.TableLayoutPanel2)
        Me.panelqid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelqid.Location = New System.Drawing.Point(3, 3)
        Me.panelqid.Name = "panelqid"
        Me.TableLayoutPanel1.SetRowSpan(Me.panelqid, 2)
        Me.panelqid.Size = New System.Drawing.Size(787, 52)
        Me.panelqid.TabIndex = 35
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 740.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblqid, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblqi, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lbldrag, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(785, 50)
        Me.TableLayoutPanel2.TabIndex = 30
        '
        'lblqid
        '
        Me.lblqid.AutoSize = True
        Me.lblqid.BackColor = System.Drawing.Color.Snow
        Me.lblqid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblqid.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblqid.Location = New System.Drawing.Point(48, 27)
        Me.lblqid.Name = "lblqid"
        Me.lblqid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblqid.Size = New System.Drawing.Size(28, 16)
        Me.lblqid.TabIndex = 28
        Me.lblqid.Text = "qid"
        '
        'lblqi
        '
        Me.lblqi.AutoSize = True
        Me.lblqi.BackColor = System.Drawing.Color.Snow
        Me.lblqi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblqi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblqi.Location = New System.Drawing.Point(3, 27)
        Me.lblqi.Name = "lblqi"
        Me.lblqi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblqi.Size = New System.Drawing.Size(35, 16)
        Me.lblqi.TabIndex = 27
        Me.lblqi.Text = "QID:"
        '
        'lbldrag
        '
        Me.lbldrag.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbldrag.AutoSize = True
        Me.lbldrag.BackColor = System.Drawing.Color.Snow
        Me.lbldrag.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldrag.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldrag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbldrag.Location = New System.Drawing.Point(291, 3)
        Me.lbldrag.Name = "lbldrag"
        Me.lbldrag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbldrag.Size = New System.Drawing.Size(247, 21)
        Me.lbldrag.TabIndex = 29
        Me.lbldrag.Text = "Multiple Choice Type Questions"
        Me.lbldrag.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panelnavigation
        '
        Me.panelnavigation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.panelnavigation, 2)
        Me.panelnavigation.Controls.Add(Me.TableLayoutPanel4)
        Me.panelnavigation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelnavigation.Location = New System.Drawing.Point(3, 493)
        Me.panelnavigation.Name = "panelnavigation"
        Me.panelnavigation.Size = New System.Drawing.Size(787, 32)
        Me.panelnavigation.TabIndex = 36
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.butclose, 7, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butnext, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butprevious, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butins, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butinsert, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butsave, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butaddnew, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butdelete, 4, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel4.TabIndex = 33
        '
        'butclose
        '
        Me.butclose.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butclose.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(598, 2)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(87, 26)
        Me.butclose.TabIndex = 6
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = True
        '
        'butnext
        '
        Me.butnext.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butnext.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butnext.Location = New System.Drawing.Point(516, 2)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(76, 26)
        Me.butnext.TabIndex = 5
        Me.butnext.Text = "Next"
        Me.butnext.UseVisualStyleBackColor = True
        '
        'butprevious
        '
        Me.butprevious.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butprevious.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprevious.Location = New System.Drawing.Point(436, 2)
        Me.butprevious.Name = "butprevious"
        Me.butprevious.Size = New System.Drawing.Size(72, 26)
        Me.butprevious.TabIndex = 4
        Me.butprevious.Text = "Previous"
        Me.butprevious.UseVisualStyleBackColor = True
        '
        'butins
        '
        Me.butins.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butins.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butins.Location = New System.Drawing.Point(179, 2)
        Me.butins.Name = "butins"
        Me.butins.Size = New System.Drawing.Size(79, 26)
        Me.butins.TabIndex = 2
        Me.butins.Text = "Insert"
        Me.butins.UseVisualStyleBackColor = True
        '
        'butinsert
        '
        Me.butinsert.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butinsert.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butinsert.Location = New System.Drawing.Point(92, 2)
        Me.butinsert.Name = "butinsert"
        Me.butinsert.Size = New System.Drawing.Size(81, 26)
        Me.butinsert.TabIndex = 1
        Me.butinsert.Text = "Insert Record"
        Me.butinsert.UseVisualStyleBackColor = True
        '
        'butsave
        '
        Me.butsave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butsave.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(264, 2)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(79, 26)
        Me.butsave.TabIndex = 16
        Me.butsave.Text = "Save"
        Me.butsave.UseVisualStyleBackColor = True
        '
        'butaddnew
        '
        Me.butaddnew.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butaddnew.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddnew.Location = New System.Drawing.Point(3, 2)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(82, 26)
        Me.butaddnew.TabIndex = 0
        Me.butaddnew.Text = "&AddNew"
        Me.butaddnew.UseVisualStyleBackColor = True
        '
        'butdelete
        '
        Me.butdelete.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butdelete.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(349, 2)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(81, 26)
        Me.butdelete.TabIndex = 3
        Me.butdelete.Text = "Delete"
        Me.butdelete.UseVisualStyleBackColor = True
        '
        'frmmcsa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(793, 528)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmmcsa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Multiple Choice Type Question"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.panelnote.ResumeLayout(False)
        Me.panelnote.PerformLayout()
        Me.panelcategory.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.panelqid.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.panelnavigation.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butprevious As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butins As System.Windows.Forms.Button
    Friend WithEvents butinsert As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Public WithEvents lbldrag As System.Windows.Forms.Label
    Friend WithEvents lblanswers As System.Windows.Forms.Label
    Public WithEvents lblquestion As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents lblqi As System.Windows.Forms.Label
    Public WithEvents lblqid As System.Windows.Forms.Label
    Friend WithEvents txtquestion As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panelans As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents lblLevel As System.Windows.Forms.Label
    Public WithEvents cboLevel As System.Windows.Forms.ComboBox
    Public WithEvents lblCategory As System.Windows.Forms.Label
    Public WithEvents cboCategory As System.Windows.Forms.ComboBox
    Public WithEvents txtScore As System.Windows.Forms.TextBox
    Public WithEvents lblScore As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtexpln As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents panelcategory As System.Windows.Forms.Panel
    Friend WithEvents panelqid As System.Windows.Forms.Panel
    Friend WithEvents panelnavigation As System.Windows.Forms.Panel
    Friend WithEvents panelnote As System.Windows.Forms.Panel
    Friend WithEvents butexhibit As System.Windows.Forms.Button
    Public WithEvents txtExhibitPath As System.Windows.Forms.TextBox
End Class

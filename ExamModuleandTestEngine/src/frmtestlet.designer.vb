<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmtestlet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmtestlet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblqid = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.panelmainques = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtscqus = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtnosubqus = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtscsubqus = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblScsubqid = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optsingans = New System.Windows.Forms.RadioButton()
        Me.optmultans = New System.Windows.Forms.RadioButton()
        Me.panelnavigation = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butinsert = New System.Windows.Forms.Button()
        Me.butins = New System.Windows.Forms.Button()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butprevious = New System.Windows.Forms.Button()
        Me.butnext = New System.Windows.Forms.Button()
        Me.butscprev = New System.Windows.Forms.Button()
        Me.butscnext = New System.Windows.Forms.Button()
        Me.butaddnew = New System.Windows.Forms.Button()
        Me.panelansoption = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblch3 = New System.Windows.Forms.Label()
        Me.lblch2 = New System.Windows.Forms.Label()
        Me.lblch1 = New System.Windows.Forms.Label()
        Me.lblch6 = New System.Windows.Forms.Label()
        Me.lblch5 = New System.Windows.Forms.Label()
        Me.lblch4 = New System.Windows.Forms.Label()
        Me.panelcategory = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.cboLevel = New System.Windows.Forms.ComboBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.lblScore = New System.Windows.Forms.Label()
        Me.txtScore = New System.Windows.Forms.TextBox()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.txtexhibit = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtexpln = New System.Windows.Forms.TextBox()
        Me.butexhibit = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.panelmainques.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.panelnavigation.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.panelansoption.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.panelcategory.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.panelmainques, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.panelnavigation, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.panelansoption, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.panelcategory, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(788, 489)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 692.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblqid, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(782, 22)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblqid
        '
        Me.lblqid.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblqid.AutoSize = True
        Me.lblqid.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqid.Location = New System.Drawing.Point(48, 2)
        Me.lblqid.Name = "lblqid"
        Me.lblqid.Size = New System.Drawing.Size(27, 17)
        Me.lblqid.TabIndex = 1
        Me.lblqid.Text = "qid"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "QID:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(351, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(169, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Testlet Type question"
        '
        'panelmainques
        '
        Me.panelmainques.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelmainques.Controls.Add(Me.TableLayoutPanel3)
        Me.panelmainques.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelmainques.Location = New System.Drawing.Point(3, 31)
        Me.panelmainques.Name = "panelmainques"
        Me.panelmainques.Size = New System.Drawing.Size(782, 48)
        Me.panelmainques.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 96.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtscqus, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtnosubqus, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(780, 46)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'txtscqus
        '
        Me.txtscqus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtscqus.Location = New System.Drawing.Point(78, 3)
        Me.txtscqus.Multiline = True
        Me.txtscqus.Name = "txtscqus"
        Me.txtscqus.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtscqus.Size = New System.Drawing.Size(483, 40)
        Me.txtscqus.TabIndex = 3
        Me.txtscqus.WordWrap = False
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 17)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Question"
        '
        'txtnosubqus
        '
        Me.txtnosubqus.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtnosubqus.Location = New System.Drawing.Point(687, 13)
        Me.txtnosubqus.Name = "txtnosubqus"
        Me.txtnosubqus.Size = New System.Drawing.Size(84, 20)
        Me.txtnosubqus.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(573, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 34)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Enter number" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of sub questions"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 85)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(782, 75)
        Me.Panel2.TabIndex = 2
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 5
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 235.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtscsubqus, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblScsubqid, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox1, 4, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(780, 73)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'txtscsubqus
        '
        Me.txtscsubqus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtscsubqus.Location = New System.Drawing.Point(228, 3)
        Me.txtscsubqus.Multiline = True
        Me.txtscsubqus.Name = "txtscsubqus"
        Me.txtscsubqus.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtscsubqus.Size = New System.Drawing.Size(314, 67)
        Me.txtscsubqus.TabIndex = 6
        Me.txtscsubqus.WordWrap = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(153, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 68)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Enter Scenario sub question"
        '
        'lblScsubqid
        '
        Me.lblScsubqid.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblScsubqid.AutoSize = True
        Me.lblScsubqid.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScsubqid.Location = New System.Drawing.Point(78, 28)
        Me.lblScsubqid.Name = "lblScsubqid"
        Me.lblScsubqid.Size = New System.Drawing.Size(62, 17)
        Me.lblScsubqid.TabIndex = 1
        Me.lblScsubqid.Text = "ScSubqid"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Sub QID"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optsingans)
        Me.GroupBox1.Controls.Add(Me.optmultans)
        Me.GroupBox1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(548, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(229, 67)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Question Type"
        '
        'optsingans
        '
        Me.optsingans.BackColor = System.Drawing.Color.Snow
        Me.optsingans.Cursor = System.Windows.Forms.Cursors.Default
        Me.optsingans.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optsingans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optsingans.Location = New System.Drawing.Point(6, 18)
        Me.optsingans.Name = "optsingans"
        Me.optsingans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optsingans.Size = New System.Drawing.Size(211, 25)
        Me.optsingans.TabIndex = 4
        Me.optsingans.TabStop = True
        Me.optsingans.Text = "Multiple Choice Single Answer"
        Me.optsingans.UseVisualStyleBackColor = False
        '
        'optmultans
        '
        Me.optmultans.BackColor = System.Drawing.Color.Snow
        Me.optmultans.Cursor = System.Windows.Forms.Cursors.Default
        Me.optmultans.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optmultans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optmultans.Location = New System.Drawing.Point(5, 39)
        Me.optmultans.Name = "optmultans"
        Me.optmultans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optmultans.Size = New System.Drawing.Size(221, 25)
        Me.optmultans.TabIndex = 5
        Me.optmultans.TabStop = True
        Me.optmultans.Text = "Multiple Choice Multiple Answer"
        Me.optmultans.UseVisualStyleBackColor = False
        '
        'panelnavigation
        '
        Me.panelnavigation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelnavigation.Controls.Add(Me.TableLayoutPanel6)
        Me.panelnavigation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelnavigation.Location = New System.Drawing.Point(3, 448)
        Me.panelnavigation.Name = "panelnavigation"
        Me.panelnavigation.Size = New System.Drawing.Size(782, 38)
        Me.panelnavigation.TabIndex = 4
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 10
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.butclose, 9, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.butinsert, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.butins, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.butsave, 3, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.butdelete, 4, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.butprevious, 5, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.butnext, 6, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.butscprev, 7, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.butscnext, 8, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.butaddnew, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(780, 36)
        Me.TableLayoutPanel6.TabIndex = 7
        '
        'butclose
        '
        Me.butclose.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(705, 3)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(72, 28)
        Me.butclose.TabIndex = 6
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = True
        '
        'butinsert
        '
        Me.butinsert.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butinsert.Location = New System.Drawing.Point(81, 3)
        Me.butinsert.Name = "butinsert"
        Me.butinsert.Size = New System.Drawing.Size(72, 28)
        Me.butinsert.TabIndex = 1
        Me.butinsert.Text = "Insert Record"
        Me.butinsert.UseVisualStyleBackColor = True
        '
        'butins
        '
        Me.butins.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butins.Location = New System.Drawing.Point(159, 3)
        Me.butins.Name = "butins"
        Me.butins.Size = New System.Drawing.Size(72, 28)
        Me.butins.TabIndex = 2
        Me.butins.Text = "Insert"
        Me.butins.UseVisualStyleBackColor = True
        '
        'butsave
        '
        Me.butsave.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(237, 3)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(72, 28)
        Me.butsave.TabIndex = 16
        Me.butsave.Text = "Save"
        Me.butsave.UseVisualStyleBackColor = True
        '
        'butdelete
        '
        Me.butdelete.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(315, 3)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(72, 28)
        Me.butdelete.TabIndex = 3
        Me.butdelete.Text = "Delete"
        Me.butdelete.UseVisualStyleBackColor = True
        '
        'butprevious
        '
        Me.butprevious.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprevious.Location = New System.Drawing.Point(393, 3)
        Me.butprevious.Name = "butprevious"
        Me.butprevious.Size = New System.Drawing.Size(72, 28)
        Me.butprevious.TabIndex = 4
        Me.butprevious.Text = "Previous"
        Me.butprevious.UseVisualStyleBackColor = True
        '
        'butnext
        '
        Me.butnext.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butnext.Location = New System.Drawing.Point(471, 3)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(72, 28)
        Me.butnext.TabIndex = 5
        Me.butnext.Text = "Next"
        Me.butnext.UseVisualStyleBackColor = True
        '
        'butscprev
        '
        Me.butscprev.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butscprev.Location = New System.Drawing.Point(549, 3)
        Me.butscprev.Name = "butscprev"
        Me.butscprev.Size = New System.Drawing.Size(72, 28)
        Me.butscprev.TabIndex = 18
        Me.butscprev.Text = "Prev subques"
        Me.butscprev.UseVisualStyleBackColor = True
        '
        'butscnext
        '
        Me.butscnext.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butscnext.Location = New System.Drawing.Point(627, 3)
        Me.butscnext.Name = "butscnext"
        Me.butscnext.Size = New System.Drawing.Size(72, 28)
        Me.butscnext.TabIndex = 17
        Me.butscnext.Text = "Next sub ques"
        Me.butscnext.UseVisualStyleBackColor = True
        '
        'butaddnew
        '
        Me.butaddnew.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddnew.Location = New System.Drawing.Point(3, 3)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(72, 28)
        Me.butaddnew.TabIndex = 0
        Me.butaddnew.Text = "&AddNew"
        Me.butaddnew.UseVisualStyleBackColor = True
        '
        'panelansoption
        '
        Me.panelansoption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelansoption.Controls.Add(Me.TableLayoutPanel7)
        Me.panelansoption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelansoption.Location = New System.Drawing.Point(3, 274)
        Me.panelansoption.Name = "panelansoption"
        Me.panelansoption.Size = New System.Drawing.Size(782, 168)
        Me.panelansoption.TabIndex = 5
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 6
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label10, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label12, 5, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lblch3, 0, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.lblch2, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.lblch1, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.lblch6, 3, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.lblch5, 3, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.lblch4, 3, 1)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 4
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(780, 166)
        Me.TableLayoutPanel7.TabIndex = 22
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(325, 1)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 17)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Cor Ans"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(711, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 17)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Cor Ans"
        '
        'lblch3
        '
        Me.lblch3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblch3.AutoSize = True
        Me.lblch3.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblch3.Location = New System.Drawing.Point(3, 132)
        Me.lblch3.Name = "lblch3"
        Me.lblch3.Size = New System.Drawing.Size(55, 17)
        Me.lblch3.TabIndex = 20
        Me.lblch3.Text = "Choice3"
        '
        'lblch2
        '
        Me.lblch2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblch2.AutoSize = True
        Me.lblch2.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblch2.Location = New System.Drawing.Point(3, 83)
        Me.lblch2.Name = "lblch2"
        Me.lblch2.Size = New System.Drawing.Size(55, 17)
        Me.lblch2.TabIndex = 19
        Me.lblch2.Text = "Choice2"
        '
        'lblch1
        '
        Me.lblch1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblch1.AutoSize = True
        Me.lblch1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblch1.Location = New System.Drawing.Point(3, 35)
        Me.lblch1.Name = "lblch1"
        Me.lblch1.Size = New System.Drawing.Size(55, 17)
        Me.lblch1.TabIndex = 0
        Me.lblch1.Text = "Choice1"
        '
        'lblch6
        '
        Me.lblch6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblch6.AutoSize = True
        Me.lblch6.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblch6.Location = New System.Drawing.Point(389, 132)
        Me.lblch6.Name = "lblch6"
        Me.lblch6.Size = New System.Drawing.Size(55, 17)
        Me.lblch6.TabIndex = 18
        Me.lblch6.Text = "Choice6"
        '
        'lblch5
        '
        Me.lblch5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblch5.AutoSize = True
        Me.lblch5.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblch5.Location = New System.Drawing.Point(389, 83)
        Me.lblch5.Name = "lblch5"
        Me.lblch5.Size = New System.Drawing.Size(55, 17)
        Me.lblch5.TabIndex = 17
        Me.lblch5.Text = "Choice5"
        '
        'lblch4
        '
        Me.lblch4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblch4.AutoSize = True
        Me.lblch4.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblch4.Location = New System.Drawing.Point(389, 35)
        Me.lblch4.Name = "lblch4"
        Me.lblch4.Size = New System.Drawing.Size(55, 17)
        Me.lblch4.TabIndex = 11
        Me.lblch4.Text = "Choice4"
        '
        'panelcategory
        '
        Me.panelcategory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelcategory.Controls.Add(Me.TableLayoutPanel5)
        Me.panelcategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelcategory.Location = New System.Drawing.Point(3, 174)
        Me.panelcategory.Name = "panelcategory"
        Me.panelcategory.Size = New System.Drawing.Size(782, 94)
        Me.panelcategory.TabIndex = 3
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 6
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.59575!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.12057!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 114.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.03353!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.03353!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.03353!))
        Me.TableLayoutPanel5.Controls.Add(Me.lblLevel, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cboLevel, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblCategory, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cboCategory, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblScore, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtScore, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblPath, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtexhibit, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label8, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtexpln, 4, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.butexhibit, 2, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(780, 92)
        Me.TableLayoutPanel5.TabIndex = 8
        '
        'lblLevel
        '
        Me.lblLevel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLevel.AutoSize = True
        Me.lblLevel.BackColor = System.Drawing.Color.Snow
        Me.lblLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevel.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevel.Location = New System.Drawing.Point(10, 6)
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
        Me.cboLevel.Location = New System.Drawing.Point(113, 3)
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLevel.Size = New System.Drawing.Size(148, 25)
        Me.cboLevel.TabIndex = 13
        '
        'lblCategory
        '
        Me.lblCategory.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCategory.AutoSize = True
        Me.lblCategory.BackColor = System.Drawing.Color.Snow
        Me.lblCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCategory.Location = New System.Drawing.Point(315, 6)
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
        Me.cboCategory.Location = New System.Drawing.Point(381, 3)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCategory.Size = New System.Drawing.Size(127, 25)
        Me.cboCategory.TabIndex = 15
        '
        'lblScore
        '
        Me.lblScore.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblScore.AutoSize = True
        Me.lblScore.BackColor = System.Drawing.Color.Snow
        Me.lblScore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScore.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScore.Location = New System.Drawing.Point(602, 6)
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
        Me.txtScore.Location = New System.Drawing.Point(647, 3)
        Me.txtScore.MaxLength = 0
        Me.txtScore.Name = "txtScore"
        Me.txtScore.ReadOnly = True
        Me.txtScore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScore.Size = New System.Drawing.Size(86, 24)
        Me.txtScore.TabIndex = 17
        '
        'lblPath
        '
        Me.lblPath.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPath.AutoSize = True
        Me.lblPath.BackColor = System.Drawing.Color.Snow
        Me.lblPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPath.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPath.Location = New System.Drawing.Point(46, 36)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPath.Size = New System.Drawing.Size(61, 17)
        Me.lblPath.TabIndex = 18
        Me.lblPath.Text = "Exhibit  *"
        '
        'txtexhibit
        '
        Me.txtexhibit.AcceptsReturn = True
        Me.txtexhibit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtexhibit.BackColor = System.Drawing.SystemColors.Window
        Me.txtexhibit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtexhibit.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexhibit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtexhibit.Location = New System.Drawing.Point(113, 33)
        Me.txtexhibit.MaxLength = 0
        Me.txtexhibit.Multiline = True
        Me.txtexhibit.Name = "txtexhibit"
        Me.txtexhibit.ReadOnly = True
        Me.txtexhibit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtexhibit.Size = New System.Drawing.Size(148, 24)
        Me.txtexhibit.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Snow
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(428, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanel5.SetRowSpan(Me.Label8, 2)
        Me.Label8.Size = New System.Drawing.Size(80, 17)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "Explanation"
        '
        'txtexpln
        '
        Me.txtexpln.AcceptsReturn = True
        Me.txtexpln.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel5.SetColumnSpan(Me.txtexpln, 2)
        Me.txtexpln.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtexpln.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtexpln.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexpln.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtexpln.Location = New System.Drawing.Point(514, 33)
        Me.txtexpln.MaxLength = 0
        Me.txtexpln.Multiline = True
        Me.txtexpln.Name = "txtexpln"
        Me.txtexpln.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanel5.SetRowSpan(Me.txtexpln, 2)
        Me.txtexpln.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtexpln.Size = New System.Drawing.Size(263, 56)
        Me.txtexpln.TabIndex = 51
        Me.txtexpln.WordWrap = False
        '
        'butexhibit
        '
        Me.butexhibit.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexhibit.Location = New System.Drawing.Point(267, 33)
        Me.butexhibit.Name = "butexhibit"
        Me.butexhibit.Size = New System.Drawing.Size(108, 24)
        Me.butexhibit.TabIndex = 52
        Me.butexhibit.Text = "Add Exhibit"
        Me.butexhibit.UseVisualStyleBackColor = True
        '
        'frmtestlet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(788, 489)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(804, 527)
        Me.Name = "frmtestlet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Testlet"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.panelmainques.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.panelnavigation.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.panelansoption.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.panelcategory.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblqid As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents panelmainques As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtscqus As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtnosubqus As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtscsubqus As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblScsubqid As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents optsingans As System.Windows.Forms.RadioButton
    Public WithEvents optmultans As System.Windows.Forms.RadioButton
    Friend WithEvents panelcategory As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents lblLevel As System.Windows.Forms.Label
    Public WithEvents cboLevel As System.Windows.Forms.ComboBox
    Public WithEvents lblCategory As System.Windows.Forms.Label
    Public WithEvents cboCategory As System.Windows.Forms.ComboBox
    Public WithEvents lblScore As System.Windows.Forms.Label
    Public WithEvents txtScore As System.Windows.Forms.TextBox
    Public WithEvents lblPath As System.Windows.Forms.Label
    Public WithEvents txtexhibit As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents txtexpln As System.Windows.Forms.TextBox
    Friend WithEvents butexhibit As System.Windows.Forms.Button
    Friend WithEvents panelnavigation As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butinsert As System.Windows.Forms.Button
    Friend WithEvents butins As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butprevious As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butscprev As System.Windows.Forms.Button
    Friend WithEvents butscnext As System.Windows.Forms.Button
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents panelansoption As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblch3 As System.Windows.Forms.Label
    Friend WithEvents lblch2 As System.Windows.Forms.Label
    Friend WithEvents lblch1 As System.Windows.Forms.Label
    Friend WithEvents lblch6 As System.Windows.Forms.Label
    Friend WithEvents lblch5 As System.Windows.Forms.Label
    Friend WithEvents lblch4 As System.Windows.Forms.Label
End Class

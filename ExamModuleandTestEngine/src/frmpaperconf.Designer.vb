Partial Class frmpaperconf
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmpaperconf))
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.panelexamconf = New System.Windows.Forms.Panel()
        Me.txtmintime = New System.Windows.Forms.TextBox()
        Me.lblmintime = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkvideocasting = New System.Windows.Forms.CheckBox()
        Me.chkimagecasting = New System.Windows.Forms.CheckBox()
        Me.chkotp = New System.Windows.Forms.CheckBox()
        Me.chkgeoloc = New System.Windows.Forms.CheckBox()
        Me.txtinstructions = New System.Windows.Forms.TextBox()
        Me.txtpasspercentage = New System.Windows.Forms.TextBox()
        Me.lblinstructions = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtclasstitle = New System.Windows.Forms.TextBox()
        Me.txtmaxscore = New System.Windows.Forms.TextBox()
        Me.lblnumofsec = New System.Windows.Forms.Label()
        Me.txtmaxtime = New System.Windows.Forms.TextBox()
        Me.txtnoofsections = New System.Windows.Forms.TextBox()
        Me.lblsubname = New System.Windows.Forms.Label()
        Me.lblmaxtime = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblmaxscore = New System.Windows.Forms.Label()
        Me.txtexamtitle = New System.Windows.Forms.TextBox()
        Me.lblpassperc = New System.Windows.Forms.Label()
        Me.txtsubjectname = New System.Windows.Forms.TextBox()
        Me.lblclasstitle = New System.Windows.Forms.Label()
        Me.lblgrdtitle = New System.Windows.Forms.Label()
        Me.dgqus = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblsecconf = New System.Windows.Forms.Label()
        Me.cbonumofsections = New System.Windows.Forms.ComboBox()
        Me.butshowdef = New System.Windows.Forms.Button()
        Me.panelnoofsec = New System.Windows.Forms.Panel()
        Me.lblnumsections = New System.Windows.Forms.Label()
        Me.butsavequs = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgqusselected = New System.Windows.Forms.DataGridView()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panelselques = New System.Windows.Forms.Panel()
        Me.panelsecdet = New System.Windows.Forms.Panel()
        Me.panelsectitle = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butupdateandclose = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelexamconf.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgqus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelnoofsec.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgqusselected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelselques.SuspendLayout()
        Me.panelsecdet.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblcurserver
        '
        Me.lblcurserver.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(863, 0)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(130, 21)
        Me.lblcurserver.TabIndex = 58
        Me.lblcurserver.Text = "Currently using:"
        '
        'lbltemptext
        '
        Me.lbltemptext.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(3, 0)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(271, 28)
        Me.lbltemptext.TabIndex = 57
        Me.lbltemptext.Text = "Exam Paper Configuration"
        '
        'panelexamconf
        '
        Me.panelexamconf.BackColor = System.Drawing.Color.GhostWhite
        Me.panelexamconf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelexamconf.Controls.Add(Me.txtmintime)
        Me.panelexamconf.Controls.Add(Me.lblmintime)
        Me.panelexamconf.Controls.Add(Me.GroupBox1)
        Me.panelexamconf.Controls.Add(Me.txtinstructions)
        Me.panelexamconf.Controls.Add(Me.txtpasspercentage)
        Me.panelexamconf.Controls.Add(Me.lblinstructions)
        Me.panelexamconf.Controls.Add(Me.Label1)
        Me.panelexamconf.Controls.Add(Me.txtclasstitle)
        Me.panelexamconf.Controls.Add(Me.txtmaxscore)
        Me.panelexamconf.Controls.Add(Me.lblnumofsec)
        Me.panelexamconf.Controls.Add(Me.txtmaxtime)
        Me.panelexamconf.Controls.Add(Me.txtnoofsections)
        Me.panelexamconf.Controls.Add(Me.lblsubname)
        Me.panelexamconf.Controls.Add(Me.lblmaxtime)
        Me.panelexamconf.Controls.Add(Me.Label2)
        Me.panelexamconf.Controls.Add(Me.lblmaxscore)
        Me.panelexamconf.Controls.Add(Me.txtexamtitle)
        Me.panelexamconf.Controls.Add(Me.lblpassperc)
        Me.panelexamconf.Controls.Add(Me.txtsubjectname)
        Me.panelexamconf.Controls.Add(Me.lblclasstitle)
        Me.panelexamconf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelexamconf.Location = New System.Drawing.Point(3, 31)
        Me.panelexamconf.Name = "panelexamconf"
        Me.panelexamconf.Size = New System.Drawing.Size(312, 537)
        Me.panelexamconf.TabIndex = 56
        '
        'txtmintime
        '
        Me.txtmintime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmintime.Location = New System.Drawing.Point(118, 247)
        Me.txtmintime.Name = "txtmintime"
        Me.txtmintime.Size = New System.Drawing.Size(180, 27)
        Me.txtmintime.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.txtmintime, "Allows to set minimum time for the exam," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "so that  candidate wont be able " &
        "to exit from" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the Exam before this time.")
        '
        'lblmintime
        '
        Me.lblmintime.AutoSize = True
        Me.lblmintime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmintime.Location = New System.Drawing.Point(17, 250)
        Me.lblmintime.Name = "lblmintime"
        Me.lblmintime.Size = New System.Drawing.Size(74, 20)
        Me.lblmintime.TabIndex = 24
        Me.lblmintime.Text = "Min Time:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBox1.Controls.Add(Me.chkvideocasting)
        Me.GroupBox1.Controls.Add(Me.chkimagecasting)
        Me.GroupBox1.Controls.Add(Me.chkotp)
        Me.GroupBox1.Controls.Add(Me.chkgeoloc)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 418)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(290, 114)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Optional Configuration"
        '
        'chkvideocasting
        '
        Me.chkvideocasting.AutoSize = True
        Me.chkvideocasting.Location = New System.Drawing.Point(143, 80)
        Me.chkvideocasting.Name = "chkvideocasting"
        Me.chkvideocasting.Size = New System.Drawing.Size(144, 24)
        Me.chkvideocasting.TabIndex = 3
        Me.chkvideocasting.Text = "Screen Recording"
        Me.ToolTip1.SetToolTip(Me.chkvideocasting, "Option allows to take screenshots of the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "students' entire desktop while they" &
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "are within the exam.")
        Me.chkvideocasting.UseVisualStyleBackColor = True
        '
        'chkimagecasting
        '
        Me.chkimagecasting.AutoSize = True
        Me.chkimagecasting.Location = New System.Drawing.Point(17, 80)
        Me.chkimagecasting.Name = "chkimagecasting"
        Me.chkimagecasting.Size = New System.Drawing.Size(121, 24)
        Me.chkimagecasting.TabIndex = 2
        Me.chkimagecasting.Text = "Image casting"
        Me.ToolTip1.SetToolTip(Me.chkimagecasting, "Snap-shot of the candidate is taken while taking exam" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "send to admin for monitoring " &
        "candidate, when this option" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is selected." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.chkimagecasting.UseVisualStyleBackColor = True
        '
        'chkotp
        '
        Me.chkotp.AutoSize = True
        Me.chkotp.Location = New System.Drawing.Point(17, 54)
        Me.chkotp.Name = "chkotp"
        Me.chkotp.Size = New System.Drawing.Size(137, 24)
        Me.chkotp.TabIndex = 1
        Me.chkotp.Text = "OTP (uses email)"
        Me.ToolTip1.SetToolTip(Me.chkotp, "Verifies the candidate email by sending OTP," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "if this option is selected.")
        Me.chkotp.UseVisualStyleBackColor = True
        '
        'chkgeoloc
        '
        Me.chkgeoloc.AutoSize = True
        Me.chkgeoloc.Location = New System.Drawing.Point(17, 27)
        Me.chkgeoloc.Name = "chkgeoloc"
        Me.chkgeoloc.Size = New System.Drawing.Size(116, 24)
        Me.chkgeoloc.TabIndex = 0
        Me.chkgeoloc.Text = "Geo Location"
        Me.ToolTip1.SetToolTip(Me.chkgeoloc, "Allows to identify candidates geo location in terms" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of longitude and latitude and sen" &
        "d to server when" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this option is selected." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.chkgeoloc.UseVisualStyleBackColor = True
        '
        'txtinstructions
        '
        Me.txtinstructions.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtinstructions.Location = New System.Drawing.Point(118, 280)
        Me.txtinstructions.Multiline = True
        Me.txtinstructions.Name = "txtinstructions"
        Me.txtinstructions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtinstructions.Size = New System.Drawing.Size(180, 132)
        Me.txtinstructions.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtinstructions, "Use this to enter any instructions" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to be followed while answering the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "question.")
        '
        'txtpasspercentage
        '
        Me.txtpasspercentage.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpasspercentage.Location = New System.Drawing.Point(118, 173)
        Me.txtpasspercentage.Name = "txtpasspercentage"
        Me.txtpasspercentage.Size = New System.Drawing.Size(180, 27)
        Me.txtpasspercentage.TabIndex = 6
        '
        'lblinstructions
        '
        Me.lblinstructions.AutoSize = True
        Me.lblinstructions.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinstructions.Location = New System.Drawing.Point(17, 283)
        Me.lblinstructions.Name = "lblinstructions"
        Me.lblinstructions.Size = New System.Drawing.Size(87, 20)
        Me.lblinstructions.TabIndex = 12
        Me.lblinstructions.Text = "Instructions:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 21)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Exam Configuration"
        '
        'txtclasstitle
        '
        Me.txtclasstitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtclasstitle.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtclasstitle.Location = New System.Drawing.Point(118, 71)
        Me.txtclasstitle.Name = "txtclasstitle"
        Me.txtclasstitle.Size = New System.Drawing.Size(180, 27)
        Me.txtclasstitle.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtclasstitle, "Use this option to enter" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the name of the class.")
        '
        'txtmaxscore
        '
        Me.txtmaxscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmaxscore.Location = New System.Drawing.Point(118, 140)
        Me.txtmaxscore.Name = "txtmaxscore"
        Me.txtmaxscore.Size = New System.Drawing.Size(180, 27)
        Me.txtmaxscore.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtmaxscore, "Allows to set Maximum" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "score for the exam")
        '
        'lblnumofsec
        '
        Me.lblnumofsec.AutoSize = True
        Me.lblnumofsec.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnumofsec.Location = New System.Drawing.Point(343, 48)
        Me.lblnumofsec.Name = "lblnumofsec"
        Me.lblnumofsec.Size = New System.Drawing.Size(96, 17)
        Me.lblnumofsec.TabIndex = 1
        Me.lblnumofsec.Text = "No. of sections:"
        '
        'txtmaxtime
        '
        Me.txtmaxtime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmaxtime.Location = New System.Drawing.Point(118, 209)
        Me.txtmaxtime.Name = "txtmaxtime"
        Me.txtmaxtime.Size = New System.Drawing.Size(180, 27)
        Me.txtmaxtime.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtmaxtime, "Allows to set Maximum" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "time for the exam." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'txtnoofsections
        '
        Me.txtnoofsections.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnoofsections.Location = New System.Drawing.Point(445, 45)
        Me.txtnoofsections.Name = "txtnoofsections"
        Me.txtnoofsections.Size = New System.Drawing.Size(180, 27)
        Me.txtnoofsections.TabIndex = 26
        '
        'lblsubname
        '
        Me.lblsubname.AutoSize = True
        Me.lblsubname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubname.Location = New System.Drawing.Point(9, 105)
        Me.lblsubname.Name = "lblsubname"
        Me.lblsubname.Size = New System.Drawing.Size(61, 20)
        Me.lblsubname.TabIndex = 0
        Me.lblsubname.Text = "Subject:"
        '
        'lblmaxtime
        '
        Me.lblmaxtime.AutoSize = True
        Me.lblmaxtime.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxtime.Location = New System.Drawing.Point(17, 212)
        Me.lblmaxtime.Name = "lblmaxtime"
        Me.lblmaxtime.Size = New System.Drawing.Size(74, 20)
        Me.lblmaxtime.TabIndex = 4
        Me.lblmaxtime.Text = "Max time:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 20)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Exam Title:"
        '
        'lblmaxscore
        '
        Me.lblmaxscore.AutoSize = True
        Me.lblmaxscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxscore.Location = New System.Drawing.Point(8, 140)
        Me.lblmaxscore.Name = "lblmaxscore"
        Me.lblmaxscore.Size = New System.Drawing.Size(83, 20)
        Me.lblmaxscore.TabIndex = 5
        Me.lblmaxscore.Text = "Max marks:"
        '
        'txtexamtitle
        '
        Me.txtexamtitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtexamtitle.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexamtitle.Location = New System.Drawing.Point(118, 41)
        Me.txtexamtitle.Name = "txtexamtitle"
        Me.txtexamtitle.Size = New System.Drawing.Size(180, 27)
        Me.txtexamtitle.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtexamtitle, "Click here to add" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Title for the Exam")
        '
        'lblpassperc
        '
        Me.lblpassperc.AutoSize = True
        Me.lblpassperc.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpassperc.Location = New System.Drawing.Point(2, 175)
        Me.lblpassperc.Name = "lblpassperc"
        Me.lblpassperc.Size = New System.Drawing.Size(115, 20)
        Me.lblpassperc.TabIndex = 3
        Me.lblpassperc.Text = "Pass percentage"
        '
        'txtsubjectname
        '
        Me.txtsubjectname.BackColor = System.Drawing.SystemColors.Window
        Me.txtsubjectname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsubjectname.Location = New System.Drawing.Point(118, 102)
        Me.txtsubjectname.Name = "txtsubjectname"
        Me.txtsubjectname.Size = New System.Drawing.Size(180, 27)
        Me.txtsubjectname.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtsubjectname, "Use this option to enter" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Subject name")
        '
        'lblclasstitle
        '
        Me.lblclasstitle.AutoSize = True
        Me.lblclasstitle.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblclasstitle.Location = New System.Drawing.Point(9, 75)
        Me.lblclasstitle.Name = "lblclasstitle"
        Me.lblclasstitle.Size = New System.Drawing.Size(78, 20)
        Me.lblclasstitle.TabIndex = 7
        Me.lblclasstitle.Text = "Class Title:"
        '
        'lblgrdtitle
        '
        Me.lblgrdtitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblgrdtitle.AutoSize = True
        Me.lblgrdtitle.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgrdtitle.Location = New System.Drawing.Point(3, 194)
        Me.lblgrdtitle.Name = "lblgrdtitle"
        Me.lblgrdtitle.Size = New System.Drawing.Size(53, 20)
        Me.lblgrdtitle.TabIndex = 9
        Me.lblgrdtitle.Text = "Label3"
        '
        'dgqus
        '
        Me.dgqus.AllowUserToAddRows = False
        Me.dgqus.AllowUserToDeleteRows = False
        Me.dgqus.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgqus.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgqus.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgqus.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgqus.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgqus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgqus.Location = New System.Drawing.Point(3, 217)
        Me.dgqus.Name = "dgqus"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgqus.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgqus.Size = New System.Drawing.Size(666, 147)
        Me.dgqus.TabIndex = 9
        '
        'Column1
        '
        Me.Column1.HeaderText = "QID"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "Question"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 400
        '
        'Column3
        '
        Me.Column3.HeaderText = "Select"
        Me.Column3.Name = "Column3"
        '
        'lblsecconf
        '
        Me.lblsecconf.AutoSize = True
        Me.lblsecconf.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsecconf.Location = New System.Drawing.Point(5, 0)
        Me.lblsecconf.Name = "lblsecconf"
        Me.lblsecconf.Size = New System.Drawing.Size(173, 20)
        Me.lblsecconf.TabIndex = 2
        Me.lblsecconf.Text = "Question Configuration"
        '
        'cbonumofsections
        '
        Me.cbonumofsections.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbonumofsections.FormattingEnabled = True
        Me.cbonumofsections.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbonumofsections.Location = New System.Drawing.Point(120, 27)
        Me.cbonumofsections.Name = "cbonumofsections"
        Me.cbonumofsections.Size = New System.Drawing.Size(166, 28)
        Me.cbonumofsections.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cbonumofsections, "Use this option to enter " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "no. of sections in the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "exam paper")
        '
        'butshowdef
        '
        Me.butshowdef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butshowdef.BackColor = System.Drawing.SystemColors.Control
        Me.butshowdef.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butshowdef.Location = New System.Drawing.Point(599, 9)
        Me.butshowdef.Name = "butshowdef"
        Me.butshowdef.Size = New System.Drawing.Size(123, 27)
        Me.butshowdef.TabIndex = 11
        Me.butshowdef.Text = "Show Default"
        Me.butshowdef.UseVisualStyleBackColor = False
        '
        'panelnoofsec
        '
        Me.panelnoofsec.AutoScroll = True
        Me.panelnoofsec.BackColor = System.Drawing.Color.GhostWhite
        Me.panelnoofsec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelnoofsec.Controls.Add(Me.lblsecconf)
        Me.panelnoofsec.Controls.Add(Me.lblnumsections)
        Me.panelnoofsec.Controls.Add(Me.cbonumofsections)
        Me.panelnoofsec.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelnoofsec.Location = New System.Drawing.Point(3, 3)
        Me.panelnoofsec.Name = "panelnoofsec"
        Me.panelnoofsec.Size = New System.Drawing.Size(666, 58)
        Me.panelnoofsec.TabIndex = 59
        '
        'lblnumsections
        '
        Me.lblnumsections.AutoSize = True
        Me.lblnumsections.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnumsections.Location = New System.Drawing.Point(4, 31)
        Me.lblnumsections.Name = "lblnumsections"
        Me.lblnumsections.Size = New System.Drawing.Size(110, 20)
        Me.lblnumsections.TabIndex = 3
        Me.lblnumsections.Text = "No. of sections:"
        '
        'butsavequs
        '
        Me.butsavequs.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsavequs.Location = New System.Drawing.Point(3, -2)
        Me.butsavequs.Name = "butsavequs"
        Me.butsavequs.Size = New System.Drawing.Size(175, 32)
        Me.butsavequs.TabIndex = 10
        Me.butsavequs.Text = "Save section question"
        Me.ToolTip1.SetToolTip(Me.butsavequs, "Use this option to save the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "question configured for" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ea" &
        "ch section.")
        Me.butsavequs.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 318.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.panelexamconf, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblcurserver, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbltemptext, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(996, 621)
        Me.TableLayoutPanel1.TabIndex = 60
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.GhostWhite
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.panelnoofsec, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.dgqusselected, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.panelselques, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblgrdtitle, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.panelsecdet, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.dgqus, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(321, 31)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 153.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 131.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(672, 537)
        Me.TableLayoutPanel2.TabIndex = 61
        '
        'dgqusselected
        '
        Me.dgqusselected.AllowUserToAddRows = False
        Me.dgqusselected.AllowUserToDeleteRows = False
        Me.dgqusselected.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgqusselected.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgqusselected.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgqusselected.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column4, Me.Column5})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgqusselected.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgqusselected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgqusselected.Location = New System.Drawing.Point(3, 409)
        Me.dgqusselected.Name = "dgqusselected"
        Me.dgqusselected.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgqusselected.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgqusselected.Size = New System.Drawing.Size(666, 125)
        Me.dgqusselected.TabIndex = 11
        '
        'Column4
        '
        Me.Column4.HeaderText = "QID"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.HeaderText = "Selected Question"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 500
        '
        'panelselques
        '
        Me.panelselques.BackColor = System.Drawing.Color.GhostWhite
        Me.panelselques.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelselques.Controls.Add(Me.butsavequs)
        Me.panelselques.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelselques.Location = New System.Drawing.Point(3, 370)
        Me.panelselques.Name = "panelselques"
        Me.panelselques.Size = New System.Drawing.Size(666, 33)
        Me.panelselques.TabIndex = 9
        '
        'panelsecdet
        '
        Me.panelsecdet.AutoSize = True
        Me.panelsecdet.BackColor = System.Drawing.Color.GhostWhite
        Me.panelsecdet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelsecdet.Controls.Add(Me.panelsectitle)
        Me.panelsecdet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelsecdet.Location = New System.Drawing.Point(3, 67)
        Me.panelsecdet.Name = "panelsecdet"
        Me.panelsecdet.Size = New System.Drawing.Size(666, 119)
        Me.panelsecdet.TabIndex = 60
        '
        'panelsectitle
        '
        Me.panelsectitle.ColumnCount = 7
        Me.panelsectitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.60881!))
        Me.panelsectitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.39118!))
        Me.panelsectitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 141.0!))
        Me.panelsectitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 138.0!))
        Me.panelsectitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.panelsectitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 66.0!))
        Me.panelsectitle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.panelsectitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelsectitle.Location = New System.Drawing.Point(0, 0)
        Me.panelsectitle.Name = "panelsectitle"
        Me.panelsectitle.RowCount = 2
        Me.panelsectitle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.panelsectitle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.panelsectitle.Size = New System.Drawing.Size(664, 117)
        Me.panelsectitle.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.butclose)
        Me.Panel1.Controls.Add(Me.butupdateandclose)
        Me.Panel1.Controls.Add(Me.butshowdef)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 574)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(990, 44)
        Me.Panel1.TabIndex = 62
        '
        'butclose
        '
        Me.butclose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(859, 9)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(123, 27)
        Me.butclose.TabIndex = 13
        Me.butclose.Text = "Cancel"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'butupdateandclose
        '
        Me.butupdateandclose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butupdateandclose.BackColor = System.Drawing.SystemColors.Control
        Me.butupdateandclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butupdateandclose.Location = New System.Drawing.Point(730, 9)
        Me.butupdateandclose.Name = "butupdateandclose"
        Me.butupdateandclose.Size = New System.Drawing.Size(123, 27)
        Me.butupdateandclose.TabIndex = 12
        Me.butupdateandclose.Text = "Update && Close"
        Me.butupdateandclose.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'frmpaperconf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(996, 621)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmpaperconf"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exam Paper Configuration"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.panelexamconf.ResumeLayout(False)
        Me.panelexamconf.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgqus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelnoofsec.ResumeLayout(False)
        Me.panelnoofsec.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.dgqusselected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelselques.ResumeLayout(False)
        Me.panelsecdet.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

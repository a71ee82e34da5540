Partial Class frmauthoraddeditques
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmauthoraddeditques))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnurestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExamOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddeditques = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexprtexam = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexportpdf = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucorrectppeexam = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExamModuleOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucreatetestmod = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuedittestmod = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddgroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditgroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexamtogroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.SectionOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddsec = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditsec = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtherOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddsubgroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditsubgroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuviewcandlog = New System.Windows.Forms.ToolStripMenuItem()
        Me.CandidateOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddcandidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditcandidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuimportcandidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucreatecontent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexportcontent = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuflowchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudisclaimer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuviewhelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucheckhistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucheckforupdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuabout = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.butaddnotes = New System.Windows.Forms.Button()
        Me.butexportcontent = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.butcanddetails = New System.Windows.Forms.Button()
        Me.buteditcanddetails = New System.Windows.Forms.Button()
        Me.butimportcandidate = New System.Windows.Forms.Button()
        Me.butbackup = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lblviewlog = New System.Windows.Forms.LinkLabel()
        Me.buteditsubgroup = New System.Windows.Forms.Button()
        Me.butaddsubgroup = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.butaddsection = New System.Windows.Forms.Button()
        Me.buteditsec = New System.Windows.Forms.Button()
        Me.butcandidatelog = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.butaddgroup = New System.Windows.Forms.Button()
        Me.buteditgroup = New System.Windows.Forms.Button()
        Me.butlinkcandtogroup = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.butexportpdf = New System.Windows.Forms.Button()
        Me.butcorrectPPEExam = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.butcreatetestmod = New System.Windows.Forms.Button()
        Me.buteditdeltestmod = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.buteditexam = New System.Windows.Forms.Button()
        Me.butexport = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.lblcandexcelfile = New System.Windows.Forms.LinkLabel()
        Me.butrestore = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ExamOptionsToolStripMenuItem, Me.ExamModuleOptionsToolStripMenuItem, Me.GroupOptionsToolStripMenuItem, Me.SectionOptionsToolStripMenuItem, Me.OtherOptionsToolStripMenuItem, Me.CandidateOptionsToolStripMenuItem, Me.ContentOptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1083, 28)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnubackup, Me.mnurestore, Me.mnuexit})
        Me.FileToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(44, 24)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'mnubackup
        '
        Me.mnubackup.Name = "mnubackup"
        Me.mnubackup.Size = New System.Drawing.Size(128, 24)
        Me.mnubackup.Text = "Backup"
        '
        'mnurestore
        '
        Me.mnurestore.Name = "mnurestore"
        Me.mnurestore.Size = New System.Drawing.Size(128, 24)
        Me.mnurestore.Text = "Restore"
        '
        'mnuexit
        '
        Me.mnuexit.Name = "mnuexit"
        Me.mnuexit.Size = New System.Drawing.Size(128, 24)
        Me.mnuexit.Text = "Close"
        '
        'ExamOptionsToolStripMenuItem
        '
        Me.ExamOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddeditques, Me.mnuexprtexam, Me.mnuexportpdf, Me.mnucorrectppeexam})
        Me.ExamOptionsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExamOptionsToolStripMenuItem.Name = "ExamOptionsToolStripMenuItem"
        Me.ExamOptionsToolStripMenuItem.Size = New System.Drawing.Size(139, 24)
        Me.ExamOptionsToolStripMenuItem.Text = "Exam-QB Options"
        '
        'mnuaddeditques
        '
        Me.mnuaddeditques.Name = "mnuaddeditques"
        Me.mnuaddeditques.Size = New System.Drawing.Size(219, 24)
        Me.mnuaddeditques.Text = "Add/Edit Questions"
        '
        'mnuexprtexam
        '
        Me.mnuexprtexam.Name = "mnuexprtexam"
        Me.mnuexprtexam.Size = New System.Drawing.Size(219, 24)
        Me.mnuexprtexam.Text = "Export Exam-QB/Test"
        '
        'mnuexportpdf
        '
        Me.mnuexportpdf.Name = "mnuexportpdf"
        Me.mnuexportpdf.Size = New System.Drawing.Size(219, 24)
        Me.mnuexportpdf.Text = "Export to PDF"
        '
        'mnucorrectppeexam
        '
        Me.mnucorrectppeexam.Name = "mnucorrectppeexam"
        Me.mnucorrectppeexam.Size = New System.Drawing.Size(219, 24)
        Me.mnucorrectppeexam.Text = "Correct PPE Exam"
        '
        'ExamModuleOptionsToolStripMenuItem
        '
        Me.ExamModuleOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucreatetestmod, Me.mnuedittestmod})
        Me.ExamModuleOptionsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExamModuleOptionsToolStripMenuItem.Name = "ExamModuleOptionsToolStripMenuItem"
        Me.ExamModuleOptionsToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.ExamModuleOptionsToolStripMenuItem.Text = "Exam Module Options"
        '
        'mnucreatetestmod
        '
        Me.mnucreatetestmod.Name = "mnucreatetestmod"
        Me.mnucreatetestmod.Size = New System.Drawing.Size(219, 24)
        Me.mnucreatetestmod.Text = "Create Test Mod"
        '
        'mnuedittestmod
        '
        Me.mnuedittestmod.Name = "mnuedittestmod"
        Me.mnuedittestmod.Size = New System.Drawing.Size(219, 24)
        Me.mnuedittestmod.Text = "Edit/Delete Test Mod"
        '
        'GroupOptionsToolStripMenuItem
        '
        Me.GroupOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddgroup, Me.mnueditgroup, Me.mnuexamtogroup})
        Me.GroupOptionsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupOptionsToolStripMenuItem.Name = "GroupOptionsToolStripMenuItem"
        Me.GroupOptionsToolStripMenuItem.Size = New System.Drawing.Size(110, 24)
        Me.GroupOptionsToolStripMenuItem.Text = "Class Options"
        '
        'mnuaddgroup
        '
        Me.mnuaddgroup.Name = "mnuaddgroup"
        Me.mnuaddgroup.Size = New System.Drawing.Size(216, 24)
        Me.mnuaddgroup.Text = "Add Class"
        '
        'mnueditgroup
        '
        Me.mnueditgroup.Name = "mnueditgroup"
        Me.mnueditgroup.Size = New System.Drawing.Size(216, 24)
        Me.mnueditgroup.Text = "Edit/Delete Class"
        '
        'mnuexamtogroup
        '
        Me.mnuexamtogroup.Name = "mnuexamtogroup"
        Me.mnuexamtogroup.Size = New System.Drawing.Size(216, 24)
        Me.mnuexamtogroup.Text = "Assign Exam to Class"
        '
        'SectionOptionsToolStripMenuItem
        '
        Me.SectionOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddsec, Me.mnueditsec})
        Me.SectionOptionsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SectionOptionsToolStripMenuItem.Name = "SectionOptionsToolStripMenuItem"
        Me.SectionOptionsToolStripMenuItem.Size = New System.Drawing.Size(126, 24)
        Me.SectionOptionsToolStripMenuItem.Text = "Section Options"
        '
        'mnuaddsec
        '
        Me.mnuaddsec.Name = "mnuaddsec"
        Me.mnuaddsec.Size = New System.Drawing.Size(207, 24)
        Me.mnuaddsec.Text = "Add Section"
        '
        'mnueditsec
        '
        Me.mnueditsec.Name = "mnueditsec"
        Me.mnueditsec.Size = New System.Drawing.Size(207, 24)
        Me.mnueditsec.Text = "Edit/Delete Section"
        '
        'OtherOptionsToolStripMenuItem
        '
        Me.OtherOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddsubgroup, Me.mnueditsubgroup, Me.mnuviewcandlog})
        Me.OtherOptionsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OtherOptionsToolStripMenuItem.Name = "OtherOptionsToolStripMenuItem"
        Me.OtherOptionsToolStripMenuItem.Size = New System.Drawing.Size(118, 24)
        Me.OtherOptionsToolStripMenuItem.Text = "Group Options"
        '
        'mnuaddsubgroup
        '
        Me.mnuaddsubgroup.Name = "mnuaddsubgroup"
        Me.mnuaddsubgroup.Size = New System.Drawing.Size(199, 24)
        Me.mnuaddsubgroup.Text = "Add Group"
        '
        'mnueditsubgroup
        '
        Me.mnueditsubgroup.Name = "mnueditsubgroup"
        Me.mnueditsubgroup.Size = New System.Drawing.Size(199, 24)
        Me.mnueditsubgroup.Text = "Edit/Delete Group"
        '
        'mnuviewcandlog
        '
        Me.mnuviewcandlog.Name = "mnuviewcandlog"
        Me.mnuviewcandlog.Size = New System.Drawing.Size(199, 24)
        Me.mnuviewcandlog.Text = "View Log"
        '
        'CandidateOptionsToolStripMenuItem
        '
        Me.CandidateOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddcandidate, Me.mnueditcandidate, Me.mnuimportcandidate})
        Me.CandidateOptionsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CandidateOptionsToolStripMenuItem.Name = "CandidateOptionsToolStripMenuItem"
        Me.CandidateOptionsToolStripMenuItem.Size = New System.Drawing.Size(145, 24)
        Me.CandidateOptionsToolStripMenuItem.Text = "Candidate Options"
        '
        'mnuaddcandidate
        '
        Me.mnuaddcandidate.Name = "mnuaddcandidate"
        Me.mnuaddcandidate.Size = New System.Drawing.Size(226, 24)
        Me.mnuaddcandidate.Text = "Add Candidate "
        '
        'mnueditcandidate
        '
        Me.mnueditcandidate.Name = "mnueditcandidate"
        Me.mnueditcandidate.Size = New System.Drawing.Size(226, 24)
        Me.mnueditcandidate.Text = "Edit/Delete Candidate"
        '
        'mnuimportcandidate
        '
        Me.mnuimportcandidate.Name = "mnuimportcandidate"
        Me.mnuimportcandidate.Size = New System.Drawing.Size(226, 24)
        Me.mnuimportcandidate.Text = "Import Candidate"
        '
        'ContentOptionsToolStripMenuItem
        '
        Me.ContentOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucreatecontent, Me.mnuexportcontent})
        Me.ContentOptionsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContentOptionsToolStripMenuItem.Name = "ContentOptionsToolStripMenuItem"
        Me.ContentOptionsToolStripMenuItem.Size = New System.Drawing.Size(178, 24)
        Me.ContentOptionsToolStripMenuItem.Text = "Content Engine Options"
        '
        'mnucreatecontent
        '
        Me.mnucreatecontent.Name = "mnucreatecontent"
        Me.mnucreatecontent.Size = New System.Drawing.Size(177, 24)
        Me.mnucreatecontent.Text = "Create Content"
        '
        'mnuexportcontent
        '
        Me.mnuexportcontent.Name = "mnuexportcontent"
        Me.mnuexportcontent.Size = New System.Drawing.Size(177, 24)
        Me.mnuexportcontent.Text = "Export Content"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuflowchart, Me.mnudisclaimer, Me.mnuviewhelp, Me.mnucheckhistory, Me.mnucheckforupdate, Me.mnuabout})
        Me.HelpToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'mnuflowchart
        '
        Me.mnuflowchart.Name = "mnuflowchart"
        Me.mnuflowchart.Size = New System.Drawing.Size(199, 24)
        Me.mnuflowchart.Text = "Flow Chart"
        '
        'mnudisclaimer
        '
        Me.mnudisclaimer.Name = "mnudisclaimer"
        Me.mnudisclaimer.Size = New System.Drawing.Size(199, 24)
        Me.mnudisclaimer.Text = "Disclaimer"
        '
        'mnuviewhelp
        '
        Me.mnuviewhelp.Name = "mnuviewhelp"
        Me.mnuviewhelp.Size = New System.Drawing.Size(199, 24)
        Me.mnuviewhelp.Text = "View Help"
        '
        'mnucheckhistory
        '
        Me.mnucheckhistory.Name = "mnucheckhistory"
        Me.mnucheckhistory.Size = New System.Drawing.Size(199, 24)
        Me.mnucheckhistory.Text = "Check History"
        '
        'mnucheckforupdate
        '
        Me.mnucheckforupdate.Name = "mnucheckforupdate"
        Me.mnucheckforupdate.Size = New System.Drawing.Size(199, 24)
        Me.mnucheckforupdate.Text = "Check for Updates"
        '
        'mnuabout
        '
        Me.mnuabout.Name = "mnuabout"
        Me.mnuabout.Size = New System.Drawing.Size(199, 24)
        Me.mnuabout.Text = "About"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1083, 617)
        Me.TableLayoutPanel1.TabIndex = 23
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1077, 104)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 600.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 140)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1077, 441)
        Me.TableLayoutPanel2.TabIndex = 19
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.WebBrowser1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(603, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(471, 435)
        Me.Panel3.TabIndex = 0
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(469, 433)
        Me.WebBrowser1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(594, 435)
        Me.Panel1.TabIndex = 1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 199.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 199.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 199.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox8, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox7, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.butbackup, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox6, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox5, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox4, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox3, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox2, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel5, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.butrestore, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.butcancel, 2, 3)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 103.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 141.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 143.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(592, 433)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.butaddnotes)
        Me.GroupBox8.Controls.Add(Me.butexportcontent)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox8.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(202, 247)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(193, 137)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Content Options"
        '
        'butaddnotes
        '
        Me.butaddnotes.BackColor = System.Drawing.SystemColors.Control
        Me.butaddnotes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddnotes.Location = New System.Drawing.Point(13, 27)
        Me.butaddnotes.Name = "butaddnotes"
        Me.butaddnotes.Size = New System.Drawing.Size(168, 28)
        Me.butaddnotes.TabIndex = 36
        Me.butaddnotes.Text = "Create Content"
        Me.ToolTip1.SetToolTip(Me.butaddnotes, "Use this option to add lessons" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for any topic.")
        Me.butaddnotes.UseVisualStyleBackColor = False
        '
        'butexportcontent
        '
        Me.butexportcontent.BackColor = System.Drawing.SystemColors.Control
        Me.butexportcontent.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexportcontent.Location = New System.Drawing.Point(13, 60)
        Me.butexportcontent.Name = "butexportcontent"
        Me.butexportcontent.Size = New System.Drawing.Size(168, 28)
        Me.butexportcontent.TabIndex = 35
        Me.butexportcontent.Text = "Export Content"
        Me.ToolTip1.SetToolTip(Me.butexportcontent, "Use this option to export content." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You can browse the" & _
        " destination folder." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Timestamp is appended to the file name.")
        Me.butexportcontent.UseVisualStyleBackColor = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.butcanddetails)
        Me.GroupBox7.Controls.Add(Me.buteditcanddetails)
        Me.GroupBox7.Controls.Add(Me.butimportcandidate)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox7.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(3, 247)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(193, 137)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Candidate Options"
        '
        'butcanddetails
        '
        Me.butcanddetails.BackColor = System.Drawing.SystemColors.Control
        Me.butcanddetails.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcanddetails.Location = New System.Drawing.Point(11, 26)
        Me.butcanddetails.Name = "butcanddetails"
        Me.butcanddetails.Size = New System.Drawing.Size(168, 28)
        Me.butcanddetails.TabIndex = 12
        Me.butcanddetails.Text = "Add Candidate"
        Me.ToolTip1.SetToolTip(Me.butcanddetails, "Use this option to create" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "candidate profiles.")
        Me.butcanddetails.UseVisualStyleBackColor = False
        '
        'buteditcanddetails
        '
        Me.buteditcanddetails.BackColor = System.Drawing.SystemColors.Control
        Me.buteditcanddetails.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditcanddetails.Location = New System.Drawing.Point(11, 59)
        Me.buteditcanddetails.Name = "buteditcanddetails"
        Me.buteditcanddetails.Size = New System.Drawing.Size(168, 28)
        Me.buteditcanddetails.TabIndex = 13
        Me.buteditcanddetails.Text = "Edit/Delete Candidate"
        Me.ToolTip1.SetToolTip(Me.buteditcanddetails, "Use this option to edit existing candidate" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "details (nam" & _
        "e ,groups assigned etc..)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or to delete a candidate.")
        Me.buteditcanddetails.UseVisualStyleBackColor = False
        '
        'butimportcandidate
        '
        Me.butimportcandidate.BackColor = System.Drawing.SystemColors.Control
        Me.butimportcandidate.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butimportcandidate.Location = New System.Drawing.Point(11, 92)
        Me.butimportcandidate.Name = "butimportcandidate"
        Me.butimportcandidate.Size = New System.Drawing.Size(168, 28)
        Me.butimportcandidate.TabIndex = 31
        Me.butimportcandidate.Text = "Import Candidate(s)"
        Me.ToolTip1.SetToolTip(Me.butimportcandidate, "Use this option to enter candidate" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "details in bulk by using" & _
        " a excel file.")
        Me.butimportcandidate.UseVisualStyleBackColor = False
        '
        'butbackup
        '
        Me.butbackup.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butbackup.BackColor = System.Drawing.SystemColors.Control
        Me.butbackup.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butbackup.Location = New System.Drawing.Point(15, 396)
        Me.butbackup.Name = "butbackup"
        Me.butbackup.Size = New System.Drawing.Size(168, 28)
        Me.butbackup.TabIndex = 33
        Me.butbackup.Text = "Backup"
        Me.ToolTip1.SetToolTip(Me.butbackup, "Use this option to take the backup of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "entire database (It includ" & _
        "es Question Banks," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Test Mods, Contents, Candidates, Autor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Options and Group Op" & _
        "tions data).")
        Me.butbackup.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblviewlog)
        Me.GroupBox6.Controls.Add(Me.buteditsubgroup)
        Me.GroupBox6.Controls.Add(Me.butaddsubgroup)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(401, 106)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(193, 135)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Group Options"
        '
        'lblviewlog
        '
        Me.lblviewlog.AutoSize = True
        Me.lblviewlog.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblviewlog.Location = New System.Drawing.Point(20, 101)
        Me.lblviewlog.Name = "lblviewlog"
        Me.lblviewlog.Size = New System.Drawing.Size(61, 17)
        Me.lblviewlog.TabIndex = 28
        Me.lblviewlog.TabStop = True
        Me.lblviewlog.Text = "View Log"
        '
        'buteditsubgroup
        '
        Me.buteditsubgroup.BackColor = System.Drawing.SystemColors.Control
        Me.buteditsubgroup.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditsubgroup.Location = New System.Drawing.Point(13, 63)
        Me.buteditsubgroup.Name = "buteditsubgroup"
        Me.buteditsubgroup.Size = New System.Drawing.Size(168, 28)
        Me.buteditsubgroup.TabIndex = 27
        Me.buteditsubgroup.Text = "Edit/Delete Group"
        Me.ToolTip1.SetToolTip(Me.buteditsubgroup, "Use this option to edit existing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "group details or delete a " & _
        "group")
        Me.buteditsubgroup.UseVisualStyleBackColor = False
        '
        'butaddsubgroup
        '
        Me.butaddsubgroup.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.butaddsubgroup.BackColor = System.Drawing.SystemColors.Control
        Me.butaddsubgroup.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddsubgroup.Location = New System.Drawing.Point(13, 30)
        Me.butaddsubgroup.Name = "butaddsubgroup"
        Me.butaddsubgroup.Size = New System.Drawing.Size(168, 28)
        Me.butaddsubgroup.TabIndex = 24
        Me.butaddsubgroup.Text = "Add Group"
        Me.ToolTip1.SetToolTip(Me.butaddsubgroup, "Use this option to create a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "new group for which" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y" & _
        "ou assign candidates at a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "later stage.")
        Me.butaddsubgroup.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.butaddsection)
        Me.GroupBox5.Controls.Add(Me.buteditsec)
        Me.GroupBox5.Controls.Add(Me.butcandidatelog)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(202, 106)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(193, 135)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Section Options"
        '
        'butaddsection
        '
        Me.butaddsection.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.butaddsection.BackColor = System.Drawing.SystemColors.Control
        Me.butaddsection.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddsection.Location = New System.Drawing.Point(15, 29)
        Me.butaddsection.Name = "butaddsection"
        Me.butaddsection.Size = New System.Drawing.Size(168, 28)
        Me.butaddsection.TabIndex = 26
        Me.butaddsection.Text = "Add Section"
        Me.ToolTip1.SetToolTip(Me.butaddsection, "Use this option to create a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "new section under class for" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "which you assign candidates" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a" & _
        "t a later stage.")
        Me.butaddsection.UseVisualStyleBackColor = False
        '
        'buteditsec
        '
        Me.buteditsec.BackColor = System.Drawing.SystemColors.Control
        Me.buteditsec.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditsec.Location = New System.Drawing.Point(13, 62)
        Me.buteditsec.Name = "buteditsec"
        Me.buteditsec.Size = New System.Drawing.Size(168, 28)
        Me.buteditsec.TabIndex = 25
        Me.buteditsec.Text = "Edit/Delete Section"
        Me.ToolTip1.SetToolTip(Me.buteditsec, "Use this option to edit section" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "details or delete section." & _
        "Please" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "note that if a group is removed," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "candidate records will still be a" & _
        "vailable.")
        Me.buteditsec.UseVisualStyleBackColor = False
        '
        'butcandidatelog
        '
        Me.butcandidatelog.BackColor = System.Drawing.SystemColors.Control
        Me.butcandidatelog.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcandidatelog.Location = New System.Drawing.Point(13, 96)
        Me.butcandidatelog.Name = "butcandidatelog"
        Me.butcandidatelog.Size = New System.Drawing.Size(168, 28)
        Me.butcandidatelog.TabIndex = 17
        Me.butcandidatelog.Text = "View Log"
        Me.ToolTip1.SetToolTip(Me.butcandidatelog, "Use this option to view" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a candidate log file")
        Me.butcandidatelog.UseVisualStyleBackColor = False
        Me.butcandidatelog.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.butaddgroup)
        Me.GroupBox4.Controls.Add(Me.buteditgroup)
        Me.GroupBox4.Controls.Add(Me.butlinkcandtogroup)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(3, 106)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(193, 135)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Class Options"
        '
        'butaddgroup
        '
        Me.butaddgroup.BackColor = System.Drawing.SystemColors.Control
        Me.butaddgroup.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddgroup.Location = New System.Drawing.Point(11, 29)
        Me.butaddgroup.Name = "butaddgroup"
        Me.butaddgroup.Size = New System.Drawing.Size(166, 27)
        Me.butaddgroup.TabIndex = 13
        Me.butaddgroup.Text = "Add Class"
        Me.ToolTip1.SetToolTip(Me.butaddgroup, "Use this option to create a new" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "class for which you assign" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "c" & _
        "andidates at a later stage.")
        Me.butaddgroup.UseVisualStyleBackColor = False
        '
        'buteditgroup
        '
        Me.buteditgroup.BackColor = System.Drawing.SystemColors.Control
        Me.buteditgroup.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditgroup.Location = New System.Drawing.Point(11, 62)
        Me.buteditgroup.Name = "buteditgroup"
        Me.buteditgroup.Size = New System.Drawing.Size(166, 27)
        Me.buteditgroup.TabIndex = 13
        Me.buteditgroup.Text = "Edit/Delete Class"
        Me.ToolTip1.SetToolTip(Me.buteditgroup, "Use this option to edit class details" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or delete class.Please note " & _
        "that if" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a class is removed, candidate records" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "will still be availabl" & _
        "e.")
        Me.buteditgroup.UseVisualStyleBackColor = False
        '
        'butlinkcandtogroup
        '
        Me.butlinkcandtogroup.BackColor = System.Drawing.SystemColors.Control
        Me.butlinkcandtogroup.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butlinkcandtogroup.Location = New System.Drawing.Point(11, 95)
        Me.butlinkcandtogroup.Name = "butlinkcandtogroup"
        Me.butlinkcandtogroup.Size = New System.Drawing.Size(168, 28)
        Me.butlinkcandtogroup.TabIndex = 15
        Me.butlinkcandtogroup.Text = "Assign Exam to Class"
        Me.ToolTip1.SetToolTip(Me.butlinkcandtogroup, "Use this option to assign" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the exam created to one or " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "m" & _
        "ore classes present")
        Me.butlinkcandtogroup.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.butexportpdf)
        Me.GroupBox3.Controls.Add(Me.butcorrectPPEExam)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(401, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(193, 97)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Other Options"
        '
        'butexportpdf
        '
        Me.butexportpdf.BackColor = System.Drawing.SystemColors.Control
        Me.butexportpdf.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexportpdf.Location = New System.Drawing.Point(13, 27)
        Me.butexportpdf.Name = "butexportpdf"
        Me.butexportpdf.Size = New System.Drawing.Size(168, 28)
        Me.butexportpdf.TabIndex = 17
        Me.butexportpdf.Text = "Export to PDF"
        Me.ToolTip1.SetToolTip(Me.butexportpdf, "Use this option to export " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the given Test Mod or the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ent" & _
        "ire QB to a PDF file.")
        Me.butexportpdf.UseVisualStyleBackColor = False
        '
        'butcorrectPPEExam
        '
        Me.butcorrectPPEExam.BackColor = System.Drawing.SystemColors.Control
        Me.butcorrectPPEExam.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcorrectPPEExam.Location = New System.Drawing.Point(13, 61)
        Me.butcorrectPPEExam.Name = "butcorrectPPEExam"
        Me.butcorrectPPEExam.Size = New System.Drawing.Size(168, 28)
        Me.butcorrectPPEExam.TabIndex = 28
        Me.butcorrectPPEExam.Text = "Correct PPE Exam"
        Me.ToolTip1.SetToolTip(Me.butcorrectPPEExam, "Use this option to export" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the given Test Mod or the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ent" & _
        "ire QB to a PDF file.")
        Me.butcorrectPPEExam.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.butcreatetestmod)
        Me.GroupBox2.Controls.Add(Me.buteditdeltestmod)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(202, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(193, 97)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Exam Module Options"
        '
        'butcreatetestmod
        '
        Me.butcreatetestmod.BackColor = System.Drawing.SystemColors.Control
        Me.butcreatetestmod.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcreatetestmod.Location = New System.Drawing.Point(13, 26)
        Me.butcreatetestmod.Name = "butcreatetestmod"
        Me.butcreatetestmod.Size = New System.Drawing.Size(168, 28)
        Me.butcreatetestmod.TabIndex = 28
        Me.butcreatetestmod.Text = "Create Test Mod"
        Me.ToolTip1.SetToolTip(Me.butcreatetestmod, "Use this option to create a test" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for the selected exam questio" & _
        "n" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "bank.")
        Me.butcreatetestmod.UseVisualStyleBackColor = False
        '
        'buteditdeltestmod
        '
        Me.buteditdeltestmod.BackColor = System.Drawing.SystemColors.Control
        Me.buteditdeltestmod.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditdeltestmod.Location = New System.Drawing.Point(13, 60)
        Me.buteditdeltestmod.Name = "buteditdeltestmod"
        Me.buteditdeltestmod.Size = New System.Drawing.Size(168, 28)
        Me.buteditdeltestmod.TabIndex = 29
        Me.buteditdeltestmod.Text = "Edit/Delete Test Mod"
        Me.ToolTip1.SetToolTip(Me.buteditdeltestmod, "Use this option to edit or" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "delete a selected test module." & _
        "")
        Me.buteditdeltestmod.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.buteditexam)
        Me.GroupBox1.Controls.Add(Me.butexport)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(193, 97)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Exam-QB Options"
        '
        'buteditexam
        '
        Me.buteditexam.BackColor = System.Drawing.SystemColors.Control
        Me.buteditexam.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditexam.Location = New System.Drawing.Point(11, 26)
        Me.buteditexam.Name = "buteditexam"
        Me.buteditexam.Size = New System.Drawing.Size(168, 28)
        Me.buteditexam.TabIndex = 1
        Me.buteditexam.Text = "Add/Edit Questions"
        Me.ToolTip1.SetToolTip(Me.buteditexam, "Use this option to edit/delete" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "questions for already created" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "exams.")
        Me.buteditexam.UseVisualStyleBackColor = False
        '
        'butexport
        '
        Me.butexport.BackColor = System.Drawing.SystemColors.Control
        Me.butexport.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexport.Location = New System.Drawing.Point(11, 60)
        Me.butexport.Name = "butexport"
        Me.butexport.Size = New System.Drawing.Size(168, 28)
        Me.butexport.TabIndex = 2
        Me.butexport.Text = "Export Exam-QB/Test"
        Me.ToolTip1.SetToolTip(Me.butexport, "Use this option to ""export"" the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "created Test Mod or the entire exam" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "QB to your computer" & _
        " (to any specific folder)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "which can later be ""imported"" and used in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "LAAS software - Exa" & _
        "m Engine.")
        Me.butexport.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.TextBox1)
        Me.Panel5.Controls.Add(Me.lblcandexcelfile)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(401, 247)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(193, 137)
        Me.Panel5.TabIndex = 8
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(14, 65)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(165, 27)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        Me.TextBox1.Visible = False
        '
        'lblcandexcelfile
        '
        Me.lblcandexcelfile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblcandexcelfile.AutoSize = True
        Me.lblcandexcelfile.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcandexcelfile.Location = New System.Drawing.Point(11, 12)
        Me.lblcandexcelfile.Name = "lblcandexcelfile"
        Me.lblcandexcelfile.Size = New System.Drawing.Size(177, 34)
        Me.lblcandexcelfile.TabIndex = 32
        Me.lblcandexcelfile.TabStop = True
        Me.lblcandexcelfile.Text = "Download Sample Candidate" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Excel File"
        Me.ToolTip1.SetToolTip(Me.lblcandexcelfile, "Use this option to download" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a sample candidate excel file." & _
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'butrestore
        '
        Me.butrestore.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butrestore.BackColor = System.Drawing.SystemColors.Control
        Me.butrestore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butrestore.Location = New System.Drawing.Point(214, 396)
        Me.butrestore.Name = "butrestore"
        Me.butrestore.Size = New System.Drawing.Size(168, 28)
        Me.butrestore.TabIndex = 34
        Me.butrestore.Text = "Restore"
        Me.ToolTip1.SetToolTip(Me.butrestore, "Use this option to restore from " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the previously saved backup.")
        Me.butrestore.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butcancel.BackColor = System.Drawing.Color.Red
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(413, 396)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(168, 28)
        Me.butcancel.TabIndex = 3
        Me.butcancel.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.butcancel, "Closes the application")
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.lblcurserver)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 113)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1077, 21)
        Me.Panel4.TabIndex = 20
        '
        'lblcurserver
        '
        Me.lblcurserver.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(790, -1)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 26
        Me.lblcurserver.Text = "Currently using:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 587)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1077, 27)
        Me.Panel2.TabIndex = 18
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(174, 0)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(197, 22)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Version 2.0.0"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(659, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(361, 20)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Copyright © 2023 Ellerix.com. All rights reserved    "
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'frmauthoraddeditques
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(1083, 645)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmauthoraddeditques"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LAAS - Author"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

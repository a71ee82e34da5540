<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmaddexam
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmaddexam))
        Me.butaddexam = New System.Windows.Forms.Button()
        Me.buteditexam = New System.Windows.Forms.Button()
        Me.butexport = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.buteditcanddetails = New System.Windows.Forms.Button()
        Me.buteditdeleteexam = New System.Windows.Forms.Button()
        Me.butcanddetails = New System.Windows.Forms.Button()
        Me.buteditgroup = New System.Windows.Forms.Button()
        Me.butlinkcandtogroup = New System.Windows.Forms.Button()
        Me.butaddgroup = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butimportexam = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuimportexam = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExamOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddnewexam = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditdeleteexam = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddeditques = New System.Windows.Forms.ToolStripMenuItem()
        Me.CandidateOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddcandidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditdeletecandidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuaddgroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditdelgroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuexamtogroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuflowchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudisclaimer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucontents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucheckhistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnucheckforupdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuabout = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'butaddexam
        '
        Me.butaddexam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butaddexam.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.SetColumnSpan(Me.butaddexam, 2)
        Me.butaddexam.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddexam.Location = New System.Drawing.Point(87, 26)
        Me.butaddexam.Name = "butaddexam"
        Me.butaddexam.Size = New System.Drawing.Size(161, 29)
        Me.butaddexam.TabIndex = 0
        Me.butaddexam.Text = "Add New Exam"
        Me.ToolTip1.SetToolTip(Me.butaddexam, "Click to create/add" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "new exam" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.butaddexam.UseVisualStyleBackColor = False
        '
        'buteditexam
        '
        Me.buteditexam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.buteditexam.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.SetColumnSpan(Me.buteditexam, 2)
        Me.buteditexam.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditexam.Location = New System.Drawing.Point(87, 101)
        Me.buteditexam.Name = "buteditexam"
        Me.buteditexam.Size = New System.Drawing.Size(161, 29)
        Me.buteditexam.TabIndex = 1
        Me.buteditexam.Text = "Add/Edit Questions"
        Me.ToolTip1.SetToolTip(Me.buteditexam, "Click to edit/add questions" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to question databa" & _
        "se for" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "selected exam")
        Me.buteditexam.UseVisualStyleBackColor = False
        '
        'butexport
        '
        Me.butexport.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.butexport.BackColor = System.Drawing.SystemColors.Control
        Me.butexport.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexport.Location = New System.Drawing.Point(176, 395)
        Me.butexport.Name = "butexport"
        Me.butexport.Size = New System.Drawing.Size(157, 27)
        Me.butexport.TabIndex = 2
        Me.butexport.Text = "Export Exam"
        Me.ToolTip1.SetToolTip(Me.butexport, "Click to Export the question" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "database to a" & _
        "ny known location")
        Me.butexport.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(339, 395)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(138, 27)
        Me.butcancel.TabIndex = 3
        Me.butcancel.Text = "Exit"
        Me.ToolTip1.SetToolTip(Me.butcancel, "Exits from application")
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'buteditcanddetails
        '
        Me.buteditcanddetails.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.buteditcanddetails.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.SetColumnSpan(Me.buteditcanddetails, 2)
        Me.buteditcanddetails.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditcanddetails.Location = New System.Drawing.Point(87, 211)
        Me.buteditcanddetails.Name = "buteditcanddetails"
        Me.buteditcanddetails.Size = New System.Drawing.Size(161, 29)
        Me.buteditcanddetails.TabIndex = 13
        Me.buteditcanddetails.Text = "Edit/Delete Candidate"
        Me.ToolTip1.SetToolTip(Me.buteditcanddetails, "Click to Edit/Remove" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "candidate details")
        Me.buteditcanddetails.UseVisualStyleBackColor = False
        '
        'buteditdeleteexam
        '
        Me.buteditdeleteexam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.buteditdeleteexam.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.SetColumnSpan(Me.buteditdeleteexam, 2)
        Me.buteditdeleteexam.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditdeleteexam.Location = New System.Drawing.Point(87, 63)
        Me.buteditdeleteexam.Name = "buteditdeleteexam"
        Me.buteditdeleteexam.Size = New System.Drawing.Size(161, 29)
        Me.buteditdeleteexam.TabIndex = 11
        Me.buteditdeleteexam.Text = "Edit/Delete Exam"
        Me.ToolTip1.SetToolTip(Me.buteditdeleteexam, "Click to edit/remove" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "existing exam")
        Me.buteditdeleteexam.UseVisualStyleBackColor = False
        '
        'butcanddetails
        '
        Me.butcanddetails.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butcanddetails.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.SetColumnSpan(Me.butcanddetails, 2)
        Me.butcanddetails.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcanddetails.Location = New System.Drawing.Point(87, 170)
        Me.butcanddetails.Name = "butcanddetails"
        Me.butcanddetails.Size = New System.Drawing.Size(161, 29)
        Me.butcanddetails.TabIndex = 12
        Me.butcanddetails.Text = "Add Candidate"
        Me.ToolTip1.SetToolTip(Me.butcanddetails, "Click to create student/candidate" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "details for th" & _
        "e exam")
        Me.butcanddetails.UseVisualStyleBackColor = False
        '
        'buteditgroup
        '
        Me.buteditgroup.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.buteditgroup.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.SetColumnSpan(Me.buteditgroup, 2)
        Me.buteditgroup.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditgroup.Location = New System.Drawing.Point(87, 320)
        Me.buteditgroup.Name = "buteditgroup"
        Me.buteditgroup.Size = New System.Drawing.Size(161, 29)
        Me.buteditgroup.TabIndex = 13
        Me.buteditgroup.Text = "Edit/Delete Group"
        Me.ToolTip1.SetToolTip(Me.buteditgroup, "Click to edit/remove" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the existing group")
        Me.buteditgroup.UseVisualStyleBackColor = False
        '
        'butlinkcandtogroup
        '
        Me.butlinkcandtogroup.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutPanel3.SetColumnSpan(Me.butlinkcandtogroup, 2)
        Me.butlinkcandtogroup.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butlinkcandtogroup.Location = New System.Drawing.Point(87, 358)
        Me.butlinkcandtogroup.Name = "butlinkcandtogroup"
        Me.butlinkcandtogroup.Size = New System.Drawing.Size(161, 29)
        Me.butlinkcandtogroup.TabIndex = 15
        Me.butlinkcandtogroup.Text = "Assign Exam to Group"
        Me.ToolTip1.SetToolTip(Me.butlinkcandtogroup, "Click to assign Exam" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "created  to groups present" & _
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.butlinkcandtogroup.UseVisualStyleBackColor = True
        '
        'butaddgroup
        '
        Me.butaddgroup.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butaddgroup.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.SetColumnSpan(Me.butaddgroup, 2)
        Me.butaddgroup.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddgroup.Location = New System.Drawing.Point(87, 282)
        Me.butaddgroup.Name = "butaddgroup"
        Me.butaddgroup.Size = New System.Drawing.Size(161, 29)
        Me.butaddgroup.TabIndex = 13
        Me.butaddgroup.Text = "Add Group"
        Me.ToolTip1.SetToolTip(Me.butaddgroup, "Click to create a new group")
        Me.butaddgroup.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1033, 81)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'butimportexam
        '
        Me.butimportexam.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.butimportexam.BackColor = System.Drawing.SystemColors.Control
        Me.butimportexam.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butimportexam.Location = New System.Drawing.Point(6, 395)
        Me.butimportexam.Name = "butimportexam"
        Me.butimportexam.Size = New System.Drawing.Size(161, 27)
        Me.butimportexam.TabIndex = 16
        Me.butimportexam.Text = "Import Exam"
        Me.ToolTip1.SetToolTip(Me.butimportexam, "Click to import already created exam ")
        Me.butimportexam.UseVisualStyleBackColor = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ExamOptionsToolStripMenuItem, Me.CandidateOptionsToolStripMenuItem, Me.GroupOptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1039, 28)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuexport, Me.mnuimportexam, Me.mnuexit})
        Me.FileToolStripMenuItem.Font = New System.Drawing.Font("Book Antiqua", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(44, 24)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'mnuexport
        '
        Me.mnuexport.Name = "mnuexport"
        Me.mnuexport.Size = New System.Drawing.Size(166, 24)
        Me.mnuexport.Text = "Export Exam"
        '
        'mnuimportexam
        '
        Me.mnuimportexam.Name = "mnuimportexam"
        Me.mnuimportexam.Size = New System.Drawing.Size(166, 24)
        Me.mnuimportexam.Text = "Import Exam"
        '
        'mnuexit
        '
        Me.mnuexit.Name = "mnuexit"
        Me.mnuexit.Size = New System.Drawing.Size(166, 24)
        Me.mnuexit.Text = "Exit"
        '
        'ExamOptionsToolStripMenuItem
        '
        Me.ExamOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddnewexam, Me.mnueditdeleteexam, Me.mnuaddeditques})
        Me.ExamOptionsToolStripMenuItem.Font = New System.Drawing.Font("Book Antiqua", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExamOptionsToolStripMenuItem.Name = "ExamOptionsToolStripMenuItem"
        Me.ExamOptionsToolStripMenuItem.Size = New System.Drawing.Size(116, 24)
        Me.ExamOptionsToolStripMenuItem.Text = "Exam Options"
        '
        'mnuaddnewexam
        '
        Me.mnuaddnewexam.Name = "mnuaddnewexam"
        Me.mnuaddnewexam.Size = New System.Drawing.Size(214, 24)
        Me.mnuaddnewexam.Text = "Add New Exam"
        '
        'mnueditdeleteexam
        '
        Me.mnueditdeleteexam.Name = "mnueditdeleteexam"
        Me.mnueditdeleteexam.Size = New System.Drawing.Size(214, 24)
        Me.mnueditdeleteexam.Text = "Edit/Delete Exam "
        '
        'mnuaddeditques
        '
        Me.mnuaddeditques.Name = "mnuaddeditques"
        Me.mnuaddeditques.Size = New System.Drawing.Size(214, 24)
        Me.mnuaddeditques.Text = "Add/Edit Questions"
        '
        'CandidateOptionsToolStripMenuItem
        '
        Me.CandidateOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddcandidate, Me.mnueditdeletecandidate})
        Me.CandidateOptionsToolStripMenuItem.Font = New System.Drawing.Font("Book Antiqua", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CandidateOptionsToolStripMenuItem.Name = "CandidateOptionsToolStripMenuItem"
        Me.CandidateOptionsToolStripMenuItem.Size = New System.Drawing.Size(148, 24)
        Me.CandidateOptionsToolStripMenuItem.Text = "Candidate Options"
        '
        'mnuaddcandidate
        '
        Me.mnuaddcandidate.Name = "mnuaddcandidate"
        Me.mnuaddcandidate.Size = New System.Drawing.Size(230, 24)
        Me.mnuaddcandidate.Text = "Add Candidate "
        '
        'mnueditdeletecandidate
        '
        Me.mnueditdeletecandidate.Name = "mnueditdeletecandidate"
        Me.mnueditdeletecandidate.Size = New System.Drawing.Size(230, 24)
        Me.mnueditdeletecandidate.Text = "Edit/Delete Candidate"
        '
        'GroupOptionsToolStripMenuItem
        '
        Me.GroupOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuaddgroup, Me.mnueditdelgroup, Me.mnuexamtogroup})
        Me.GroupOptionsToolStripMenuItem.Font = New System.Drawing.Font("Book Antiqua", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupOptionsToolStripMenuItem.Name = "GroupOptionsToolStripMenuItem"
        Me.GroupOptionsToolStripMenuItem.Size = New System.Drawing.Size(121, 24)
        Me.GroupOptionsToolStripMenuItem.Text = "Group Options"
        '
        'mnuaddgroup
        '
        Me.mnuaddgroup.Name = "mnuaddgroup"
        Me.mnuaddgroup.Size = New System.Drawing.Size(229, 24)
        Me.mnuaddgroup.Text = "Add Group"
        '
        'mnueditdelgroup
        '
        Me.mnueditdelgroup.Name = "mnueditdelgroup"
        Me.mnueditdelgroup.Size = New System.Drawing.Size(229, 24)
        Me.mnueditdelgroup.Text = "Edit/Delete Group"
        '
        'mnuexamtogroup
        '
        Me.mnuexamtogroup.Name = "mnuexamtogroup"
        Me.mnuexamtogroup.Size = New System.Drawing.Size(229, 24)
        Me.mnuexamtogroup.Text = "Assign Exam to Group"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuflowchart, Me.mnudisclaimer, Me.mnucontents, Me.mnucheckhistory, Me.mnucheckforupdate, Me.mnuabout})
        Me.HelpToolStripMenuItem.Font = New System.Drawing.Font("Book Antiqua", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'mnuflowchart
        '
        Me.mnuflowchart.Name = "mnuflowchart"
        Me.mnuflowchart.Size = New System.Drawing.Size(206, 24)
        Me.mnuflowchart.Text = "Flow Chart"
        '
        'mnudisclaimer
        '
        Me.mnudisclaimer.Name = "mnudisclaimer"
        Me.mnudisclaimer.Size = New System.Drawing.Size(206, 24)
        Me.mnudisclaimer.Text = "Disclaimer"
        '
        'mnucontents
        '
        Me.mnucontents.Name = "mnucontents"
        Me.mnucontents.Size = New System.Drawing.Size(206, 24)
        Me.mnucontents.Text = "View Help"
        '
        'mnucheckhistory
        '
        Me.mnucheckhistory.Name = "mnucheckhistory"
        Me.mnucheckhistory.Size = New System.Drawing.Size(206, 24)
        Me.mnucheckhistory.Text = "Check History"
        '
        'mnucheckforupdate
        '
        Me.mnucheckforupdate.Name = "mnucheckforupdate"
        Me.mnucheckforupdate.Size = New System.Drawing.Size(206, 24)
        Me.mnucheckforupdate.Text = "Check For Updates"
        '
        'mnuabout
        '
        Me.mnuabout.Name = "mnuabout"
        Me.mnuabout.Size = New System.Drawing.Size(206, 24)
        Me.mnuabout.Text = "About"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 529)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1033, 24)
        Me.Panel2.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Book Antiqua", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 19)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Version 2.1.0"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Book Antiqua", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(615, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(363, 19)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Copyright © 2019 Vendor.example. All rights reserved    "
        '
        'Timer1
        '
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Exam Options"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label4, 2)
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 142)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Candidate Options"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 254)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Group Options"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 28)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1039, 556)
        Me.TableLayoutPanel1.TabIndex = 22
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.33785!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.66215!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 90)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1033, 433)
        Me.TableLayoutPanel2.TabIndex = 19
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(491, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(539, 427)
        Me.Panel3.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(538, 442)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(482, 427)
        Me.Panel1.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.GhostWhite
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 173.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 163.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 144.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.butimportexam, 0, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.buteditgroup, 0, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.buteditexam, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.butcanddetails, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.butaddgroup, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.butaddexam, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.buteditdeleteexam, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.buteditcanddetails, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.butcancel, 2, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.butexport, 1, 11)
        Me.TableLayoutPanel3.Controls.Add(Me.butlinkcandtogroup, 0, 10)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 12
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(480, 425)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'frmaddexam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(1039, 584)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmaddexam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CBT - Author"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butaddexam As System.Windows.Forms.Button
    Friend WithEvents buteditexam As System.Windows.Forms.Button
    Friend WithEvents butexport As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents buteditdeleteexam As System.Windows.Forms.Button
    Friend WithEvents butcanddetails As System.Windows.Forms.Button
    Friend WithEvents buteditcanddetails As System.Windows.Forms.Button
    Friend WithEvents buteditgroup As System.Windows.Forms.Button
    Friend WithEvents butaddgroup As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucontents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuabout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butlinkcandtogroup As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents mnucheckforupdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudisclaimer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuflowchart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ExamOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuaddnewexam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnueditdeleteexam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuaddeditques As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CandidateOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuaddcandidate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnueditdeletecandidate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuaddgroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnueditdelgroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexamtogroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents mnucheckhistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuimportexam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents butimportexam As System.Windows.Forms.Button

End Class

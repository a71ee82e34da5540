<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmaddeditsubject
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmaddeditsubject))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cboaddsubject2 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtaddsubtopic = New System.Windows.Forms.TextBox()
        Me.cboaddtopic2 = New System.Windows.Forms.ComboBox()
        Me.butaddsubtopic = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cboaddsubject1 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtaddtopic = New System.Windows.Forms.TextBox()
        Me.butaddtopic = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtaddsubject = New System.Windows.Forms.TextBox()
        Me.butaddsubject = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txteditsubject = New System.Windows.Forms.TextBox()
        Me.cboeditsubject = New System.Windows.Forms.ComboBox()
        Me.butdeletesubject = New System.Windows.Forms.Button()
        Me.buteditsubject = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblsubject = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboeditsubtopic = New System.Windows.Forms.ComboBox()
        Me.cboeditsubject2 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.butdeletesubtopic = New System.Windows.Forms.Button()
        Me.txteditsubtopic = New System.Windows.Forms.TextBox()
        Me.cboedittopic2 = New System.Windows.Forms.ComboBox()
        Me.buteditsubtopic = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cboeditsubject1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butdeletetopic = New System.Windows.Forms.Button()
        Me.txtedittopic = New System.Windows.Forms.TextBox()
        Me.cboedittopic1 = New System.Windows.Forms.ComboBox()
        Me.butedittopic = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.butclose = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox6, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox5, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox4, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 165.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 197.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(803, 616)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBox6.Controls.Add(Me.cboaddsubject2)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.txtaddsubtopic)
        Me.GroupBox6.Controls.Add(Me.cboaddtopic2)
        Me.GroupBox6.Controls.Add(Me.butaddsubtopic)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(3, 379)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(395, 191)
        Me.GroupBox6.TabIndex = 29
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Add Level3"
        '
        'cboaddsubject2
        '
        Me.cboaddsubject2.BackColor = System.Drawing.SystemColors.Window
        Me.cboaddsubject2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboaddsubject2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboaddsubject2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboaddsubject2.Location = New System.Drawing.Point(125, 31)
        Me.cboaddsubject2.Name = "cboaddsubject2"
        Me.cboaddsubject2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboaddsubject2.Size = New System.Drawing.Size(241, 28)
        Me.cboaddsubject2.TabIndex = 10
        Me.cboaddsubject2.Text = "[SELECT]"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 34)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(95, 20)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "Select Level1"
        '
        'txtaddsubtopic
        '
        Me.txtaddsubtopic.AcceptsReturn = True
        Me.txtaddsubtopic.BackColor = System.Drawing.SystemColors.Window
        Me.txtaddsubtopic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtaddsubtopic.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtaddsubtopic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtaddsubtopic.Location = New System.Drawing.Point(125, 96)
        Me.txtaddsubtopic.MaxLength = 0
        Me.txtaddsubtopic.Multiline = True
        Me.txtaddsubtopic.Name = "txtaddsubtopic"
        Me.txtaddsubtopic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtaddsubtopic.Size = New System.Drawing.Size(241, 25)
        Me.txtaddsubtopic.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtaddsubtopic, "Give a name for Level 3 which can be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a sub topic name like Calculus," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "trigonometry etc OR a Sub Topic Name " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for wh" & _
                "ich you want to add content." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'cboaddtopic2
        '
        Me.cboaddtopic2.BackColor = System.Drawing.SystemColors.Window
        Me.cboaddtopic2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboaddtopic2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboaddtopic2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboaddtopic2.Location = New System.Drawing.Point(125, 62)
        Me.cboaddtopic2.Name = "cboaddtopic2"
        Me.cboaddtopic2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboaddtopic2.Size = New System.Drawing.Size(243, 28)
        Me.cboaddtopic2.TabIndex = 6
        Me.cboaddtopic2.Text = "[SELECT]"
        '
        'butaddsubtopic
        '
        Me.butaddsubtopic.BackColor = System.Drawing.SystemColors.Control
        Me.butaddsubtopic.Location = New System.Drawing.Point(249, 138)
        Me.butaddsubtopic.Name = "butaddsubtopic"
        Me.butaddsubtopic.Size = New System.Drawing.Size(119, 29)
        Me.butaddsubtopic.TabIndex = 3
        Me.butaddsubtopic.Text = "Add Level3"
        Me.butaddsubtopic.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 99)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(102, 20)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Level3 Name: "
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 65)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(95, 20)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Select Level2"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBox5.Controls.Add(Me.cboaddsubject1)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.txtaddtopic)
        Me.GroupBox5.Controls.Add(Me.butaddtopic)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(3, 214)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(395, 159)
        Me.GroupBox5.TabIndex = 28
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Add Level2"
        '
        'cboaddsubject1
        '
        Me.cboaddsubject1.BackColor = System.Drawing.SystemColors.Window
        Me.cboaddsubject1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboaddsubject1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboaddsubject1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboaddsubject1.Location = New System.Drawing.Point(116, 23)
        Me.cboaddsubject1.Name = "cboaddsubject1"
        Me.cboaddsubject1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboaddsubject1.Size = New System.Drawing.Size(219, 28)
        Me.cboaddsubject1.TabIndex = 10
        Me.cboaddsubject1.Text = "[SELECT]"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(95, 20)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Select Level1"
        '
        'txtaddtopic
        '
        Me.txtaddtopic.AcceptsReturn = True
        Me.txtaddtopic.BackColor = System.Drawing.SystemColors.Window
        Me.txtaddtopic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtaddtopic.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtaddtopic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtaddtopic.Location = New System.Drawing.Point(118, 62)
        Me.txtaddtopic.MaxLength = 0
        Me.txtaddtopic.Multiline = True
        Me.txtaddtopic.Name = "txtaddtopic"
        Me.txtaddtopic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtaddtopic.Size = New System.Drawing.Size(217, 25)
        Me.txtaddtopic.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtaddtopic, "Give a name for Level 2 which can be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a Topic name like Algebra,Geometry etc" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "OR a Topic Name for which you want" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to add conte" & _
                "nt." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'butaddtopic
        '
        Me.butaddtopic.BackColor = System.Drawing.SystemColors.Control
        Me.butaddtopic.Location = New System.Drawing.Point(259, 109)
        Me.butaddtopic.Name = "butaddtopic"
        Me.butaddtopic.Size = New System.Drawing.Size(86, 29)
        Me.butaddtopic.TabIndex = 3
        Me.butaddtopic.Text = "Add Level2"
        Me.butaddtopic.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 65)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 20)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Level2 Name: "
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBox3.Controls.Add(Me.txtaddsubject)
        Me.GroupBox3.Controls.Add(Me.butaddsubject)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(3, 89)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(395, 119)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Add Level1"
        '
        'txtaddsubject
        '
        Me.txtaddsubject.AcceptsReturn = True
        Me.txtaddsubject.BackColor = System.Drawing.SystemColors.Window
        Me.txtaddsubject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtaddsubject.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtaddsubject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtaddsubject.Location = New System.Drawing.Point(118, 27)
        Me.txtaddsubject.MaxLength = 0
        Me.txtaddsubject.Multiline = True
        Me.txtaddsubject.Name = "txtaddsubject"
        Me.txtaddsubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtaddsubject.Size = New System.Drawing.Size(227, 25)
        Me.txtaddsubject.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtaddsubject, "Give a name for Level 1 which can be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a subject name like Maths,English etc" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "OR a Topic Name for which you want" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to add conte" & _
                "nt.")
        '
        'butaddsubject
        '
        Me.butaddsubject.BackColor = System.Drawing.SystemColors.Control
        Me.butaddsubject.Location = New System.Drawing.Point(259, 64)
        Me.butaddsubject.Name = "butaddsubject"
        Me.butaddsubject.Size = New System.Drawing.Size(86, 29)
        Me.butaddsubject.TabIndex = 3
        Me.butaddsubject.Text = "Add Level1"
        Me.butaddsubject.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 20)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Level1 Name:"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBox2.Controls.Add(Me.txteditsubject)
        Me.GroupBox2.Controls.Add(Me.cboeditsubject)
        Me.GroupBox2.Controls.Add(Me.butdeletesubject)
        Me.GroupBox2.Controls.Add(Me.buteditsubject)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblsubject)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(404, 89)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(396, 119)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Edit Level1"
        '
        'txteditsubject
        '
        Me.txteditsubject.AcceptsReturn = True
        Me.txteditsubject.BackColor = System.Drawing.SystemColors.Window
        Me.txteditsubject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txteditsubject.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txteditsubject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txteditsubject.Location = New System.Drawing.Point(118, 56)
        Me.txteditsubject.MaxLength = 0
        Me.txteditsubject.Multiline = True
        Me.txteditsubject.Name = "txteditsubject"
        Me.txteditsubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txteditsubject.Size = New System.Drawing.Size(250, 25)
        Me.txteditsubject.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txteditsubject, resources.GetString("txteditsubject.ToolTip"))
        '
        'cboeditsubject
        '
        Me.cboeditsubject.BackColor = System.Drawing.SystemColors.Window
        Me.cboeditsubject.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboeditsubject.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboeditsubject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboeditsubject.Location = New System.Drawing.Point(118, 23)
        Me.cboeditsubject.Name = "cboeditsubject"
        Me.cboeditsubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboeditsubject.Size = New System.Drawing.Size(250, 28)
        Me.cboeditsubject.TabIndex = 6
        Me.cboeditsubject.Text = "[SELECT]"
        '
        'butdeletesubject
        '
        Me.butdeletesubject.BackColor = System.Drawing.SystemColors.Control
        Me.butdeletesubject.Location = New System.Drawing.Point(282, 86)
        Me.butdeletesubject.Name = "butdeletesubject"
        Me.butdeletesubject.Size = New System.Drawing.Size(86, 29)
        Me.butdeletesubject.TabIndex = 4
        Me.butdeletesubject.Text = "Delete"
        Me.butdeletesubject.UseVisualStyleBackColor = False
        '
        'buteditsubject
        '
        Me.buteditsubject.BackColor = System.Drawing.SystemColors.Control
        Me.buteditsubject.Location = New System.Drawing.Point(190, 86)
        Me.buteditsubject.Name = "buteditsubject"
        Me.buteditsubject.Size = New System.Drawing.Size(86, 29)
        Me.buteditsubject.TabIndex = 3
        Me.buteditsubject.Text = "Edit"
        Me.buteditsubject.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Edit Level1"
        '
        'lblsubject
        '
        Me.lblsubject.AutoSize = True
        Me.lblsubject.Location = New System.Drawing.Point(16, 25)
        Me.lblsubject.Name = "lblsubject"
        Me.lblsubject.Size = New System.Drawing.Size(95, 20)
        Me.lblsubject.TabIndex = 1
        Me.lblsubject.Text = "Select Level1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cboeditsubtopic)
        Me.GroupBox1.Controls.Add(Me.cboeditsubject2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.butdeletesubtopic)
        Me.GroupBox1.Controls.Add(Me.txteditsubtopic)
        Me.GroupBox1.Controls.Add(Me.cboedittopic2)
        Me.GroupBox1.Controls.Add(Me.buteditsubtopic)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(404, 379)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(396, 191)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Edit Level3"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 20)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Select Level3"
        '
        'cboeditsubtopic
        '
        Me.cboeditsubtopic.BackColor = System.Drawing.SystemColors.Window
        Me.cboeditsubtopic.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboeditsubtopic.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboeditsubtopic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboeditsubtopic.Location = New System.Drawing.Point(125, 90)
        Me.cboeditsubtopic.Name = "cboeditsubtopic"
        Me.cboeditsubtopic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboeditsubtopic.Size = New System.Drawing.Size(243, 28)
        Me.cboeditsubtopic.TabIndex = 11
        Me.cboeditsubtopic.Text = "[SELECT]"
        '
        'cboeditsubject2
        '
        Me.cboeditsubject2.BackColor = System.Drawing.SystemColors.Window
        Me.cboeditsubject2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboeditsubject2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboeditsubject2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboeditsubject2.Location = New System.Drawing.Point(125, 28)
        Me.cboeditsubject2.Name = "cboeditsubject2"
        Me.cboeditsubject2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboeditsubject2.Size = New System.Drawing.Size(241, 28)
        Me.cboeditsubject2.TabIndex = 10
        Me.cboeditsubject2.Text = "[SELECT]"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 20)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Select Level1"
        '
        'butdeletesubtopic
        '
        Me.butdeletesubtopic.BackColor = System.Drawing.SystemColors.Control
        Me.butdeletesubtopic.Location = New System.Drawing.Point(282, 153)
        Me.butdeletesubtopic.Name = "butdeletesubtopic"
        Me.butdeletesubtopic.Size = New System.Drawing.Size(86, 29)
        Me.butdeletesubtopic.TabIndex = 4
        Me.butdeletesubtopic.Text = "Delete"
        Me.butdeletesubtopic.UseVisualStyleBackColor = False
        '
        'txteditsubtopic
        '
        Me.txteditsubtopic.AcceptsReturn = True
        Me.txteditsubtopic.BackColor = System.Drawing.SystemColors.Window
        Me.txteditsubtopic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txteditsubtopic.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txteditsubtopic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txteditsubtopic.Location = New System.Drawing.Point(125, 121)
        Me.txteditsubtopic.MaxLength = 0
        Me.txteditsubtopic.Multiline = True
        Me.txteditsubtopic.Name = "txteditsubtopic"
        Me.txteditsubtopic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txteditsubtopic.Size = New System.Drawing.Size(241, 25)
        Me.txteditsubtopic.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txteditsubtopic, resources.GetString("txteditsubtopic.ToolTip"))
        '
        'cboedittopic2
        '
        Me.cboedittopic2.BackColor = System.Drawing.SystemColors.Window
        Me.cboedittopic2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboedittopic2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboedittopic2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboedittopic2.Location = New System.Drawing.Point(125, 59)
        Me.cboedittopic2.Name = "cboedittopic2"
        Me.cboedittopic2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboedittopic2.Size = New System.Drawing.Size(243, 28)
        Me.cboedittopic2.TabIndex = 6
        Me.cboedittopic2.Text = "[SELECT]"
        '
        'buteditsubtopic
        '
        Me.buteditsubtopic.BackColor = System.Drawing.SystemColors.Control
        Me.buteditsubtopic.Location = New System.Drawing.Point(190, 153)
        Me.buteditsubtopic.Name = "buteditsubtopic"
        Me.buteditsubtopic.Size = New System.Drawing.Size(86, 29)
        Me.buteditsubtopic.TabIndex = 3
        Me.buteditsubtopic.Text = "Edit"
        Me.buteditsubtopic.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 124)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Edit Level3"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 20)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Select Level2"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.GhostWhite
        Me.GroupBox4.Controls.Add(Me.cboeditsubject1)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.butdeletetopic)
        Me.GroupBox4.Controls.Add(Me.txtedittopic)
        Me.GroupBox4.Controls.Add(Me.cboedittopic1)
        Me.GroupBox4.Controls.Add(Me.butedittopic)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(404, 214)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(396, 159)
        Me.GroupBox4.TabIndex = 9
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Edit Level2"
        '
        'cboeditsubject1
        '
        Me.cboeditsubject1.BackColor = System.Drawing.SystemColors.Window
        Me.cboeditsubject1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboeditsubject1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboeditsubject1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboeditsubject1.Location = New System.Drawing.Point(116, 23)
        Me.cboeditsubject1.Name = "cboeditsubject1"
        Me.cboeditsubject1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboeditsubject1.Size = New System.Drawing.Size(241, 28)
        Me.cboeditsubject1.TabIndex = 10
        Me.cboeditsubject1.Text = "[SELECT]"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Select Level1"
        '
        'butdeletetopic
        '
        Me.butdeletetopic.BackColor = System.Drawing.SystemColors.Control
        Me.butdeletetopic.Location = New System.Drawing.Point(273, 122)
        Me.butdeletetopic.Name = "butdeletetopic"
        Me.butdeletetopic.Size = New System.Drawing.Size(86, 29)
        Me.butdeletetopic.TabIndex = 4
        Me.butdeletetopic.Text = "Delete"
        Me.butdeletetopic.UseVisualStyleBackColor = False
        '
        'txtedittopic
        '
        Me.txtedittopic.AcceptsReturn = True
        Me.txtedittopic.BackColor = System.Drawing.SystemColors.Window
        Me.txtedittopic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtedittopic.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtedittopic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtedittopic.Location = New System.Drawing.Point(116, 91)
        Me.txtedittopic.MaxLength = 0
        Me.txtedittopic.Multiline = True
        Me.txtedittopic.Name = "txtedittopic"
        Me.txtedittopic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtedittopic.Size = New System.Drawing.Size(241, 25)
        Me.txtedittopic.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtedittopic, resources.GetString("txtedittopic.ToolTip"))
        '
        'cboedittopic1
        '
        Me.cboedittopic1.BackColor = System.Drawing.SystemColors.Window
        Me.cboedittopic1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboedittopic1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboedittopic1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboedittopic1.Location = New System.Drawing.Point(116, 59)
        Me.cboedittopic1.Name = "cboedittopic1"
        Me.cboedittopic1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboedittopic1.Size = New System.Drawing.Size(243, 28)
        Me.cboedittopic1.TabIndex = 6
        Me.cboedittopic1.Text = "[SELECT]"
        '
        'butedittopic
        '
        Me.butedittopic.BackColor = System.Drawing.SystemColors.Control
        Me.butedittopic.Location = New System.Drawing.Point(181, 122)
        Me.butedittopic.Name = "butedittopic"
        Me.butedittopic.Size = New System.Drawing.Size(86, 29)
        Me.butedittopic.TabIndex = 3
        Me.butedittopic.Text = "Edit"
        Me.butedittopic.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 20)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Edit Level2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 20)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Select Level2"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.lblhelp)
        Me.Panel1.Controls.Add(Me.butclose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 576)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(797, 37)
        Me.Panel1.TabIndex = 27
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(8, 11)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 20
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(684, 5)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 11
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label9, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(797, 80)
        Me.TableLayoutPanel2.TabIndex = 30
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblcurserver)
        Me.Panel2.Controls.Add(Me.lbltemptext)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(791, 29)
        Me.Panel2.TabIndex = 12
        '
        'lblcurserver
        '
        Me.lblcurserver.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(507, 3)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 22
        Me.lblcurserver.Text = "Currently using:"
        '
        'lbltemptext
        '
        Me.lbltemptext.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(4, 0)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(283, 32)
        Me.lbltemptext.TabIndex = 25
        Me.lbltemptext.Text = "Add/Edit Content Titles"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(780, 34)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = resources.GetString("Label9.Text")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'frmaddeditsubject
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(803, 616)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmaddeditsubject"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add/Edit Content Levels"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Public WithEvents cboaddsubject2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents txtaddsubtopic As System.Windows.Forms.TextBox
    Public WithEvents cboaddtopic2 As System.Windows.Forms.ComboBox
    Friend WithEvents butaddsubtopic As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Public WithEvents cboaddsubject1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents txtaddtopic As System.Windows.Forms.TextBox
    Friend WithEvents butaddtopic As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents txtaddsubject As System.Windows.Forms.TextBox
    Friend WithEvents butaddsubject As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents txteditsubject As System.Windows.Forms.TextBox
    Public WithEvents cboeditsubject As System.Windows.Forms.ComboBox
    Friend WithEvents butdeletesubject As System.Windows.Forms.Button
    Friend WithEvents buteditsubject As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblsubject As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents cboeditsubtopic As System.Windows.Forms.ComboBox
    Public WithEvents cboeditsubject2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents butdeletesubtopic As System.Windows.Forms.Button
    Public WithEvents txteditsubtopic As System.Windows.Forms.TextBox
    Public WithEvents cboedittopic2 As System.Windows.Forms.ComboBox
    Friend WithEvents buteditsubtopic As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Public WithEvents cboeditsubject1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butdeletetopic As System.Windows.Forms.Button
    Public WithEvents txtedittopic As System.Windows.Forms.TextBox
    Public WithEvents cboedittopic1 As System.Windows.Forms.ComboBox
    Friend WithEvents butedittopic As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lbltemptext As System.Windows.Forms.Label
End Class

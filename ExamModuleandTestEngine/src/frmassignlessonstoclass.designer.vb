<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmassignlessonstoclass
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmassignlessonstoclass))
        Me.cbosectioname = New System.Windows.Forms.ComboBox()
        Me.lblsecsec = New System.Windows.Forms.Label()
        Me.cboclassname = New System.Windows.Forms.ComboBox()
        Me.lblselclass = New System.Windows.Forms.Label()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dggroupdetails = New System.Windows.Forms.DataGridView()
        Me.colgsno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colgroup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colginclude = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.butok = New System.Windows.Forms.Button()
        Me.dgaddcandgroup = New System.Windows.Forms.DataGridView()
        Me.colsno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colcandname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colemailid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colinclude = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cbosubject = New System.Windows.Forms.ComboBox()
        Me.lblsubject = New System.Windows.Forms.Label()
        Me.lbllevel1name = New System.Windows.Forms.Label()
        Me.cbosubtest = New System.Windows.Forms.ComboBox()
        Me.lblsubtest = New System.Windows.Forms.Label()
        Me.lbltestmod = New System.Windows.Forms.Label()
        CType(Me.dggroupdetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgaddcandgroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbosectioname
        '
        Me.cbosectioname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosectioname.FormattingEnabled = True
        Me.cbosectioname.Location = New System.Drawing.Point(166, 214)
        Me.cbosectioname.Name = "cbosectioname"
        Me.cbosectioname.Size = New System.Drawing.Size(280, 28)
        Me.cbosectioname.TabIndex = 93
        '
        'lblsecsec
        '
        Me.lblsecsec.AutoSize = True
        Me.lblsecsec.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsecsec.Location = New System.Drawing.Point(41, 222)
        Me.lblsecsec.Name = "lblsecsec"
        Me.lblsecsec.Size = New System.Drawing.Size(103, 20)
        Me.lblsecsec.TabIndex = 92
        Me.lblsecsec.Text = "Select section:"
        '
        'cboclassname
        '
        Me.cboclassname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboclassname.FormattingEnabled = True
        Me.cboclassname.Location = New System.Drawing.Point(166, 171)
        Me.cboclassname.Name = "cboclassname"
        Me.cboclassname.Size = New System.Drawing.Size(280, 28)
        Me.cboclassname.TabIndex = 91
        '
        'lblselclass
        '
        Me.lblselclass.AutoSize = True
        Me.lblselclass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselclass.Location = New System.Drawing.Point(41, 179)
        Me.lblselclass.Name = "lblselclass"
        Me.lblselclass.Size = New System.Drawing.Size(89, 20)
        Me.lblselclass.TabIndex = 90
        Me.lblselclass.Text = "Select Class:"
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(258, 10)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 86
        Me.lblcurserver.Text = "Currently using:"
        '
        'lbltemptext
        '
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(123, 47)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(337, 32)
        Me.lbltemptext.TabIndex = 85
        Me.lbltemptext.Text = "Assign content mod to class"
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(37, 480)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 82
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(37, 280)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(272, 18)
        Me.Label2.TabIndex = 81
        Me.Label2.Text = "Please click ""Include"" checkbox to select the group"
        '
        'dggroupdetails
        '
        Me.dggroupdetails.AllowUserToAddRows = False
        Me.dggroupdetails.AllowUserToDeleteRows = False
        Me.dggroupdetails.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dggroupdetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dggroupdetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dggroupdetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colgsno, Me.Colgroup, Me.colginclude})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dggroupdetails.DefaultCellStyle = DataGridViewCellStyle2
        Me.dggroupdetails.Location = New System.Drawing.Point(40, 311)
        Me.dggroupdetails.Name = "dggroupdetails"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dggroupdetails.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dggroupdetails.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dggroupdetails.Size = New System.Drawing.Size(451, 147)
        Me.dggroupdetails.TabIndex = 80
        '
        'colgsno
        '
        Me.colgsno.HeaderText = "S.No."
        Me.colgsno.Name = "colgsno"
        Me.colgsno.ReadOnly = True
        '
        'Colgroup
        '
        Me.Colgroup.HeaderText = "Group Name"
        Me.Colgroup.Name = "Colgroup"
        Me.Colgroup.ReadOnly = True
        Me.Colgroup.Width = 200
        '
        'colginclude
        '
        Me.colginclude.HeaderText = "Include"
        Me.colginclude.Name = "colginclude"
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(407, 474)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 79
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(223, 474)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(86, 29)
        Me.butcancel.TabIndex = 76
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        Me.butcancel.Visible = False
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(315, 474)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(86, 29)
        Me.butok.TabIndex = 75
        Me.butok.Text = "Save"
        Me.butok.UseVisualStyleBackColor = False
        '
        'dgaddcandgroup
        '
        Me.dgaddcandgroup.AllowUserToAddRows = False
        Me.dgaddcandgroup.AllowUserToDeleteRows = False
        Me.dgaddcandgroup.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgaddcandgroup.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgaddcandgroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgaddcandgroup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colsno, Me.colcandname, Me.colemailid, Me.colinclude})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgaddcandgroup.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgaddcandgroup.Location = New System.Drawing.Point(785, 29)
        Me.dgaddcandgroup.Name = "dgaddcandgroup"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgaddcandgroup.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgaddcandgroup.Size = New System.Drawing.Size(375, 57)
        Me.dgaddcandgroup.TabIndex = 94
        '
        'colsno
        '
        Me.colsno.HeaderText = "S.No."
        Me.colsno.Name = "colsno"
        '
        'colcandname
        '
        Me.colcandname.HeaderText = "Candidate Name"
        Me.colcandname.Name = "colcandname"
        Me.colcandname.Width = 200
        '
        'colemailid
        '
        Me.colemailid.HeaderText = "Email-id"
        Me.colemailid.Name = "colemailid"
        Me.colemailid.Width = 175
        '
        'colinclude
        '
        Me.colinclude.HeaderText = "Include"
        Me.colinclude.Name = "colinclude"
        Me.colinclude.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colinclude.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'cbosubject
        '
        Me.cbosubject.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubject.FormattingEnabled = True
        Me.cbosubject.Location = New System.Drawing.Point(166, 101)
        Me.cbosubject.Name = "cbosubject"
        Me.cbosubject.Size = New System.Drawing.Size(280, 28)
        Me.cbosubject.TabIndex = 96
        Me.cbosubject.Text = "[SELECT]"
        '
        'lblsubject
        '
        Me.lblsubject.AutoSize = True
        Me.lblsubject.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubject.Location = New System.Drawing.Point(41, 104)
        Me.lblsubject.Name = "lblsubject"
        Me.lblsubject.Size = New System.Drawing.Size(98, 20)
        Me.lblsubject.TabIndex = 95
        Me.lblsubject.Text = "Select Level1:"
        '
        'lbllevel1name
        '
        Me.lbllevel1name.AutoSize = True
        Me.lbllevel1name.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllevel1name.Location = New System.Drawing.Point(169, 104)
        Me.lbllevel1name.Name = "lbllevel1name"
        Me.lbllevel1name.Size = New System.Drawing.Size(48, 20)
        Me.lbllevel1name.TabIndex = 98
        Me.lbllevel1name.Text = "level1"
        '
        'cbosubtest
        '
        Me.cbosubtest.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubtest.FormattingEnabled = True
        Me.cbosubtest.Location = New System.Drawing.Point(166, 135)
        Me.cbosubtest.Name = "cbosubtest"
        Me.cbosubtest.Size = New System.Drawing.Size(280, 28)
        Me.cbosubtest.TabIndex = 100
        '
        'lblsubtest
        '
        Me.lblsubtest.AutoSize = True
        Me.lblsubtest.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtest.Location = New System.Drawing.Point(41, 137)
        Me.lblsubtest.Name = "lblsubtest"
        Me.lblsubtest.Size = New System.Drawing.Size(99, 20)
        Me.lblsubtest.TabIndex = 99
        Me.lblsubtest.Text = "Content Mod:"
        '
        'lbltestmod
        '
        Me.lbltestmod.AutoSize = True
        Me.lbltestmod.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltestmod.Location = New System.Drawing.Point(168, 138)
        Me.lbltestmod.Name = "lbltestmod"
        Me.lbltestmod.Size = New System.Drawing.Size(66, 20)
        Me.lbltestmod.TabIndex = 101
        Me.lbltestmod.Text = "Testmod"
        '
        'frmassignlessonstoclass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(527, 524)
        Me.Controls.Add(Me.lbltestmod)
        Me.Controls.Add(Me.cbosubtest)
        Me.Controls.Add(Me.lblsubtest)
        Me.Controls.Add(Me.lbllevel1name)
        Me.Controls.Add(Me.cbosubject)
        Me.Controls.Add(Me.lblsubject)
        Me.Controls.Add(Me.dgaddcandgroup)
        Me.Controls.Add(Me.cbosectioname)
        Me.Controls.Add(Me.lblsecsec)
        Me.Controls.Add(Me.cboclassname)
        Me.Controls.Add(Me.lblselclass)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.lblhelp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dggroupdetails)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.butok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmassignlessonstoclass"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Assign content mod to class"
        CType(Me.dggroupdetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgaddcandgroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbosectioname As System.Windows.Forms.ComboBox
    Friend WithEvents lblsecsec As System.Windows.Forms.Label
    Friend WithEvents cboclassname As System.Windows.Forms.ComboBox
    Friend WithEvents lblselclass As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lbltemptext As System.Windows.Forms.Label
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dggroupdetails As System.Windows.Forms.DataGridView
    Friend WithEvents colgsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colgroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colginclude As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents dgaddcandgroup As System.Windows.Forms.DataGridView
    Friend WithEvents colsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcandname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colemailid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colinclude As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cbosubject As System.Windows.Forms.ComboBox
    Friend WithEvents lblsubject As System.Windows.Forms.Label
    Friend WithEvents lbllevel1name As System.Windows.Forms.Label
    Friend WithEvents cbosubtest As System.Windows.Forms.ComboBox
    Friend WithEvents lblsubtest As System.Windows.Forms.Label
    Friend WithEvents lbltestmod As System.Windows.Forms.Label
End Class

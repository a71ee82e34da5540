<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmassignexamtoauthor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmassignexamtoauthor))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgauthordetails = New System.Windows.Forms.DataGridView()
        Me.colgsno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colgroup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colginclude = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.butclose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboexamname = New System.Windows.Forms.ComboBox()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.butok = New System.Windows.Forms.Button()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lblexammode = New System.Windows.Forms.Label()
        Me.rdooffline = New System.Windows.Forms.RadioButton()
        Me.rdoonline = New System.Windows.Forms.RadioButton()
        CType(Me.dgauthordetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(39, 176)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(285, 17)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Please click ""Include"" checkbox to select the group"
        '
        'dgauthordetails
        '
        Me.dgauthordetails.AllowUserToAddRows = False
        Me.dgauthordetails.AllowUserToDeleteRows = False
        Me.dgauthordetails.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgauthordetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgauthordetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgauthordetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colgsno, Me.Colgroup, Me.colginclude})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgauthordetails.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgauthordetails.Location = New System.Drawing.Point(42, 207)
        Me.dgauthordetails.Name = "dgauthordetails"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgauthordetails.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgauthordetails.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgauthordetails.Size = New System.Drawing.Size(451, 152)
        Me.dgauthordetails.TabIndex = 33
        '
        'colgsno
        '
        Me.colgsno.HeaderText = "S.No."
        Me.colgsno.Name = "colgsno"
        Me.colgsno.ReadOnly = True
        '
        'Colgroup
        '
        Me.Colgroup.HeaderText = "Author Name"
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
        Me.butclose.Location = New System.Drawing.Point(413, 377)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 32
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(39, 141)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 20)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Select the Exam:"
        '
        'cboexamname
        '
        Me.cboexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboexamname.FormattingEnabled = True
        Me.cboexamname.Location = New System.Drawing.Point(162, 137)
        Me.cboexamname.Name = "cboexamname"
        Me.cboexamname.Size = New System.Drawing.Size(280, 28)
        Me.cboexamname.TabIndex = 31
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(229, 377)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(86, 29)
        Me.butcancel.TabIndex = 29
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        Me.butcancel.Visible = False
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(321, 377)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(86, 29)
        Me.butok.TabIndex = 28
        Me.butok.Text = "Save"
        Me.butok.UseVisualStyleBackColor = False
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(39, 383)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 35
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'lbltemptext
        '
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(119, 41)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(288, 32)
        Me.lbltemptext.TabIndex = 38
        Me.lbltemptext.Text = "Assign Exams to Author"
        '
        'lblcurserver
        '
        Me.lblcurserver.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(256, 11)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 40
        Me.lblcurserver.Text = "Currently using:"
        '
        'lblexammode
        '
        Me.lblexammode.AutoSize = True
        Me.lblexammode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexammode.Location = New System.Drawing.Point(39, 96)
        Me.lblexammode.Name = "lblexammode"
        Me.lblexammode.Size = New System.Drawing.Size(83, 20)
        Me.lblexammode.TabIndex = 65
        Me.lblexammode.Text = "Exam Type:"
        '
        'rdooffline
        '
        Me.rdooffline.AutoSize = True
        Me.rdooffline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdooffline.Location = New System.Drawing.Point(229, 94)
        Me.rdooffline.Name = "rdooffline"
        Me.rdooffline.Size = New System.Drawing.Size(131, 24)
        Me.rdooffline.TabIndex = 67
        Me.rdooffline.TabStop = True
        Me.rdooffline.Text = "Paper Pen Exam"
        Me.rdooffline.UseVisualStyleBackColor = True
        '
        'rdoonline
        '
        Me.rdoonline.AutoSize = True
        Me.rdoonline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoonline.Location = New System.Drawing.Point(148, 94)
        Me.rdoonline.Name = "rdoonline"
        Me.rdoonline.Size = New System.Drawing.Size(70, 24)
        Me.rdoonline.TabIndex = 66
        Me.rdoonline.TabStop = True
        Me.rdoonline.Text = "Online"
        Me.rdoonline.UseVisualStyleBackColor = True
        '
        'frmassignexamtoauthor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(544, 421)
        Me.Controls.Add(Me.lblexammode)
        Me.Controls.Add(Me.rdooffline)
        Me.Controls.Add(Me.rdoonline)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.lblhelp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dgauthordetails)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboexamname)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.butok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmassignexamtoauthor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Assign Exam to Author"
        CType(Me.dgauthordetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgauthordetails As System.Windows.Forms.DataGridView
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboexamname As System.Windows.Forms.ComboBox
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents colgsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colgroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colginclude As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lbltemptext As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lblexammode As System.Windows.Forms.Label
    Friend WithEvents rdooffline As System.Windows.Forms.RadioButton
    Friend WithEvents rdoonline As System.Windows.Forms.RadioButton
End Class

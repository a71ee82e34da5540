<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmeditdeletesubtest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmeditdeletesubtest))
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butedit = New System.Windows.Forms.Button()
        Me.dgeditreuseract = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.butclose = New System.Windows.Forms.Button()
        Me.lbleditdel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboexamname = New System.Windows.Forms.ComboBox()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lblexammode = New System.Windows.Forms.Label()
        Me.rdooffline = New System.Windows.Forms.RadioButton()
        Me.rdoonline = New System.Windows.Forms.RadioButton()
        CType(Me.dgeditreuseract, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butdelete
        '
        Me.butdelete.BackColor = System.Drawing.SystemColors.Control
        Me.butdelete.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(358, 423)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(86, 29)
        Me.butdelete.TabIndex = 27
        Me.butdelete.Text = "&Delete"
        Me.butdelete.UseVisualStyleBackColor = False
        '
        'butedit
        '
        Me.butedit.BackColor = System.Drawing.SystemColors.Control
        Me.butedit.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butedit.Location = New System.Drawing.Point(266, 423)
        Me.butedit.Name = "butedit"
        Me.butedit.Size = New System.Drawing.Size(86, 29)
        Me.butedit.TabIndex = 26
        Me.butedit.Text = "&Edit"
        Me.butedit.UseVisualStyleBackColor = False
        '
        'dgeditreuseract
        '
        Me.dgeditreuseract.AllowUserToAddRows = False
        Me.dgeditreuseract.AllowUserToDeleteRows = False
        Me.dgeditreuseract.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgeditreuseract.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgeditreuseract.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgeditreuseract.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgeditreuseract.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgeditreuseract.Location = New System.Drawing.Point(50, 244)
        Me.dgeditreuseract.Name = "dgeditreuseract"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgeditreuseract.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgeditreuseract.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgeditreuseract.Size = New System.Drawing.Size(487, 172)
        Me.dgeditreuseract.TabIndex = 25
        '
        'Column1
        '
        Me.Column1.HeaderText = "S.No."
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "Test Name"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 250
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(451, 423)
        Me.butclose.Margin = New System.Windows.Forms.Padding(4)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 24
        Me.butclose.Text = "&Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'lbleditdel
        '
        Me.lbleditdel.AutoSize = True
        Me.lbleditdel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbleditdel.Location = New System.Drawing.Point(48, 197)
        Me.lbleditdel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbleditdel.Name = "lbleditdel"
        Me.lbleditdel.Size = New System.Drawing.Size(488, 34)
        Me.lbleditdel.TabIndex = 23
        Me.lbleditdel.Text = "Please click ""Edit"" button to update the Exam details  or  ""Delete"" button to rem" & _
    "ove the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "test details permanently"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(53, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Select Exam QB: "
        '
        'cboexamname
        '
        Me.cboexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboexamname.FormattingEnabled = True
        Me.cboexamname.Location = New System.Drawing.Point(179, 157)
        Me.cboexamname.Name = "cboexamname"
        Me.cboexamname.Size = New System.Drawing.Size(280, 28)
        Me.cboexamname.TabIndex = 30
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(41, 435)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 31
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(101, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(390, 32)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Edit/Delete Test Modules (Mods)"
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(315, 23)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 52
        Me.lblcurserver.Text = "Currently using:"
        '
        'lblexammode
        '
        Me.lblexammode.AutoSize = True
        Me.lblexammode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexammode.Location = New System.Drawing.Point(84, 114)
        Me.lblexammode.Name = "lblexammode"
        Me.lblexammode.Size = New System.Drawing.Size(83, 20)
        Me.lblexammode.TabIndex = 71
        Me.lblexammode.Text = "Exam Type:"
        '
        'rdooffline
        '
        Me.rdooffline.AutoSize = True
        Me.rdooffline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdooffline.Location = New System.Drawing.Point(266, 114)
        Me.rdooffline.Name = "rdooffline"
        Me.rdooffline.Size = New System.Drawing.Size(131, 24)
        Me.rdooffline.TabIndex = 73
        Me.rdooffline.TabStop = True
        Me.rdooffline.Text = "Paper Pen Exam"
        Me.rdooffline.UseVisualStyleBackColor = True
        '
        'rdoonline
        '
        Me.rdoonline.AutoSize = True
        Me.rdoonline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoonline.Location = New System.Drawing.Point(177, 114)
        Me.rdoonline.Name = "rdoonline"
        Me.rdoonline.Size = New System.Drawing.Size(70, 24)
        Me.rdoonline.TabIndex = 72
        Me.rdoonline.TabStop = True
        Me.rdoonline.Text = "Online"
        Me.rdoonline.UseVisualStyleBackColor = True
        '
        'frmeditdeletesubtest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(600, 464)
        Me.Controls.Add(Me.lblexammode)
        Me.Controls.Add(Me.rdooffline)
        Me.Controls.Add(Me.rdoonline)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblhelp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboexamname)
        Me.Controls.Add(Me.butdelete)
        Me.Controls.Add(Me.butedit)
        Me.Controls.Add(Me.dgeditreuseract)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.lbleditdel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmeditdeletesubtest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit/Delete TestMod"
        CType(Me.dgeditreuseract, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butedit As System.Windows.Forms.Button
    Friend WithEvents dgeditreuseract As System.Windows.Forms.DataGridView
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents lbleditdel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboexamname As System.Windows.Forms.ComboBox
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblexammode As System.Windows.Forms.Label
    Friend WithEvents rdooffline As System.Windows.Forms.RadioButton
    Friend WithEvents rdoonline As System.Windows.Forms.RadioButton
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcreatecontentmodule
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
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblsubject = New System.Windows.Forms.Label()
        Me.cbosubject = New System.Windows.Forms.ComboBox()
        Me.lblsubjectname = New System.Windows.Forms.Label()
        Me.lblmodname = New System.Windows.Forms.Label()
        Me.txtmodname = New System.Windows.Forms.TextBox()
        Me.lblcust = New System.Windows.Forms.Label()
        Me.dgcontent = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.butselectall = New System.Windows.Forms.Button()
        Me.butclearall = New System.Windows.Forms.Button()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        CType(Me.dgcontent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(300, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.TabIndex = 0
        Me.lblcurserver.Text = "Currently using:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(56, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Create Content Module"
        '
        'lblsubject
        '
        Me.lblsubject.AutoSize = True
        Me.lblsubject.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubject.Location = New System.Drawing.Point(60, 102)
        Me.lblsubject.Name = "lblsubject"
        Me.lblsubject.TabIndex = 2
        Me.lblsubject.Text = "Select Level1:"
        '
        'cbosubject
        '
        Me.cbosubject.FormattingEnabled = True
        Me.cbosubject.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubject.Location = New System.Drawing.Point(220, 98)
        Me.cbosubject.Name = "cbosubject"
        Me.cbosubject.Size = New System.Drawing.Size(300, 28)
        Me.cbosubject.TabIndex = 3
        Me.cbosubject.Text = "[SELECT]"
        '
        'lblsubjectname
        '
        Me.lblsubjectname.AutoSize = True
        Me.lblsubjectname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubjectname.Location = New System.Drawing.Point(220, 102)
        Me.lblsubjectname.Name = "lblsubjectname"
        Me.lblsubjectname.TabIndex = 4
        '
        'lblmodname
        '
        Me.lblmodname.AutoSize = True
        Me.lblmodname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmodname.Location = New System.Drawing.Point(60, 142)
        Me.lblmodname.Name = "lblmodname"
        Me.lblmodname.TabIndex = 5
        Me.lblmodname.Text = "Content Mod Name:"
        '
        'txtmodname
        '
        Me.txtmodname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmodname.Location = New System.Drawing.Point(220, 139)
        Me.txtmodname.Name = "txtmodname"
        Me.txtmodname.Size = New System.Drawing.Size(300, 27)
        Me.txtmodname.TabIndex = 6
        '
        'lblcust
        '
        Me.lblcust.AutoSize = True
        Me.lblcust.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcust.Location = New System.Drawing.Point(54, 182)
        Me.lblcust.Name = "lblcust"
        Me.lblcust.TabIndex = 7
        Me.lblcust.Text = "Check ""Include"" for each content of the module."
        '
        'dgcontent
        '
        Me.dgcontent.AllowUserToAddRows = False
        Me.dgcontent.AllowUserToDeleteRows = False
        Me.dgcontent.BackgroundColor = System.Drawing.Color.GhostWhite
        Me.dgcontent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgcontent.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.dgcontent.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgcontent.MultiSelect = False
        Me.dgcontent.RowHeadersVisible = False
        Me.dgcontent.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgcontent.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgcontent.Location = New System.Drawing.Point(57, 205)
        Me.dgcontent.Name = "dgcontent"
        Me.dgcontent.Size = New System.Drawing.Size(606, 270)
        Me.dgcontent.TabIndex = 8
        '
        'Column1
        '
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 50
        Me.Column1.HeaderText = "S.No."
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 130
        Me.Column2.HeaderText = "Level2"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 130
        Me.Column3.HeaderText = "Level3"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 170
        Me.Column4.HeaderText = "Title"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 60
        Me.Column5.HeaderText = "Type"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.Width = 60
        Me.Column6.HeaderText = "Include"
        Me.Column6.Name = "Column6"
        '
        'butselectall
        '
        Me.butselectall.BackColor = System.Drawing.SystemColors.Control
        Me.butselectall.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butselectall.Location = New System.Drawing.Point(57, 490)
        Me.butselectall.Name = "butselectall"
        Me.butselectall.Size = New System.Drawing.Size(110, 29)
        Me.butselectall.TabIndex = 9
        Me.butselectall.Text = "Select &All"
        Me.butselectall.UseVisualStyleBackColor = False
        '
        'butclearall
        '
        Me.butclearall.BackColor = System.Drawing.SystemColors.Control
        Me.butclearall.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclearall.Location = New System.Drawing.Point(173, 490)
        Me.butclearall.Name = "butclearall"
        Me.butclearall.Size = New System.Drawing.Size(110, 29)
        Me.butclearall.TabIndex = 10
        Me.butclearall.Text = "C&lear All"
        Me.butclearall.UseVisualStyleBackColor = False
        '
        'butsave
        '
        Me.butsave.BackColor = System.Drawing.SystemColors.Control
        Me.butsave.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(485, 490)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(86, 29)
        Me.butsave.TabIndex = 11
        Me.butsave.Text = "&Save"
        Me.butsave.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(577, 490)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(86, 29)
        Me.butcancel.TabIndex = 12
        Me.butcancel.Text = "&Close"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'frmcreatecontentmodule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(720, 545)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblsubject)
        Me.Controls.Add(Me.cbosubject)
        Me.Controls.Add(Me.lblsubjectname)
        Me.Controls.Add(Me.lblmodname)
        Me.Controls.Add(Me.txtmodname)
        Me.Controls.Add(Me.lblcust)
        Me.Controls.Add(Me.dgcontent)
        Me.Controls.Add(Me.butselectall)
        Me.Controls.Add(Me.butclearall)
        Me.Controls.Add(Me.butsave)
        Me.Controls.Add(Me.butcancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmcreatecontentmodule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create Content Module"
        CType(Me.dgcontent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblsubject As System.Windows.Forms.Label
    Friend WithEvents cbosubject As System.Windows.Forms.ComboBox
    Friend WithEvents lblsubjectname As System.Windows.Forms.Label
    Friend WithEvents lblmodname As System.Windows.Forms.Label
    Friend WithEvents txtmodname As System.Windows.Forms.TextBox
    Friend WithEvents lblcust As System.Windows.Forms.Label
    Friend WithEvents dgcontent As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents butselectall As System.Windows.Forms.Button
    Friend WithEvents butclearall As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class

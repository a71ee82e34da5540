<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmeditdeletesections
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmeditdeletesections))
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butedit = New System.Windows.Forms.Button()
        Me.dgeditreuseract = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.butclose = New System.Windows.Forms.Button()
        Me.lbleditdel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboclassname = New System.Windows.Forms.ComboBox()
        CType(Me.dgeditreuseract, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(350, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 59
        Me.lblcurserver.Text = "Currently using:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(183, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(245, 32)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Edit/Delete Sections"
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(29, 386)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 57
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'butdelete
        '
        Me.butdelete.BackColor = System.Drawing.SystemColors.Control
        Me.butdelete.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(342, 374)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(86, 29)
        Me.butdelete.TabIndex = 56
        Me.butdelete.Text = "&Delete"
        Me.butdelete.UseVisualStyleBackColor = False
        '
        'butedit
        '
        Me.butedit.BackColor = System.Drawing.SystemColors.Control
        Me.butedit.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butedit.Location = New System.Drawing.Point(250, 374)
        Me.butedit.Name = "butedit"
        Me.butedit.Size = New System.Drawing.Size(86, 29)
        Me.butedit.TabIndex = 55
        Me.butedit.Text = "&Edit"
        Me.butedit.UseVisualStyleBackColor = False
        '
        'dgeditreuseract
        '
        Me.dgeditreuseract.AllowUserToAddRows = False
        Me.dgeditreuseract.AllowUserToDeleteRows = False
        Me.dgeditreuseract.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgeditreuseract.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgeditreuseract.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgeditreuseract.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgeditreuseract.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgeditreuseract.Location = New System.Drawing.Point(32, 198)
        Me.dgeditreuseract.Name = "dgeditreuseract"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgeditreuseract.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgeditreuseract.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dgeditreuseract.Size = New System.Drawing.Size(495, 170)
        Me.dgeditreuseract.TabIndex = 54
        '
        'Column1
        '
        Me.Column1.HeaderText = "S.No."
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "Section Name"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 165
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(435, 374)
        Me.butclose.Margin = New System.Windows.Forms.Padding(4)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 53
        Me.butclose.Text = "&Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'lbleditdel
        '
        Me.lbleditdel.AutoSize = True
        Me.lbleditdel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbleditdel.Location = New System.Drawing.Point(31, 154)
        Me.lbleditdel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbleditdel.Name = "lbleditdel"
        Me.lbleditdel.Size = New System.Drawing.Size(496, 34)
        Me.lbleditdel.TabIndex = 52
        Me.lbleditdel.Text = "Please click ""Edit"" button to update the section details  or  ""Delete"" button to r" &
    "emove the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "section permanently"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(77, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 20)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "Select class name:"
        '
        'cboclassname
        '
        Me.cboclassname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboclassname.FormattingEnabled = True
        Me.cboclassname.Location = New System.Drawing.Point(214, 104)
        Me.cboclassname.Name = "cboclassname"
        Me.cboclassname.Size = New System.Drawing.Size(214, 28)
        Me.cboclassname.TabIndex = 61
        '
        'frmeditdeletesections
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(566, 420)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboclassname)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblhelp)
        Me.Controls.Add(Me.butdelete)
        Me.Controls.Add(Me.butedit)
        Me.Controls.Add(Me.dgeditreuseract)
        Me.Controls.Add(Me.butclose)
        Me.Controls.Add(Me.lbleditdel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmeditdeletesections"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit/Delete Sections"
        CType(Me.dgeditreuseract, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblcurserver As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblhelp As LinkLabel
    Friend WithEvents butdelete As Button
    Friend WithEvents butedit As Button
    Friend WithEvents dgeditreuseract As DataGridView
    Friend WithEvents butclose As Button
    Friend WithEvents lbleditdel As Label
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Label1 As Label
    Friend WithEvents cboclassname As ComboBox
End Class

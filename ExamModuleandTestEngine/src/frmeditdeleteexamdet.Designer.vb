<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmeditdeleteexamdet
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbleditdel = New System.Windows.Forms.Label()
        Me.dgexamdetails = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.butedit = New System.Windows.Forms.Button()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        CType(Me.dgexamdetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(178, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(210, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Edit/Delete Exam"
        '
        'lbleditdel
        '
        Me.lbleditdel.AutoSize = True
        Me.lbleditdel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbleditdel.Location = New System.Drawing.Point(31, 80)
        Me.lbleditdel.Name = "lbleditdel"
        Me.lbleditdel.Size = New System.Drawing.Size(496, 34)
        Me.lbleditdel.TabIndex = 1
        Me.lbleditdel.AutoSize = False
        Me.lbleditdel.Text = "Please click ""Edit"" button to update the exam details or ""Delete"" button to remove the exam"
        '
        'dgexamdetails
        '
        Me.dgexamdetails.AllowUserToAddRows = False
        Me.dgexamdetails.AllowUserToDeleteRows = False
        Me.dgexamdetails.BackgroundColor = System.Drawing.Color.GhostWhite
        Me.dgexamdetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgexamdetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.dgexamdetails.MultiSelect = False
        Me.dgexamdetails.RowHeadersVisible = False
        Me.dgexamdetails.ReadOnly = True
        Me.dgexamdetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgexamdetails.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgexamdetails.Location = New System.Drawing.Point(32, 120)
        Me.dgexamdetails.Name = "dgexamdetails"
        Me.dgexamdetails.Size = New System.Drawing.Size(495, 200)
        Me.dgexamdetails.TabIndex = 2
        '
        'Column1
        '
        Me.Column1.HeaderText = "S.No."
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 60
        '
        'Column2
        '
        Me.Column2.HeaderText = "Exam Name"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 390
        '
        'butedit
        '
        Me.butedit.BackColor = System.Drawing.SystemColors.Control
        Me.butedit.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butedit.Location = New System.Drawing.Point(250, 335)
        Me.butedit.Name = "butedit"
        Me.butedit.Size = New System.Drawing.Size(86, 29)
        Me.butedit.TabIndex = 5
        Me.butedit.Text = "&Edit"
        Me.butedit.UseVisualStyleBackColor = False
        '
        'butdelete
        '
        Me.butdelete.BackColor = System.Drawing.SystemColors.Control
        Me.butdelete.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(342, 335)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(86, 29)
        Me.butdelete.TabIndex = 6
        Me.butdelete.Text = "&Delete"
        Me.butdelete.UseVisualStyleBackColor = False
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(435, 335)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 7
        Me.butclose.Text = "&Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'frmeditdeleteexamdet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(566, 390)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbleditdel)
        Me.Controls.Add(Me.dgexamdetails)
        Me.Controls.Add(Me.butedit)
        Me.Controls.Add(Me.butdelete)
        Me.Controls.Add(Me.butclose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmeditdeleteexamdet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit/Delete Exam"
        CType(Me.dgexamdetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbleditdel As System.Windows.Forms.Label
    Friend WithEvents dgexamdetails As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents butedit As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class

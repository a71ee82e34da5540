<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmremoveduplicateques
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmremoveduplicateques))
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.lblinfo = New System.Windows.Forms.Label()
        Me.dgduplicates = New System.Windows.Forms.DataGridView()
        Me.colqid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colques = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colqtype = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        CType(Me.dgduplicates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(400, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 5
        Me.lblcurserver.Text = "Currently using:"
        '
        'lbltemptext
        '
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(190, 34)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(305, 32)
        Me.lbltemptext.TabIndex = 4
        Me.lbltemptext.Text = "Duplicate Questions"
        '
        'lblinfo
        '
        Me.lblinfo.AutoSize = True
        Me.lblinfo.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinfo.Location = New System.Drawing.Point(26, 75)
        Me.lblinfo.Name = "lblinfo"
        Me.lblinfo.Size = New System.Drawing.Size(455, 20)
        Me.lblinfo.TabIndex = 3
        Me.lblinfo.Text = "These questions repeat an earlier question of the exam:"
        '
        'dgduplicates
        '
        Me.dgduplicates.AllowUserToAddRows = False
        Me.dgduplicates.AllowUserToDeleteRows = False
        Me.dgduplicates.BackgroundColor = System.Drawing.Color.GhostWhite
        Me.dgduplicates.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgduplicates.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colqid, Me.colques, Me.colqtype})
        Me.dgduplicates.Location = New System.Drawing.Point(30, 105)
        Me.dgduplicates.Name = "dgduplicates"
        Me.dgduplicates.ReadOnly = True
        Me.dgduplicates.Size = New System.Drawing.Size(640, 300)
        Me.dgduplicates.TabIndex = 0
        '
        'colqid
        '
        Me.colqid.HeaderText = "QID"
        Me.colqid.Name = "colqid"
        Me.colqid.ReadOnly = True
        Me.colqid.Width = 50
        '
        'colques
        '
        Me.colques.HeaderText = "Question"
        Me.colques.Name = "colques"
        Me.colques.ReadOnly = True
        Me.colques.Width = 480
        '
        'colqtype
        '
        Me.colqtype.HeaderText = "Type"
        Me.colqtype.Name = "colqtype"
        Me.colqtype.ReadOnly = True
        Me.colqtype.Width = 60
        '
        'butdelete
        '
        Me.butdelete.BackColor = System.Drawing.SystemColors.Control
        Me.butdelete.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(394, 420)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(180, 29)
        Me.butdelete.TabIndex = 1
        Me.butdelete.Text = "Delete Duplicates"
        Me.butdelete.UseVisualStyleBackColor = False
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(584, 420)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 2
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'frmremoveduplicateques
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(700, 465)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.lblinfo)
        Me.Controls.Add(Me.dgduplicates)
        Me.Controls.Add(Me.butdelete)
        Me.Controls.Add(Me.butclose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmremoveduplicateques"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delete Duplicates"
        CType(Me.dgduplicates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblcurserver As Label
    Friend WithEvents lbltemptext As Label
    Friend WithEvents lblinfo As Label
    Friend WithEvents dgduplicates As DataGridView
    Friend WithEvents colqid As DataGridViewTextBoxColumn
    Friend WithEvents colques As DataGridViewTextBoxColumn
    Friend WithEvents colqtype As DataGridViewTextBoxColumn
    Friend WithEvents butdelete As Button
    Friend WithEvents butclose As Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmviewnotes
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
        Me.lbllevel1 = New System.Windows.Forms.Label()
        Me.cbolevel1 = New System.Windows.Forms.ComboBox()
        Me.lbllevel2 = New System.Windows.Forms.Label()
        Me.cbolevel2 = New System.Windows.Forms.ComboBox()
        Me.lbllevel3 = New System.Windows.Forms.Label()
        Me.cbolevel3 = New System.Windows.Forms.ComboBox()
        Me.dgnotes = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rtbnotes = New System.Windows.Forms.RichTextBox()
        Me.picnotes = New System.Windows.Forms.PictureBox()
        Me.wbnotes = New System.Windows.Forms.WebBrowser()
        Me.butclose = New System.Windows.Forms.Button()
        CType(Me.dgnotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picnotes, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Label2.Text = "Preview Content"
        '
        'lbllevel1
        '
        Me.lbllevel1.AutoSize = True
        Me.lbllevel1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllevel1.Location = New System.Drawing.Point(20, 102)
        Me.lbllevel1.Name = "lbllevel1"
        Me.lbllevel1.TabIndex = 2
        Me.lbllevel1.Text = "Select Level1:"
        '
        'cbolevel1
        '
        Me.cbolevel1.FormattingEnabled = True
        Me.cbolevel1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbolevel1.Location = New System.Drawing.Point(130, 98)
        Me.cbolevel1.Name = "cbolevel1"
        Me.cbolevel1.Size = New System.Drawing.Size(200, 28)
        Me.cbolevel1.TabIndex = 3
        Me.cbolevel1.Text = "[SELECT]"
        '
        'lbllevel2
        '
        Me.lbllevel2.AutoSize = True
        Me.lbllevel2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllevel2.Location = New System.Drawing.Point(20, 138)
        Me.lbllevel2.Name = "lbllevel2"
        Me.lbllevel2.TabIndex = 4
        Me.lbllevel2.Text = "Select Level2:"
        '
        'cbolevel2
        '
        Me.cbolevel2.FormattingEnabled = True
        Me.cbolevel2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbolevel2.Location = New System.Drawing.Point(130, 134)
        Me.cbolevel2.Name = "cbolevel2"
        Me.cbolevel2.Size = New System.Drawing.Size(200, 28)
        Me.cbolevel2.TabIndex = 5
        Me.cbolevel2.Text = "[SELECT]"
        '
        'lbllevel3
        '
        Me.lbllevel3.AutoSize = True
        Me.lbllevel3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllevel3.Location = New System.Drawing.Point(20, 174)
        Me.lbllevel3.Name = "lbllevel3"
        Me.lbllevel3.TabIndex = 6
        Me.lbllevel3.Text = "Select Level3:"
        '
        'cbolevel3
        '
        Me.cbolevel3.FormattingEnabled = True
        Me.cbolevel3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbolevel3.Location = New System.Drawing.Point(130, 170)
        Me.cbolevel3.Name = "cbolevel3"
        Me.cbolevel3.Size = New System.Drawing.Size(200, 28)
        Me.cbolevel3.TabIndex = 7
        Me.cbolevel3.Text = "[SELECT]"
        '
        'dgnotes
        '
        Me.dgnotes.AllowUserToAddRows = False
        Me.dgnotes.AllowUserToDeleteRows = False
        Me.dgnotes.BackgroundColor = System.Drawing.Color.GhostWhite
        Me.dgnotes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgnotes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.dgnotes.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgnotes.MultiSelect = False
        Me.dgnotes.RowHeadersVisible = False
        Me.dgnotes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgnotes.ReadOnly = True
        Me.dgnotes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgnotes.Location = New System.Drawing.Point(20, 210)
        Me.dgnotes.Name = "dgnotes"
        Me.dgnotes.Size = New System.Drawing.Size(330, 350)
        Me.dgnotes.TabIndex = 8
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
        Me.Column2.Width = 190
        Me.Column2.HeaderText = "Title"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 80
        Me.Column3.HeaderText = "Type"
        Me.Column3.Name = "Column3"
        '
        'rtbnotes
        '
        Me.rtbnotes.BackColor = System.Drawing.SystemColors.Window
        Me.rtbnotes.ReadOnly = True
        Me.rtbnotes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbnotes.Location = New System.Drawing.Point(370, 98)
        Me.rtbnotes.Name = "rtbnotes"
        Me.rtbnotes.Size = New System.Drawing.Size(510, 462)
        Me.rtbnotes.TabIndex = 9
        '
        'picnotes
        '
        Me.picnotes.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picnotes.Visible = False
        Me.picnotes.Location = New System.Drawing.Point(370, 98)
        Me.picnotes.Name = "picnotes"
        Me.picnotes.Size = New System.Drawing.Size(510, 462)
        Me.picnotes.TabIndex = 10
        '
        'wbnotes
        '
        Me.wbnotes.Visible = False
        Me.wbnotes.Location = New System.Drawing.Point(370, 98)
        Me.wbnotes.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbnotes.Name = "wbnotes"
        Me.wbnotes.Size = New System.Drawing.Size(510, 462)
        Me.wbnotes.TabIndex = 11
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(794, 575)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 12
        Me.butclose.Text = "&Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'frmviewnotes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(900, 620)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbllevel1)
        Me.Controls.Add(Me.cbolevel1)
        Me.Controls.Add(Me.lbllevel2)
        Me.Controls.Add(Me.cbolevel2)
        Me.Controls.Add(Me.lbllevel3)
        Me.Controls.Add(Me.cbolevel3)
        Me.Controls.Add(Me.dgnotes)
        Me.Controls.Add(Me.rtbnotes)
        Me.Controls.Add(Me.picnotes)
        Me.Controls.Add(Me.wbnotes)
        Me.Controls.Add(Me.butclose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmviewnotes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preview Content"
        CType(Me.dgnotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picnotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbllevel1 As System.Windows.Forms.Label
    Friend WithEvents cbolevel1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbllevel2 As System.Windows.Forms.Label
    Friend WithEvents cbolevel2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbllevel3 As System.Windows.Forms.Label
    Friend WithEvents cbolevel3 As System.Windows.Forms.ComboBox
    Friend WithEvents dgnotes As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rtbnotes As System.Windows.Forms.RichTextBox
    Friend WithEvents picnotes As System.Windows.Forms.PictureBox
    Friend WithEvents wbnotes As System.Windows.Forms.WebBrowser
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class

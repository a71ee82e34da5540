<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcategorytotalpass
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcategorytotalpass))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txttotalcategories = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgcategory = New System.Windows.Forms.DataGridView()
        Me.txtnoofcategories = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbocategory = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butremove = New System.Windows.Forms.Button()
        Me.subcategorylist = New System.Windows.Forms.ListBox()
        Me.butadd = New System.Windows.Forms.Button()
        Me.txtnoofsubcategories = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblsubcategory = New System.Windows.Forms.Label()
        Me.cbosubcatname = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.butok = New System.Windows.Forms.Button()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.dgcategory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txttotalcategories)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.dgcategory)
        Me.Panel1.Controls.Add(Me.txtnoofcategories)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(35, 216)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 274)
        Me.Panel1.TabIndex = 0
        '
        'txttotalcategories
        '
        Me.txttotalcategories.BackColor = System.Drawing.SystemColors.Window
        Me.txttotalcategories.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttotalcategories.Location = New System.Drawing.Point(250, 13)
        Me.txttotalcategories.Name = "txttotalcategories"
        Me.txttotalcategories.ReadOnly = True
        Me.txttotalcategories.Size = New System.Drawing.Size(259, 27)
        Me.txttotalcategories.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(33, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(183, 20)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "No.of categories available"
        '
        'dgcategory
        '
        Me.dgcategory.AllowUserToAddRows = False
        Me.dgcategory.AllowUserToDeleteRows = False
        Me.dgcategory.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgcategory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgcategory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgcategory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgcategory.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgcategory.Location = New System.Drawing.Point(27, 102)
        Me.dgcategory.Name = "dgcategory"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgcategory.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgcategory.Size = New System.Drawing.Size(530, 154)
        Me.dgcategory.TabIndex = 4
        '
        'txtnoofcategories
        '
        Me.txtnoofcategories.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnoofcategories.Location = New System.Drawing.Point(250, 49)
        Me.txtnoofcategories.Name = "txtnoofcategories"
        Me.txtnoofcategories.Size = New System.Drawing.Size(259, 27)
        Me.txtnoofcategories.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(33, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(211, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "No.of categories to be passed:"
        '
        'cbocategory
        '
        Me.cbocategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbocategory.FormattingEnabled = True
        Me.cbocategory.Location = New System.Drawing.Point(35, 563)
        Me.cbocategory.Name = "cbocategory"
        Me.cbocategory.Size = New System.Drawing.Size(260, 25)
        Me.cbocategory.TabIndex = 1
        Me.cbocategory.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(44, 532)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Category Name:"
        Me.Label1.Visible = False
        '
        'butremove
        '
        Me.butremove.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butremove.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butremove.Location = New System.Drawing.Point(865, 336)
        Me.butremove.Name = "butremove"
        Me.butremove.Size = New System.Drawing.Size(118, 29)
        Me.butremove.TabIndex = 31
        Me.butremove.Text = "Remove from list"
        Me.butremove.UseVisualStyleBackColor = False
        '
        'subcategorylist
        '
        Me.subcategorylist.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.subcategorylist.FormattingEnabled = True
        Me.subcategorylist.ItemHeight = 17
        Me.subcategorylist.Location = New System.Drawing.Point(774, 381)
        Me.subcategorylist.Name = "subcategorylist"
        Me.subcategorylist.Size = New System.Drawing.Size(259, 89)
        Me.subcategorylist.TabIndex = 30
        '
        'butadd
        '
        Me.butadd.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butadd.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butadd.Location = New System.Drawing.Point(865, 301)
        Me.butadd.Name = "butadd"
        Me.butadd.Size = New System.Drawing.Size(118, 29)
        Me.butadd.TabIndex = 29
        Me.butadd.Text = "Add to list"
        Me.butadd.UseVisualStyleBackColor = False
        '
        'txtnoofsubcategories
        '
        Me.txtnoofsubcategories.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnoofsubcategories.Location = New System.Drawing.Point(774, 500)
        Me.txtnoofsubcategories.Name = "txtnoofsubcategories"
        Me.txtnoofsubcategories.Size = New System.Drawing.Size(259, 24)
        Me.txtnoofsubcategories.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(813, 262)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(202, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "No.of sub categories to be passed:"
        '
        'lblsubcategory
        '
        Me.lblsubcategory.AutoSize = True
        Me.lblsubcategory.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubcategory.Location = New System.Drawing.Point(757, 130)
        Me.lblsubcategory.Name = "lblsubcategory"
        Me.lblsubcategory.Size = New System.Drawing.Size(123, 17)
        Me.lblsubcategory.TabIndex = 8
        Me.lblsubcategory.Text = "Sub Category Name"
        '
        'cbosubcatname
        '
        Me.cbosubcatname.BackColor = System.Drawing.SystemColors.Window
        Me.cbosubcatname.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbosubcatname.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubcatname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbosubcatname.Location = New System.Drawing.Point(774, 177)
        Me.cbosubcatname.Name = "cbosubcatname"
        Me.cbosubcatname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbosubcatname.Size = New System.Drawing.Size(260, 25)
        Me.cbosubcatname.TabIndex = 7
        Me.cbosubcatname.Text = "[SELECT]"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(32, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(563, 85)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'lbltemptext
        '
        Me.lbltemptext.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(153, 64)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(354, 32)
        Me.lbltemptext.TabIndex = 26
        Me.lbltemptext.Text = "Category/Sub Category Score"
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(527, 510)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(108, 29)
        Me.butcancel.TabIndex = 29
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(413, 510)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(108, 29)
        Me.butok.TabIndex = 28
        Me.butok.Text = "OK"
        Me.butok.UseVisualStyleBackColor = False
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(400, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 44
        Me.lblcurserver.Text = "Currently using:"
        '
        'Column1
        '
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column1.HeaderText = "Category"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.Width = 125
        '
        'Column2
        '
        Me.Column2.HeaderText = "No. of subcategory Available"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 175
        '
        'Column3
        '
        Me.Column3.HeaderText = "No. of subcategories to be passed"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 175
        '
        'frmcategorytotalpass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(686, 552)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.lblsubcategory)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbosubcatname)
        Me.Controls.Add(Me.cbocategory)
        Me.Controls.Add(Me.txtnoofsubcategories)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.subcategorylist)
        Me.Controls.Add(Me.butremove)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.butadd)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmcategorytotalpass"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Category/Sub Category Score "
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgcategory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbltemptext As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtnoofcategories As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbocategory As System.Windows.Forms.ComboBox
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents butok As System.Windows.Forms.Button
    Public WithEvents cbosubcatname As System.Windows.Forms.ComboBox
    Friend WithEvents lblsubcategory As System.Windows.Forms.Label
    Friend WithEvents subcategorylist As System.Windows.Forms.ListBox
    Friend WithEvents butadd As System.Windows.Forms.Button
    Friend WithEvents txtnoofsubcategories As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents butremove As System.Windows.Forms.Button
    Friend WithEvents dgcategory As System.Windows.Forms.DataGridView
    Friend WithEvents txttotalcategories As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

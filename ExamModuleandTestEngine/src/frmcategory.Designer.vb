<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcategory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcategory))
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblcatname = New System.Windows.Forms.Label()
        Me.txtcategory = New System.Windows.Forms.TextBox()
        Me.lblcatmaxscore = New System.Windows.Forms.Label()
        Me.txtcatmaxscore = New System.Windows.Forms.TextBox()
        Me.lblcatpassscore = New System.Windows.Forms.Label()
        Me.txtcatpassscore = New System.Windows.Forms.TextBox()
        Me.chkcatmustpass = New System.Windows.Forms.CheckBox()
        Me.butaddcat = New System.Windows.Forms.Button()
        Me.lblcatlist = New System.Windows.Forms.Label()
        Me.lstcategory = New System.Windows.Forms.ListBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblselcat = New System.Windows.Forms.Label()
        Me.cbocategory = New System.Windows.Forms.ComboBox()
        Me.lblsubcatname = New System.Windows.Forms.Label()
        Me.txtsubcategory = New System.Windows.Forms.TextBox()
        Me.lblsubcatmaxscore = New System.Windows.Forms.Label()
        Me.txtsubcatmaxscore = New System.Windows.Forms.TextBox()
        Me.lblsubcatpassscore = New System.Windows.Forms.Label()
        Me.txtsubcatpassscore = New System.Windows.Forms.TextBox()
        Me.chksubcatmustpass = New System.Windows.Forms.CheckBox()
        Me.butaddsubcat = New System.Windows.Forms.Button()
        Me.lblsubcatlist = New System.Windows.Forms.Label()
        Me.lstsubcategory = New System.Windows.Forms.ListBox()
        Me.butclose = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(400, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 20
        Me.lblcurserver.Text = "Currently using:"
        '
        'lbltemptext
        '
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(205, 34)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(290, 32)
        Me.lbltemptext.TabIndex = 21
        Me.lbltemptext.Text = "Category/Sub Category"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblcatname)
        Me.Panel1.Controls.Add(Me.txtcategory)
        Me.Panel1.Controls.Add(Me.lblcatmaxscore)
        Me.Panel1.Controls.Add(Me.txtcatmaxscore)
        Me.Panel1.Controls.Add(Me.lblcatpassscore)
        Me.Panel1.Controls.Add(Me.txtcatpassscore)
        Me.Panel1.Controls.Add(Me.chkcatmustpass)
        Me.Panel1.Controls.Add(Me.butaddcat)
        Me.Panel1.Controls.Add(Me.lblcatlist)
        Me.Panel1.Controls.Add(Me.lstcategory)
        Me.Panel1.Location = New System.Drawing.Point(30, 75)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(640, 180)
        Me.Panel1.TabIndex = 0
        '
        'lblcatname
        '
        Me.lblcatname.AutoSize = True
        Me.lblcatname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcatname.Location = New System.Drawing.Point(15, 16)
        Me.lblcatname.Name = "lblcatname"
        Me.lblcatname.Size = New System.Drawing.Size(116, 20)
        Me.lblcatname.TabIndex = 10
        Me.lblcatname.Text = "Category Name:"
        '
        'txtcategory
        '
        Me.txtcategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcategory.Location = New System.Drawing.Point(170, 13)
        Me.txtcategory.Name = "txtcategory"
        Me.txtcategory.Size = New System.Drawing.Size(220, 27)
        Me.txtcategory.TabIndex = 0
        '
        'lblcatmaxscore
        '
        Me.lblcatmaxscore.AutoSize = True
        Me.lblcatmaxscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcatmaxscore.Location = New System.Drawing.Point(15, 52)
        Me.lblcatmaxscore.Name = "lblcatmaxscore"
        Me.lblcatmaxscore.Size = New System.Drawing.Size(84, 20)
        Me.lblcatmaxscore.TabIndex = 11
        Me.lblcatmaxscore.Text = "Max Score:"
        '
        'txtcatmaxscore
        '
        Me.txtcatmaxscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcatmaxscore.Location = New System.Drawing.Point(170, 49)
        Me.txtcatmaxscore.Name = "txtcatmaxscore"
        Me.txtcatmaxscore.Size = New System.Drawing.Size(80, 27)
        Me.txtcatmaxscore.TabIndex = 1
        '
        'lblcatpassscore
        '
        Me.lblcatpassscore.AutoSize = True
        Me.lblcatpassscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcatpassscore.Location = New System.Drawing.Point(15, 88)
        Me.lblcatpassscore.Name = "lblcatpassscore"
        Me.lblcatpassscore.Size = New System.Drawing.Size(92, 20)
        Me.lblcatpassscore.TabIndex = 12
        Me.lblcatpassscore.Text = "Pass Score:"
        '
        'txtcatpassscore
        '
        Me.txtcatpassscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcatpassscore.Location = New System.Drawing.Point(170, 85)
        Me.txtcatpassscore.Name = "txtcatpassscore"
        Me.txtcatpassscore.Size = New System.Drawing.Size(80, 27)
        Me.txtcatpassscore.TabIndex = 2
        '
        'chkcatmustpass
        '
        Me.chkcatmustpass.AutoSize = True
        Me.chkcatmustpass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkcatmustpass.Location = New System.Drawing.Point(170, 121)
        Me.chkcatmustpass.Name = "chkcatmustpass"
        Me.chkcatmustpass.Size = New System.Drawing.Size(89, 24)
        Me.chkcatmustpass.TabIndex = 3
        Me.chkcatmustpass.Text = "Must pass"
        Me.chkcatmustpass.UseVisualStyleBackColor = True
        '
        'butaddcat
        '
        Me.butaddcat.BackColor = System.Drawing.SystemColors.Control
        Me.butaddcat.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddcat.Location = New System.Drawing.Point(15, 138)
        Me.butaddcat.Name = "butaddcat"
        Me.butaddcat.Size = New System.Drawing.Size(140, 29)
        Me.butaddcat.TabIndex = 4
        Me.butaddcat.Text = "Add Category"
        Me.butaddcat.UseVisualStyleBackColor = False
        '
        'lblcatlist
        '
        Me.lblcatlist.AutoSize = True
        Me.lblcatlist.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcatlist.Location = New System.Drawing.Point(410, 16)
        Me.lblcatlist.Name = "lblcatlist"
        Me.lblcatlist.Size = New System.Drawing.Size(92, 20)
        Me.lblcatlist.TabIndex = 13
        Me.lblcatlist.Text = "Categories:"
        '
        'lstcategory
        '
        Me.lstcategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstcategory.FormattingEnabled = True
        Me.lstcategory.ItemHeight = 20
        Me.lstcategory.Location = New System.Drawing.Point(410, 40)
        Me.lstcategory.Name = "lstcategory"
        Me.lstcategory.Size = New System.Drawing.Size(215, 124)
        Me.lstcategory.TabIndex = 5
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblselcat)
        Me.Panel2.Controls.Add(Me.cbocategory)
        Me.Panel2.Controls.Add(Me.lblsubcatname)
        Me.Panel2.Controls.Add(Me.txtsubcategory)
        Me.Panel2.Controls.Add(Me.lblsubcatmaxscore)
        Me.Panel2.Controls.Add(Me.txtsubcatmaxscore)
        Me.Panel2.Controls.Add(Me.lblsubcatpassscore)
        Me.Panel2.Controls.Add(Me.txtsubcatpassscore)
        Me.Panel2.Controls.Add(Me.chksubcatmustpass)
        Me.Panel2.Controls.Add(Me.butaddsubcat)
        Me.Panel2.Controls.Add(Me.lblsubcatlist)
        Me.Panel2.Controls.Add(Me.lstsubcategory)
        Me.Panel2.Location = New System.Drawing.Point(30, 265)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(640, 215)
        Me.Panel2.TabIndex = 1
        '
        'lblselcat
        '
        Me.lblselcat.AutoSize = True
        Me.lblselcat.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselcat.Location = New System.Drawing.Point(15, 16)
        Me.lblselcat.Name = "lblselcat"
        Me.lblselcat.Size = New System.Drawing.Size(76, 20)
        Me.lblselcat.TabIndex = 10
        Me.lblselcat.Text = "Category:"
        '
        'cbocategory
        '
        Me.cbocategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbocategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbocategory.FormattingEnabled = True
        Me.cbocategory.Location = New System.Drawing.Point(170, 13)
        Me.cbocategory.Name = "cbocategory"
        Me.cbocategory.Size = New System.Drawing.Size(220, 28)
        Me.cbocategory.TabIndex = 0
        '
        'lblsubcatname
        '
        Me.lblsubcatname.AutoSize = True
        Me.lblsubcatname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubcatname.Location = New System.Drawing.Point(15, 52)
        Me.lblsubcatname.Name = "lblsubcatname"
        Me.lblsubcatname.Size = New System.Drawing.Size(148, 20)
        Me.lblsubcatname.TabIndex = 11
        Me.lblsubcatname.Text = "Sub Category Name:"
        '
        'txtsubcategory
        '
        Me.txtsubcategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsubcategory.Location = New System.Drawing.Point(170, 49)
        Me.txtsubcategory.Name = "txtsubcategory"
        Me.txtsubcategory.Size = New System.Drawing.Size(220, 27)
        Me.txtsubcategory.TabIndex = 1
        '
        'lblsubcatmaxscore
        '
        Me.lblsubcatmaxscore.AutoSize = True
        Me.lblsubcatmaxscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubcatmaxscore.Location = New System.Drawing.Point(15, 88)
        Me.lblsubcatmaxscore.Name = "lblsubcatmaxscore"
        Me.lblsubcatmaxscore.Size = New System.Drawing.Size(84, 20)
        Me.lblsubcatmaxscore.TabIndex = 12
        Me.lblsubcatmaxscore.Text = "Max Score:"
        '
        'txtsubcatmaxscore
        '
        Me.txtsubcatmaxscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsubcatmaxscore.Location = New System.Drawing.Point(170, 85)
        Me.txtsubcatmaxscore.Name = "txtsubcatmaxscore"
        Me.txtsubcatmaxscore.Size = New System.Drawing.Size(80, 27)
        Me.txtsubcatmaxscore.TabIndex = 2
        '
        'lblsubcatpassscore
        '
        Me.lblsubcatpassscore.AutoSize = True
        Me.lblsubcatpassscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubcatpassscore.Location = New System.Drawing.Point(15, 124)
        Me.lblsubcatpassscore.Name = "lblsubcatpassscore"
        Me.lblsubcatpassscore.Size = New System.Drawing.Size(92, 20)
        Me.lblsubcatpassscore.TabIndex = 13
        Me.lblsubcatpassscore.Text = "Pass Score:"
        '
        'txtsubcatpassscore
        '
        Me.txtsubcatpassscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsubcatpassscore.Location = New System.Drawing.Point(170, 121)
        Me.txtsubcatpassscore.Name = "txtsubcatpassscore"
        Me.txtsubcatpassscore.Size = New System.Drawing.Size(80, 27)
        Me.txtsubcatpassscore.TabIndex = 3
        '
        'chksubcatmustpass
        '
        Me.chksubcatmustpass.AutoSize = True
        Me.chksubcatmustpass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chksubcatmustpass.Location = New System.Drawing.Point(170, 157)
        Me.chksubcatmustpass.Name = "chksubcatmustpass"
        Me.chksubcatmustpass.Size = New System.Drawing.Size(89, 24)
        Me.chksubcatmustpass.TabIndex = 4
        Me.chksubcatmustpass.Text = "Must pass"
        Me.chksubcatmustpass.UseVisualStyleBackColor = True
        '
        'butaddsubcat
        '
        Me.butaddsubcat.BackColor = System.Drawing.SystemColors.Control
        Me.butaddsubcat.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddsubcat.Location = New System.Drawing.Point(15, 172)
        Me.butaddsubcat.Name = "butaddsubcat"
        Me.butaddsubcat.Size = New System.Drawing.Size(150, 29)
        Me.butaddsubcat.TabIndex = 5
        Me.butaddsubcat.Text = "Add Sub Category"
        Me.butaddsubcat.UseVisualStyleBackColor = False
        '
        'lblsubcatlist
        '
        Me.lblsubcatlist.AutoSize = True
        Me.lblsubcatlist.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubcatlist.Location = New System.Drawing.Point(410, 16)
        Me.lblsubcatlist.Name = "lblsubcatlist"
        Me.lblsubcatlist.Size = New System.Drawing.Size(124, 20)
        Me.lblsubcatlist.TabIndex = 14
        Me.lblsubcatlist.Text = "Sub Categories:"
        '
        'lstsubcategory
        '
        Me.lstsubcategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstsubcategory.FormattingEnabled = True
        Me.lstsubcategory.ItemHeight = 20
        Me.lstsubcategory.Location = New System.Drawing.Point(410, 40)
        Me.lstsubcategory.Name = "lstsubcategory"
        Me.lstsubcategory.Size = New System.Drawing.Size(215, 164)
        Me.lstsubcategory.TabIndex = 6
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(584, 490)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 2
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'frmcategory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(700, 535)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.butclose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmcategory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Category"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblcurserver As Label
    Friend WithEvents lbltemptext As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblcatname As Label
    Friend WithEvents txtcategory As TextBox
    Friend WithEvents lblcatmaxscore As Label
    Friend WithEvents txtcatmaxscore As TextBox
    Friend WithEvents lblcatpassscore As Label
    Friend WithEvents txtcatpassscore As TextBox
    Friend WithEvents chkcatmustpass As CheckBox
    Friend WithEvents butaddcat As Button
    Friend WithEvents lblcatlist As Label
    Friend WithEvents lstcategory As ListBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblselcat As Label
    Friend WithEvents cbocategory As ComboBox
    Friend WithEvents lblsubcatname As Label
    Friend WithEvents txtsubcategory As TextBox
    Friend WithEvents lblsubcatmaxscore As Label
    Friend WithEvents txtsubcatmaxscore As TextBox
    Friend WithEvents lblsubcatpassscore As Label
    Friend WithEvents txtsubcatpassscore As TextBox
    Friend WithEvents chksubcatmustpass As CheckBox
    Friend WithEvents butaddsubcat As Button
    Friend WithEvents lblsubcatlist As Label
    Friend WithEvents lstsubcategory As ListBox
    Friend WithEvents butclose As Button
End Class

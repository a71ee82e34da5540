<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexportfiles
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
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblexammode = New System.Windows.Forms.Label()
        Me.rdoonline = New System.Windows.Forms.RadioButton()
        Me.rdooffline = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboexamname = New System.Windows.Forms.ComboBox()
        Me.lblsubtest = New System.Windows.Forms.Label()
        Me.cbosubtest = New System.Windows.Forms.ComboBox()
        Me.lblversnum = New System.Windows.Forms.Label()
        Me.txtversnum = New System.Windows.Forms.TextBox()
        Me.lblexppassword = New System.Windows.Forms.Label()
        Me.txtexppassword = New System.Windows.Forms.TextBox()
        Me.butok = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(347, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 0
        Me.lblcurserver.Text = "Currently using:"
        '
        'lbltemptext
        '
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(230, 40)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(160, 32)
        Me.lbltemptext.TabIndex = 1
        Me.lbltemptext.Text = "Export Exam"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblexammode)
        Me.Panel1.Controls.Add(Me.rdoonline)
        Me.Panel1.Controls.Add(Me.rdooffline)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboexamname)
        Me.Panel1.Controls.Add(Me.lblsubtest)
        Me.Panel1.Controls.Add(Me.cbosubtest)
        Me.Panel1.Controls.Add(Me.lblversnum)
        Me.Panel1.Controls.Add(Me.txtversnum)
        Me.Panel1.Controls.Add(Me.lblexppassword)
        Me.Panel1.Controls.Add(Me.txtexppassword)
        Me.Panel1.Controls.Add(Me.butok)
        Me.Panel1.Controls.Add(Me.butcancel)
        Me.Panel1.Location = New System.Drawing.Point(40, 90)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(547, 300)
        Me.Panel1.TabIndex = 2
        '
        'lblexammode
        '
        Me.lblexammode.AutoSize = True
        Me.lblexammode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexammode.Location = New System.Drawing.Point(60, 20)
        Me.lblexammode.Name = "lblexammode"
        Me.lblexammode.Size = New System.Drawing.Size(80, 20)
        Me.lblexammode.TabIndex = 3
        Me.lblexammode.Text = "Exam Type:"
        '
        'rdoonline
        '
        Me.rdoonline.AutoSize = True
        Me.rdoonline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoonline.Location = New System.Drawing.Point(205, 18)
        Me.rdoonline.Name = "rdoonline"
        Me.rdoonline.Size = New System.Drawing.Size(69, 24)
        Me.rdoonline.TabIndex = 4
        Me.rdoonline.Text = "Online"
        '
        'rdooffline
        '
        Me.rdooffline.AutoSize = True
        Me.rdooffline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdooffline.Location = New System.Drawing.Point(305, 18)
        Me.rdooffline.Name = "rdooffline"
        Me.rdooffline.Size = New System.Drawing.Size(131, 24)
        Me.rdooffline.TabIndex = 5
        Me.rdooffline.Text = "Paper Pen Exam"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(60, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Select the Exam:"
        '
        'cboexamname
        '
        Me.cboexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboexamname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboexamname.FormattingEnabled = True
        Me.cboexamname.Location = New System.Drawing.Point(205, 59)
        Me.cboexamname.Name = "cboexamname"
        Me.cboexamname.Size = New System.Drawing.Size(280, 28)
        Me.cboexamname.TabIndex = 7
        '
        'lblsubtest
        '
        Me.lblsubtest.AutoSize = True
        Me.lblsubtest.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtest.Location = New System.Drawing.Point(60, 104)
        Me.lblsubtest.Name = "lblsubtest"
        Me.lblsubtest.Size = New System.Drawing.Size(94, 20)
        Me.lblsubtest.TabIndex = 8
        Me.lblsubtest.Text = "Test Module:"
        '
        'cbosubtest
        '
        Me.cbosubtest.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubtest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbosubtest.FormattingEnabled = True
        Me.cbosubtest.Location = New System.Drawing.Point(205, 101)
        Me.cbosubtest.Name = "cbosubtest"
        Me.cbosubtest.Size = New System.Drawing.Size(280, 28)
        Me.cbosubtest.TabIndex = 9
        '
        'lblversnum
        '
        Me.lblversnum.AutoSize = True
        Me.lblversnum.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblversnum.Location = New System.Drawing.Point(60, 146)
        Me.lblversnum.Name = "lblversnum"
        Me.lblversnum.Size = New System.Drawing.Size(128, 20)
        Me.lblversnum.TabIndex = 10
        Me.lblversnum.Text = "Version Number: *"
        '
        'txtversnum
        '
        Me.txtversnum.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtversnum.Location = New System.Drawing.Point(205, 143)
        Me.txtversnum.Name = "txtversnum"
        Me.txtversnum.Size = New System.Drawing.Size(280, 27)
        Me.txtversnum.TabIndex = 11
        '
        'lblexppassword
        '
        Me.lblexppassword.AutoSize = True
        Me.lblexppassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexppassword.Location = New System.Drawing.Point(60, 188)
        Me.lblexppassword.Name = "lblexppassword"
        Me.lblexppassword.Size = New System.Drawing.Size(130, 20)
        Me.lblexppassword.TabIndex = 12
        Me.lblexppassword.Text = "Export Password: *"
        '
        'txtexppassword
        '
        Me.txtexppassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexppassword.Location = New System.Drawing.Point(205, 185)
        Me.txtexppassword.Name = "txtexppassword"
        Me.txtexppassword.Size = New System.Drawing.Size(280, 27)
        Me.txtexppassword.TabIndex = 13
        Me.txtexppassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.Control
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(216, 240)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(132, 29)
        Me.butok.TabIndex = 14
        Me.butok.Text = "Export && Close"
        Me.butok.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(353, 240)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(132, 29)
        Me.butcancel.TabIndex = 15
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(40, 410)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 17)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Note: * Optional field"
        '
        'frmexportfiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(630, 470)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmexportfiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export Exam"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lbltemptext As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblexammode As System.Windows.Forms.Label
    Friend WithEvents rdoonline As System.Windows.Forms.RadioButton
    Friend WithEvents rdooffline As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboexamname As System.Windows.Forms.ComboBox
    Friend WithEvents lblsubtest As System.Windows.Forms.Label
    Friend WithEvents cbosubtest As System.Windows.Forms.ComboBox
    Friend WithEvents lblversnum As System.Windows.Forms.Label
    Friend WithEvents txtversnum As System.Windows.Forms.TextBox
    Friend WithEvents lblexppassword As System.Windows.Forms.Label
    Friend WithEvents txtexppassword As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class

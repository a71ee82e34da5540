<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexaminfo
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
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblexamname = New System.Windows.Forms.Label()
        Me.txtexamname = New System.Windows.Forms.TextBox()
        Me.lblexamnamedisp = New System.Windows.Forms.Label()
        Me.lblexamnumber = New System.Windows.Forms.Label()
        Me.txtexamnumber = New System.Windows.Forms.TextBox()
        Me.lblcompanyname = New System.Windows.Forms.Label()
        Me.txtcompanyname = New System.Windows.Forms.TextBox()
        Me.lblauthorname = New System.Windows.Forms.Label()
        Me.txtauthorname = New System.Windows.Forms.TextBox()
        Me.butok = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbltemptext
        '
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(230, 28)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(180, 32)
        Me.lbltemptext.TabIndex = 0
        Me.lbltemptext.Text = "Add New Exam"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblexamname)
        Me.Panel1.Controls.Add(Me.txtexamname)
        Me.Panel1.Controls.Add(Me.lblexamnamedisp)
        Me.Panel1.Controls.Add(Me.lblexamnumber)
        Me.Panel1.Controls.Add(Me.txtexamnumber)
        Me.Panel1.Controls.Add(Me.lblcompanyname)
        Me.Panel1.Controls.Add(Me.txtcompanyname)
        Me.Panel1.Controls.Add(Me.lblauthorname)
        Me.Panel1.Controls.Add(Me.txtauthorname)
        Me.Panel1.Controls.Add(Me.butok)
        Me.Panel1.Controls.Add(Me.butcancel)
        Me.Panel1.Location = New System.Drawing.Point(43, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(574, 230)
        Me.Panel1.TabIndex = 1
        '
        'lblexamname
        '
        Me.lblexamname.AutoSize = True
        Me.lblexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamname.Location = New System.Drawing.Point(60, 25)
        Me.lblexamname.Name = "lblexamname"
        Me.lblexamname.Size = New System.Drawing.Size(90, 20)
        Me.lblexamname.TabIndex = 2
        Me.lblexamname.Text = "Exam Name:"
        '
        'txtexamname
        '
        Me.txtexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexamname.Location = New System.Drawing.Point(230, 22)
        Me.txtexamname.Name = "txtexamname"
        Me.txtexamname.Size = New System.Drawing.Size(280, 27)
        Me.txtexamname.TabIndex = 3
        '
        'lblexamnamedisp
        '
        Me.lblexamnamedisp.AutoSize = True
        Me.lblexamnamedisp.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamnamedisp.Location = New System.Drawing.Point(230, 25)
        Me.lblexamnamedisp.Name = "lblexamnamedisp"
        Me.lblexamnamedisp.Size = New System.Drawing.Size(0, 20)
        Me.lblexamnamedisp.TabIndex = 4
        Me.lblexamnamedisp.Text = ""
        '
        'lblexamnumber
        '
        Me.lblexamnumber.AutoSize = True
        Me.lblexamnumber.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamnumber.Location = New System.Drawing.Point(60, 65)
        Me.lblexamnumber.Name = "lblexamnumber"
        Me.lblexamnumber.Size = New System.Drawing.Size(105, 20)
        Me.lblexamnumber.TabIndex = 5
        Me.lblexamnumber.Text = "Exam Number:"
        '
        'txtexamnumber
        '
        Me.txtexamnumber.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexamnumber.Location = New System.Drawing.Point(230, 62)
        Me.txtexamnumber.Name = "txtexamnumber"
        Me.txtexamnumber.Size = New System.Drawing.Size(280, 27)
        Me.txtexamnumber.TabIndex = 6
        '
        'lblcompanyname
        '
        Me.lblcompanyname.AutoSize = True
        Me.lblcompanyname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcompanyname.Location = New System.Drawing.Point(60, 105)
        Me.lblcompanyname.Name = "lblcompanyname"
        Me.lblcompanyname.Size = New System.Drawing.Size(118, 20)
        Me.lblcompanyname.TabIndex = 7
        Me.lblcompanyname.Text = "Company Name:"
        '
        'txtcompanyname
        '
        Me.txtcompanyname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcompanyname.Location = New System.Drawing.Point(230, 102)
        Me.txtcompanyname.Name = "txtcompanyname"
        Me.txtcompanyname.Size = New System.Drawing.Size(280, 27)
        Me.txtcompanyname.TabIndex = 8
        '
        'lblauthorname
        '
        Me.lblauthorname.AutoSize = True
        Me.lblauthorname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblauthorname.Location = New System.Drawing.Point(60, 145)
        Me.lblauthorname.Name = "lblauthorname"
        Me.lblauthorname.Size = New System.Drawing.Size(101, 20)
        Me.lblauthorname.TabIndex = 9
        Me.lblauthorname.Text = "Author Name:"
        '
        'txtauthorname
        '
        Me.txtauthorname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtauthorname.Location = New System.Drawing.Point(230, 142)
        Me.txtauthorname.Name = "txtauthorname"
        Me.txtauthorname.Size = New System.Drawing.Size(280, 27)
        Me.txtauthorname.TabIndex = 10
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.Control
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(327, 185)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(86, 29)
        Me.butok.TabIndex = 11
        Me.butok.Text = "OK"
        Me.butok.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(424, 185)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(86, 29)
        Me.butcancel.TabIndex = 12
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'frmexaminfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(660, 340)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmexaminfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add New Exam"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbltemptext As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblexamname As System.Windows.Forms.Label
    Friend WithEvents txtexamname As System.Windows.Forms.TextBox
    Friend WithEvents lblexamnamedisp As System.Windows.Forms.Label
    Friend WithEvents lblexamnumber As System.Windows.Forms.Label
    Friend WithEvents txtexamnumber As System.Windows.Forms.TextBox
    Friend WithEvents lblcompanyname As System.Windows.Forms.Label
    Friend WithEvents txtcompanyname As System.Windows.Forms.TextBox
    Friend WithEvents lblauthorname As System.Windows.Forms.Label
    Friend WithEvents txtauthorname As System.Windows.Forms.TextBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class

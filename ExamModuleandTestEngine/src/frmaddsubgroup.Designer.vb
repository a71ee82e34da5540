<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmaddsubgroup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmaddsubgroup))
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblsecname = New System.Windows.Forms.Label()
        Me.cbosectioname = New System.Windows.Forms.ComboBox()
        Me.lblselsec = New System.Windows.Forms.Label()
        Me.cboclassname = New System.Windows.Forms.ComboBox()
        Me.lblclassname = New System.Windows.Forms.Label()
        Me.lblselclass = New System.Windows.Forms.Label()
        Me.txtgroupname = New System.Windows.Forms.TextBox()
        Me.lblgroupname = New System.Windows.Forms.Label()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.butok = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(331, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 71
        Me.lblcurserver.Text = "Currently using:"
        '
        'lbltemptext
        '
        Me.lbltemptext.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(259, 37)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(141, 32)
        Me.lbltemptext.TabIndex = 70
        Me.lbltemptext.Text = "Add Group"
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(40, 304)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 69
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblsecname)
        Me.Panel1.Controls.Add(Me.cbosectioname)
        Me.Panel1.Controls.Add(Me.lblselsec)
        Me.Panel1.Controls.Add(Me.cboclassname)
        Me.Panel1.Controls.Add(Me.lblclassname)
        Me.Panel1.Controls.Add(Me.lblselclass)
        Me.Panel1.Controls.Add(Me.txtgroupname)
        Me.Panel1.Controls.Add(Me.lblgroupname)
        Me.Panel1.Controls.Add(Me.butcancel)
        Me.Panel1.Controls.Add(Me.butok)
        Me.Panel1.Location = New System.Drawing.Point(43, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(547, 207)
        Me.Panel1.TabIndex = 68
        '
        'lblsecname
        '
        Me.lblsecname.AutoSize = True
        Me.lblsecname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsecname.Location = New System.Drawing.Point(194, 77)
        Me.lblsecname.Name = "lblsecname"
        Me.lblsecname.Size = New System.Drawing.Size(67, 20)
        Me.lblsecname.TabIndex = 73
        Me.lblsecname.Text = "secname"
        '
        'cbosectioname
        '
        Me.cbosectioname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosectioname.FormattingEnabled = True
        Me.cbosectioname.Location = New System.Drawing.Point(193, 74)
        Me.cbosectioname.Name = "cbosectioname"
        Me.cbosectioname.Size = New System.Drawing.Size(270, 28)
        Me.cbosectioname.TabIndex = 11
        Me.cbosectioname.Text = "[SELECT]"
        '
        'lblselsec
        '
        Me.lblselsec.AutoSize = True
        Me.lblselsec.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselsec.Location = New System.Drawing.Point(75, 77)
        Me.lblselsec.Name = "lblselsec"
        Me.lblselsec.Size = New System.Drawing.Size(100, 20)
        Me.lblselsec.TabIndex = 10
        Me.lblselsec.Text = "Select section"
        '
        'cboclassname
        '
        Me.cboclassname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboclassname.FormattingEnabled = True
        Me.cboclassname.Location = New System.Drawing.Point(193, 30)
        Me.cboclassname.Name = "cboclassname"
        Me.cboclassname.Size = New System.Drawing.Size(270, 28)
        Me.cboclassname.TabIndex = 9
        Me.cboclassname.Text = "[SELECT]"
        '
        'lblclassname
        '
        Me.lblclassname.AutoSize = True
        Me.lblclassname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblclassname.Location = New System.Drawing.Point(195, 34)
        Me.lblclassname.Name = "lblclassname"
        Me.lblclassname.Size = New System.Drawing.Size(77, 20)
        Me.lblclassname.TabIndex = 72
        Me.lblclassname.Text = "classname"
        '
        'lblselclass
        '
        Me.lblselclass.AutoSize = True
        Me.lblselclass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselclass.Location = New System.Drawing.Point(75, 33)
        Me.lblselclass.Name = "lblselclass"
        Me.lblselclass.Size = New System.Drawing.Size(86, 20)
        Me.lblselclass.TabIndex = 8
        Me.lblselclass.Text = "Select Class"
        '
        'txtgroupname
        '
        Me.txtgroupname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtgroupname.Location = New System.Drawing.Point(193, 117)
        Me.txtgroupname.Name = "txtgroupname"
        Me.txtgroupname.Size = New System.Drawing.Size(270, 27)
        Me.txtgroupname.TabIndex = 2
        '
        'lblgroupname
        '
        Me.lblgroupname.AutoSize = True
        Me.lblgroupname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgroupname.Location = New System.Drawing.Point(75, 120)
        Me.lblgroupname.Name = "lblgroupname"
        Me.lblgroupname.Size = New System.Drawing.Size(97, 20)
        Me.lblgroupname.TabIndex = 1
        Me.lblgroupname.Text = "Group Name:"
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(417, 162)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(86, 29)
        Me.butcancel.TabIndex = 4
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.Control
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(319, 162)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(86, 29)
        Me.butok.TabIndex = 3
        Me.butok.Text = "OK"
        Me.butok.UseVisualStyleBackColor = False
        '
        'frmaddsubgroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(646, 329)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.lblhelp)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmaddsubgroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Group"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents lbltemptext As System.Windows.Forms.Label
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtgroupname As System.Windows.Forms.TextBox
    Friend WithEvents lblgroupname As System.Windows.Forms.Label
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents cboclassname As System.Windows.Forms.ComboBox
    Friend WithEvents lblselclass As System.Windows.Forms.Label
    Friend WithEvents cbosectioname As System.Windows.Forms.ComboBox
    Friend WithEvents lblselsec As System.Windows.Forms.Label
    Friend WithEvents lblsecname As System.Windows.Forms.Label
    Friend WithEvents lblclassname As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcandidatedetails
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
        Me.lblcandname = New System.Windows.Forms.Label()
        Me.txtcandname = New System.Windows.Forms.TextBox()
        Me.lbluserid = New System.Windows.Forms.Label()
        Me.txtuserid = New System.Windows.Forms.TextBox()
        Me.lblemailid = New System.Windows.Forms.Label()
        Me.txtemailid = New System.Windows.Forms.TextBox()
        Me.lblpassword = New System.Windows.Forms.Label()
        Me.txtpassword = New System.Windows.Forms.TextBox()
        Me.lblprofpic = New System.Windows.Forms.Label()
        Me.txtprofpic = New System.Windows.Forms.TextBox()
        Me.butbrowse = New System.Windows.Forms.Button()
        Me.lblselclass = New System.Windows.Forms.Label()
        Me.cboclassname = New System.Windows.Forms.ComboBox()
        Me.lblselsec = New System.Windows.Forms.Label()
        Me.cbosectioname = New System.Windows.Forms.ComboBox()
        Me.lblselgrp = New System.Windows.Forms.Label()
        Me.cbogroupname = New System.Windows.Forms.ComboBox()
        Me.butok = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(345, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 67
        Me.lblcurserver.Text = "Currently using:"
        '
        'lbltemptext
        '
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(230, 46)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(180, 32)
        Me.lbltemptext.TabIndex = 66
        Me.lbltemptext.Text = "Add Candidate"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblcandname)
        Me.Panel1.Controls.Add(Me.txtcandname)
        Me.Panel1.Controls.Add(Me.lbluserid)
        Me.Panel1.Controls.Add(Me.txtuserid)
        Me.Panel1.Controls.Add(Me.lblemailid)
        Me.Panel1.Controls.Add(Me.txtemailid)
        Me.Panel1.Controls.Add(Me.lblpassword)
        Me.Panel1.Controls.Add(Me.txtpassword)
        Me.Panel1.Controls.Add(Me.lblprofpic)
        Me.Panel1.Controls.Add(Me.txtprofpic)
        Me.Panel1.Controls.Add(Me.butbrowse)
        Me.Panel1.Controls.Add(Me.lblselclass)
        Me.Panel1.Controls.Add(Me.cboclassname)
        Me.Panel1.Controls.Add(Me.lblselsec)
        Me.Panel1.Controls.Add(Me.cbosectioname)
        Me.Panel1.Controls.Add(Me.lblselgrp)
        Me.Panel1.Controls.Add(Me.cbogroupname)
        Me.Panel1.Controls.Add(Me.butok)
        Me.Panel1.Controls.Add(Me.butcancel)
        Me.Panel1.Location = New System.Drawing.Point(43, 87)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(547, 390)
        Me.Panel1.TabIndex = 64
        '
        'lblcandname
        '
        Me.lblcandname.AutoSize = True
        Me.lblcandname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcandname.Location = New System.Drawing.Point(60, 23)
        Me.lblcandname.Name = "lblcandname"
        Me.lblcandname.Size = New System.Drawing.Size(120, 20)
        Me.lblcandname.TabIndex = 0
        Me.lblcandname.Text = "Candidate Name:"
        '
        'txtcandname
        '
        Me.txtcandname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcandname.Location = New System.Drawing.Point(233, 20)
        Me.txtcandname.Name = "txtcandname"
        Me.txtcandname.Size = New System.Drawing.Size(270, 27)
        Me.txtcandname.TabIndex = 1
        '
        'lbluserid
        '
        Me.lbluserid.AutoSize = True
        Me.lbluserid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbluserid.Location = New System.Drawing.Point(60, 63)
        Me.lbluserid.Name = "lbluserid"
        Me.lbluserid.Size = New System.Drawing.Size(120, 20)
        Me.lbluserid.TabIndex = 2
        Me.lbluserid.Text = "User Id:"
        '
        'txtuserid
        '
        Me.txtuserid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtuserid.Location = New System.Drawing.Point(233, 60)
        Me.txtuserid.Name = "txtuserid"
        Me.txtuserid.Size = New System.Drawing.Size(270, 27)
        Me.txtuserid.TabIndex = 3
        '
        'lblemailid
        '
        Me.lblemailid.AutoSize = True
        Me.lblemailid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblemailid.Location = New System.Drawing.Point(60, 103)
        Me.lblemailid.Name = "lblemailid"
        Me.lblemailid.Size = New System.Drawing.Size(120, 20)
        Me.lblemailid.TabIndex = 4
        Me.lblemailid.Text = "Email Id:"
        '
        'txtemailid
        '
        Me.txtemailid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtemailid.Location = New System.Drawing.Point(233, 100)
        Me.txtemailid.Name = "txtemailid"
        Me.txtemailid.Size = New System.Drawing.Size(270, 27)
        Me.txtemailid.TabIndex = 5
        '
        'lblpassword
        '
        Me.lblpassword.AutoSize = True
        Me.lblpassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpassword.Location = New System.Drawing.Point(60, 143)
        Me.lblpassword.Name = "lblpassword"
        Me.lblpassword.Size = New System.Drawing.Size(120, 20)
        Me.lblpassword.TabIndex = 6
        Me.lblpassword.Text = "Password:"
        '
        'txtpassword
        '
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassword.Location = New System.Drawing.Point(233, 140)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.Size = New System.Drawing.Size(270, 27)
        Me.txtpassword.TabIndex = 7
        '
        'lblprofpic
        '
        Me.lblprofpic.AutoSize = True
        Me.lblprofpic.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblprofpic.Location = New System.Drawing.Point(60, 183)
        Me.lblprofpic.Name = "lblprofpic"
        Me.lblprofpic.Size = New System.Drawing.Size(120, 20)
        Me.lblprofpic.TabIndex = 8
        Me.lblprofpic.Text = "Profile Picture:"
        '
        'txtprofpic
        '
        Me.txtprofpic.ReadOnly = True
        Me.txtprofpic.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtprofpic.Location = New System.Drawing.Point(233, 180)
        Me.txtprofpic.Name = "txtprofpic"
        Me.txtprofpic.Size = New System.Drawing.Size(180, 27)
        Me.txtprofpic.TabIndex = 9
        '
        'butbrowse
        '
        Me.butbrowse.BackColor = System.Drawing.SystemColors.Control
        Me.butbrowse.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butbrowse.Location = New System.Drawing.Point(417, 179)
        Me.butbrowse.Name = "butbrowse"
        Me.butbrowse.Size = New System.Drawing.Size(86, 29)
        Me.butbrowse.TabIndex = 10
        Me.butbrowse.Text = "Browse"
        Me.butbrowse.UseVisualStyleBackColor = False
        '
        'lblselclass
        '
        Me.lblselclass.AutoSize = True
        Me.lblselclass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselclass.Location = New System.Drawing.Point(60, 223)
        Me.lblselclass.Name = "lblselclass"
        Me.lblselclass.Size = New System.Drawing.Size(120, 20)
        Me.lblselclass.TabIndex = 11
        Me.lblselclass.Text = "Select Class"
        '
        'cboclassname
        '
        Me.cboclassname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboclassname.FormattingEnabled = True
        Me.cboclassname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboclassname.Location = New System.Drawing.Point(233, 220)
        Me.cboclassname.Name = "cboclassname"
        Me.cboclassname.Size = New System.Drawing.Size(270, 28)
        Me.cboclassname.TabIndex = 12
        '
        'lblselsec
        '
        Me.lblselsec.AutoSize = True
        Me.lblselsec.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselsec.Location = New System.Drawing.Point(60, 263)
        Me.lblselsec.Name = "lblselsec"
        Me.lblselsec.Size = New System.Drawing.Size(120, 20)
        Me.lblselsec.TabIndex = 13
        Me.lblselsec.Text = "Select Section"
        '
        'cbosectioname
        '
        Me.cbosectioname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbosectioname.FormattingEnabled = True
        Me.cbosectioname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosectioname.Location = New System.Drawing.Point(233, 260)
        Me.cbosectioname.Name = "cbosectioname"
        Me.cbosectioname.Size = New System.Drawing.Size(270, 28)
        Me.cbosectioname.TabIndex = 14
        '
        'lblselgrp
        '
        Me.lblselgrp.AutoSize = True
        Me.lblselgrp.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselgrp.Location = New System.Drawing.Point(60, 303)
        Me.lblselgrp.Name = "lblselgrp"
        Me.lblselgrp.Size = New System.Drawing.Size(120, 20)
        Me.lblselgrp.TabIndex = 15
        Me.lblselgrp.Text = "Select Group"
        '
        'cbogroupname
        '
        Me.cbogroupname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbogroupname.FormattingEnabled = True
        Me.cbogroupname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbogroupname.Location = New System.Drawing.Point(233, 300)
        Me.cbogroupname.Name = "cbogroupname"
        Me.cbogroupname.Size = New System.Drawing.Size(270, 28)
        Me.cbogroupname.TabIndex = 16
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.Control
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(320, 345)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(86, 29)
        Me.butok.TabIndex = 17
        Me.butok.Text = "OK"
        Me.butok.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(417, 345)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(86, 29)
        Me.butcancel.TabIndex = 18
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'frmcandidatedetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(660, 502)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmcandidatedetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Candidate"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblcurserver As Label
    Friend WithEvents lbltemptext As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblcandname As Label
    Friend WithEvents txtcandname As TextBox
    Friend WithEvents lbluserid As Label
    Friend WithEvents txtuserid As TextBox
    Friend WithEvents lblemailid As Label
    Friend WithEvents txtemailid As TextBox
    Friend WithEvents lblpassword As Label
    Friend WithEvents txtpassword As TextBox
    Friend WithEvents lblprofpic As Label
    Friend WithEvents txtprofpic As TextBox
    Friend WithEvents butbrowse As Button
    Friend WithEvents lblselclass As Label
    Friend WithEvents cboclassname As ComboBox
    Friend WithEvents lblselsec As Label
    Friend WithEvents cbosectioname As ComboBox
    Friend WithEvents lblselgrp As Label
    Friend WithEvents cbogroupname As ComboBox
    Friend WithEvents butok As Button
    Friend WithEvents butcancel As Button
End Class

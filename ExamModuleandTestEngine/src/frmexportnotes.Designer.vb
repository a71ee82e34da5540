<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexportnotes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmexportnotes))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cbosubtest = New System.Windows.Forms.ComboBox()
        Me.txtfilename = New System.Windows.Forms.TextBox()
        Me.lblsubtest = New System.Windows.Forms.Label()
        Me.lblfilename = New System.Windows.Forms.Label()
        Me.txtexppassword = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtversnum = New System.Windows.Forms.TextBox()
        Me.lblpasswd = New System.Windows.Forms.Label()
        Me.cbosubject = New System.Windows.Forms.ComboBox()
        Me.lblsubject = New System.Windows.Forms.Label()
        Me.cbonotes = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbosubtopic = New System.Windows.Forms.ComboBox()
        Me.lblsubtopic = New System.Windows.Forms.Label()
        Me.cbotopic = New System.Windows.Forms.ComboBox()
        Me.lbltopic = New System.Windows.Forms.Label()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.butok = New System.Windows.Forms.Button()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cbosubtest)
        Me.Panel1.Controls.Add(Me.txtfilename)
        Me.Panel1.Controls.Add(Me.lblsubtest)
        Me.Panel1.Controls.Add(Me.lblfilename)
        Me.Panel1.Controls.Add(Me.txtexppassword)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtversnum)
        Me.Panel1.Controls.Add(Me.lblpasswd)
        Me.Panel1.Controls.Add(Me.cbosubject)
        Me.Panel1.Controls.Add(Me.lblsubject)
        Me.Panel1.Location = New System.Drawing.Point(40, 241)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(547, 239)
        Me.Panel1.TabIndex = 21
        '
        'cbosubtest
        '
        Me.cbosubtest.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubtest.FormattingEnabled = True
        Me.cbosubtest.Location = New System.Drawing.Point(205, 66)
        Me.cbosubtest.Name = "cbosubtest"
        Me.cbosubtest.Size = New System.Drawing.Size(280, 28)
        Me.cbosubtest.TabIndex = 62
        '
        'txtfilename
        '
        Me.txtfilename.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfilename.Location = New System.Drawing.Point(209, 186)
        Me.txtfilename.Name = "txtfilename"
        Me.txtfilename.Size = New System.Drawing.Size(278, 27)
        Me.txtfilename.TabIndex = 15
        '
        'lblsubtest
        '
        Me.lblsubtest.AutoSize = True
        Me.lblsubtest.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtest.Location = New System.Drawing.Point(69, 69)
        Me.lblsubtest.Name = "lblsubtest"
        Me.lblsubtest.Size = New System.Drawing.Size(99, 20)
        Me.lblsubtest.TabIndex = 61
        Me.lblsubtest.Text = "Content Mod:"
        '
        'lblfilename
        '
        Me.lblfilename.AutoSize = True
        Me.lblfilename.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfilename.Location = New System.Drawing.Point(69, 189)
        Me.lblfilename.Name = "lblfilename"
        Me.lblfilename.Size = New System.Drawing.Size(79, 20)
        Me.lblfilename.TabIndex = 14
        Me.lblfilename.Text = "File Name:"
        '
        'txtexppassword
        '
        Me.txtexppassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexppassword.Location = New System.Drawing.Point(209, 149)
        Me.txtexppassword.Name = "txtexppassword"
        Me.txtexppassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtexppassword.Size = New System.Drawing.Size(276, 27)
        Me.txtexppassword.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(67, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 20)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Export Password: *"
        '
        'txtversnum
        '
        Me.txtversnum.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtversnum.Location = New System.Drawing.Point(207, 110)
        Me.txtversnum.Name = "txtversnum"
        Me.txtversnum.Size = New System.Drawing.Size(278, 27)
        Me.txtversnum.TabIndex = 10
        '
        'lblpasswd
        '
        Me.lblpasswd.AutoSize = True
        Me.lblpasswd.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpasswd.Location = New System.Drawing.Point(67, 113)
        Me.lblpasswd.Name = "lblpasswd"
        Me.lblpasswd.Size = New System.Drawing.Size(128, 20)
        Me.lblpasswd.TabIndex = 11
        Me.lblpasswd.Text = "Version Number: *"
        '
        'cbosubject
        '
        Me.cbosubject.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubject.FormattingEnabled = True
        Me.cbosubject.Location = New System.Drawing.Point(205, 24)
        Me.cbosubject.Name = "cbosubject"
        Me.cbosubject.Size = New System.Drawing.Size(280, 28)
        Me.cbosubject.TabIndex = 5
        Me.cbosubject.Text = "[SELECT]"
        '
        'lblsubject
        '
        Me.lblsubject.AutoSize = True
        Me.lblsubject.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubject.Location = New System.Drawing.Point(67, 28)
        Me.lblsubject.Name = "lblsubject"
        Me.lblsubject.Size = New System.Drawing.Size(95, 20)
        Me.lblsubject.TabIndex = 4
        Me.lblsubject.Text = "Select Level1"
        '
        'cbonotes
        '
        Me.cbonotes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbonotes.FormattingEnabled = True
        Me.cbonotes.Items.AddRange(New Object() {"All Content", "Level1"})
        Me.cbonotes.Location = New System.Drawing.Point(853, 299)
        Me.cbonotes.Name = "cbonotes"
        Me.cbonotes.Size = New System.Drawing.Size(162, 28)
        Me.cbonotes.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(871, 266)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Content"
        '
        'cbosubtopic
        '
        Me.cbosubtopic.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubtopic.FormattingEnabled = True
        Me.cbosubtopic.Location = New System.Drawing.Point(875, 206)
        Me.cbosubtopic.Name = "cbosubtopic"
        Me.cbosubtopic.Size = New System.Drawing.Size(280, 25)
        Me.cbosubtopic.TabIndex = 9
        Me.cbosubtopic.Text = "[SELECT]"
        Me.cbosubtopic.Visible = False
        '
        'lblsubtopic
        '
        Me.lblsubtopic.AutoSize = True
        Me.lblsubtopic.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubtopic.Location = New System.Drawing.Point(918, 106)
        Me.lblsubtopic.Name = "lblsubtopic"
        Me.lblsubtopic.Size = New System.Drawing.Size(82, 17)
        Me.lblsubtopic.TabIndex = 8
        Me.lblsubtopic.Text = "Select Level3"
        Me.lblsubtopic.Visible = False
        '
        'cbotopic
        '
        Me.cbotopic.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbotopic.FormattingEnabled = True
        Me.cbotopic.Location = New System.Drawing.Point(875, 171)
        Me.cbotopic.Name = "cbotopic"
        Me.cbotopic.Size = New System.Drawing.Size(280, 25)
        Me.cbotopic.TabIndex = 7
        Me.cbotopic.Text = "[SELECT]"
        Me.cbotopic.Visible = False
        '
        'lbltopic
        '
        Me.lbltopic.AutoSize = True
        Me.lbltopic.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltopic.Location = New System.Drawing.Point(918, 134)
        Me.lbltopic.Name = "lbltopic"
        Me.lbltopic.Size = New System.Drawing.Size(82, 17)
        Me.lbltopic.TabIndex = 6
        Me.lbltopic.Text = "Select Level2"
        Me.lbltopic.Visible = False
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(455, 500)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(132, 29)
        Me.butcancel.TabIndex = 3
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.Control
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(317, 500)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(132, 29)
        Me.butok.TabIndex = 2
        Me.butok.Text = "Export && Close"
        Me.butok.UseVisualStyleBackColor = False
        '
        'lbltemptext
        '
        Me.lbltemptext.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(210, 48)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(189, 32)
        Me.lbltemptext.TabIndex = 24
        Me.lbltemptext.Text = "Export Content"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(49, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(504, 136)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(94, 512)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 17)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Note: * Optional field"
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(37, 512)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 27
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(347, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 60
        Me.lblcurserver.Text = "Currently using:"
        '
        'frmexportnotes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(630, 554)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.lblhelp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.butok)
        Me.Controls.Add(Me.cbonotes)
        Me.Controls.Add(Me.cbosubtopic)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbotopic)
        Me.Controls.Add(Me.lblsubtopic)
        Me.Controls.Add(Me.lbltopic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmexportnotes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export Content"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cbosubject As System.Windows.Forms.ComboBox
    Friend WithEvents lblsubject As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents cbonotes As System.Windows.Forms.ComboBox
    Friend WithEvents butok As System.Windows.Forms.Button
    Friend WithEvents cbosubtopic As System.Windows.Forms.ComboBox
    Friend WithEvents lblsubtopic As System.Windows.Forms.Label
    Friend WithEvents cbotopic As System.Windows.Forms.ComboBox
    Friend WithEvents lbltopic As System.Windows.Forms.Label
    Friend WithEvents lbltemptext As System.Windows.Forms.Label
    Friend WithEvents txtexppassword As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtversnum As System.Windows.Forms.TextBox
    Friend WithEvents lblpasswd As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtfilename As System.Windows.Forms.TextBox
    Friend WithEvents lblfilename As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents cbosubtest As System.Windows.Forms.ComboBox
    Friend WithEvents lblsubtest As System.Windows.Forms.Label
End Class

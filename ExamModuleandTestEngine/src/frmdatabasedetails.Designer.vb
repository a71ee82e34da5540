<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmdatabasedetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmdatabasedetails))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtemailid = New System.Windows.Forms.TextBox()
        Me.lblemailid = New System.Windows.Forms.Label()
        Me.lblcurrentconfiguration = New System.Windows.Forms.Label()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtserverurl = New System.Windows.Forms.TextBox()
        Me.lblserverurl = New System.Windows.Forms.Label()
        Me.butdefault = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.butsubmit = New System.Windows.Forms.Button()
        Me.txtdatabasehost = New System.Windows.Forms.TextBox()
        Me.txtpassword = New System.Windows.Forms.TextBox()
        Me.txtusername = New System.Windows.Forms.TextBox()
        Me.txtdatabasename = New System.Windows.Forms.TextBox()
        Me.lbldatabasehost = New System.Windows.Forms.Label()
        Me.lblpassword = New System.Windows.Forms.Label()
        Me.lblusername = New System.Windows.Forms.Label()
        Me.lbldatabasename = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtemailid)
        Me.Panel1.Controls.Add(Me.lblemailid)
        Me.Panel1.Controls.Add(Me.lblcurrentconfiguration)
        Me.Panel1.Controls.Add(Me.butcancel)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtserverurl)
        Me.Panel1.Controls.Add(Me.lblserverurl)
        Me.Panel1.Controls.Add(Me.butdefault)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.butsubmit)
        Me.Panel1.Controls.Add(Me.txtdatabasehost)
        Me.Panel1.Controls.Add(Me.txtpassword)
        Me.Panel1.Controls.Add(Me.txtusername)
        Me.Panel1.Controls.Add(Me.txtdatabasename)
        Me.Panel1.Controls.Add(Me.lbldatabasehost)
        Me.Panel1.Controls.Add(Me.lblpassword)
        Me.Panel1.Controls.Add(Me.lblusername)
        Me.Panel1.Controls.Add(Me.lbldatabasename)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(29, 97)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(756, 467)
        Me.Panel1.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(420, 350)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(260, 51)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Please enter an email id which is registered" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with your domain to send " & _
    "out emails." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Example : webmaster@yourdomain.com)"
        '
        'txtemailid
        '
        Me.txtemailid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtemailid.Location = New System.Drawing.Point(164, 347)
        Me.txtemailid.Name = "txtemailid"
        Me.txtemailid.Size = New System.Drawing.Size(237, 27)
        Me.txtemailid.TabIndex = 6
        '
        'lblemailid
        '
        Me.lblemailid.AutoSize = True
        Me.lblemailid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblemailid.Location = New System.Drawing.Point(29, 352)
        Me.lblemailid.Name = "lblemailid"
        Me.lblemailid.Size = New System.Drawing.Size(66, 20)
        Me.lblemailid.TabIndex = 24
        Me.lblemailid.Text = "Email-id"
        '
        'lblcurrentconfiguration
        '
        Me.lblcurrentconfiguration.AutoSize = True
        Me.lblcurrentconfiguration.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurrentconfiguration.Location = New System.Drawing.Point(14, 8)
        Me.lblcurrentconfiguration.Name = "lblcurrentconfiguration"
        Me.lblcurrentconfiguration.Size = New System.Drawing.Size(77, 30)
        Me.lblcurrentconfiguration.TabIndex = 11
        Me.lblcurrentconfiguration.Text = "Label6"
        '
        'butcancel
        '
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(601, 424)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(146, 33)
        Me.butcancel.TabIndex = 8
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(420, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(226, 34)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "URL of the server " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( Ex: https://www.mysite.example/Author)"
        '
        'txtserverurl
        '
        Me.txtserverurl.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtserverurl.Location = New System.Drawing.Point(164, 102)
        Me.txtserverurl.Name = "txtserverurl"
        Me.txtserverurl.Size = New System.Drawing.Size(237, 27)
        Me.txtserverurl.TabIndex = 1
        '
        'lblserverurl
        '
        Me.lblserverurl.AutoSize = True
        Me.lblserverurl.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblserverurl.Location = New System.Drawing.Point(29, 104)
        Me.lblserverurl.Name = "lblserverurl"
        Me.lblserverurl.Size = New System.Drawing.Size(87, 20)
        Me.lblserverurl.TabIndex = 9
        Me.lblserverurl.Text = "Server URL"
        '
        'butdefault
        '
        Me.butdefault.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdefault.Location = New System.Drawing.Point(297, 424)
        Me.butdefault.Name = "butdefault"
        Me.butdefault.Size = New System.Drawing.Size(146, 33)
        Me.butdefault.TabIndex = 9
        Me.butdefault.Tag = ""
        Me.butdefault.Text = "Switch to Default"
        Me.butdefault.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(420, 306)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(299, 34)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "You should be able to get this info from your web" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "host. If l" & _
    "ocal host doesn't work." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(420, 260)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(154, 34)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Your Database password" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ex: guess@23#)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(420, 203)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(309, 51)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Your Database User Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ex: mysite_laas) User name is usually app" & _
    "ended to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "database name."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(420, 151)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(257, 34)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "The name of the database you want to use" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Ex: mysite_laas_db)"
        '
        'butsubmit
        '
        Me.butsubmit.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsubmit.Location = New System.Drawing.Point(449, 424)
        Me.butsubmit.Name = "butsubmit"
        Me.butsubmit.Size = New System.Drawing.Size(146, 33)
        Me.butsubmit.TabIndex = 7
        Me.butsubmit.Text = "Submit"
        Me.butsubmit.UseVisualStyleBackColor = True
        '
        'txtdatabasehost
        '
        Me.txtdatabasehost.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdatabasehost.Location = New System.Drawing.Point(164, 306)
        Me.txtdatabasehost.Name = "txtdatabasehost"
        Me.txtdatabasehost.Size = New System.Drawing.Size(237, 27)
        Me.txtdatabasehost.TabIndex = 5
        '
        'txtpassword
        '
        Me.txtpassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpassword.Location = New System.Drawing.Point(164, 257)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.Size = New System.Drawing.Size(237, 27)
        Me.txtpassword.TabIndex = 4
        '
        'txtusername
        '
        Me.txtusername.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtusername.Location = New System.Drawing.Point(164, 205)
        Me.txtusername.Name = "txtusername"
        Me.txtusername.Size = New System.Drawing.Size(237, 27)
        Me.txtusername.TabIndex = 3
        '
        'txtdatabasename
        '
        Me.txtdatabasename.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdatabasename.Location = New System.Drawing.Point(164, 152)
        Me.txtdatabasename.Name = "txtdatabasename"
        Me.txtdatabasename.Size = New System.Drawing.Size(237, 27)
        Me.txtdatabasename.TabIndex = 2
        '
        'lbldatabasehost
        '
        Me.lbldatabasehost.AutoSize = True
        Me.lbldatabasehost.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldatabasehost.Location = New System.Drawing.Point(29, 310)
        Me.lbldatabasehost.Name = "lbldatabasehost"
        Me.lbldatabasehost.Size = New System.Drawing.Size(111, 20)
        Me.lbldatabasehost.TabIndex = 13
        Me.lbldatabasehost.Text = "Database Host"
        '
        'lblpassword
        '
        Me.lblpassword.AutoSize = True
        Me.lblpassword.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpassword.Location = New System.Drawing.Point(29, 259)
        Me.lblpassword.Name = "lblpassword"
        Me.lblpassword.Size = New System.Drawing.Size(76, 20)
        Me.lblpassword.TabIndex = 12
        Me.lblpassword.Text = "Password"
        '
        'lblusername
        '
        Me.lblusername.AutoSize = True
        Me.lblusername.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblusername.Location = New System.Drawing.Point(29, 207)
        Me.lblusername.Name = "lblusername"
        Me.lblusername.Size = New System.Drawing.Size(87, 20)
        Me.lblusername.TabIndex = 11
        Me.lblusername.Text = "User Name"
        '
        'lbldatabasename
        '
        Me.lbldatabasename.AutoSize = True
        Me.lbldatabasename.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldatabasename.Location = New System.Drawing.Point(29, 155)
        Me.lbldatabasename.Name = "lbldatabasename"
        Me.lbldatabasename.Size = New System.Drawing.Size(120, 20)
        Me.lbldatabasename.TabIndex = 10
        Me.lbldatabasename.Text = "Database Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(696, 20)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Below you should enter your database connection details. If your not sure about th" & _
    "ese contact your host."
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(29, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(756, 80)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'frmdatabasedetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(817, 586)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmdatabasedetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database Connection Details"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butsubmit As System.Windows.Forms.Button
    Friend WithEvents txtdatabasehost As System.Windows.Forms.TextBox
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents txtusername As System.Windows.Forms.TextBox
    Friend WithEvents txtdatabasename As System.Windows.Forms.TextBox
    Friend WithEvents lbldatabasehost As System.Windows.Forms.Label
    Friend WithEvents lblpassword As System.Windows.Forms.Label
    Friend WithEvents lblusername As System.Windows.Forms.Label
    Friend WithEvents lbldatabasename As System.Windows.Forms.Label
    Friend WithEvents butdefault As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtserverurl As System.Windows.Forms.TextBox
    Friend WithEvents lblserverurl As System.Windows.Forms.Label
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents lblcurrentconfiguration As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtemailid As System.Windows.Forms.TextBox
    Friend WithEvents lblemailid As System.Windows.Forms.Label
End Class

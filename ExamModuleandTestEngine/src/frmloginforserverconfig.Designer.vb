<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmloginforserverconfig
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmloginforserverconfig))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.txtotp = New System.Windows.Forms.TextBox()
        Me.butok = New System.Windows.Forms.Button()
        Me.lblemailid = New System.Windows.Forms.Label()
        Me.lblotp = New System.Windows.Forms.Label()
        Me.txtemailid = New System.Windows.Forms.TextBox()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.butcancel)
        Me.Panel1.Controls.Add(Me.txtotp)
        Me.Panel1.Controls.Add(Me.butok)
        Me.Panel1.Controls.Add(Me.lblemailid)
        Me.Panel1.Controls.Add(Me.lblotp)
        Me.Panel1.Controls.Add(Me.txtemailid)
        Me.Panel1.Location = New System.Drawing.Point(44, 73)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(544, 188)
        Me.Panel1.TabIndex = 18
        '
        'butcancel
        '
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(425, 135)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(86, 29)
        Me.butcancel.TabIndex = 5
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = True
        '
        'txtotp
        '
        Me.txtotp.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtotp.Location = New System.Drawing.Point(164, 82)
        Me.txtotp.Name = "txtotp"
        Me.txtotp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtotp.Size = New System.Drawing.Size(257, 27)
        Me.txtotp.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtotp, "Enter the 6 digit OTP sent to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "your email id")
        '
        'butok
        '
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(333, 135)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(86, 29)
        Me.butok.TabIndex = 4
        Me.butok.Text = "Send OTP"
        Me.butok.UseVisualStyleBackColor = True
        '
        'lblemailid
        '
        Me.lblemailid.AutoSize = True
        Me.lblemailid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblemailid.Location = New System.Drawing.Point(52, 44)
        Me.lblemailid.Name = "lblemailid"
        Me.lblemailid.Size = New System.Drawing.Size(68, 20)
        Me.lblemailid.TabIndex = 1
        Me.lblemailid.Text = "Email-Id:"
        '
        'lblotp
        '
        Me.lblotp.AutoSize = True
        Me.lblotp.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblotp.Location = New System.Drawing.Point(52, 85)
        Me.lblotp.Name = "lblotp"
        Me.lblotp.Size = New System.Drawing.Size(76, 20)
        Me.lblotp.TabIndex = 0
        Me.lblotp.Text = "Enter OTP:"
        '
        'txtemailid
        '
        Me.txtemailid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtemailid.Location = New System.Drawing.Point(164, 41)
        Me.txtemailid.Name = "txtemailid"
        Me.txtemailid.Size = New System.Drawing.Size(257, 27)
        Me.txtemailid.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtemailid, "Enter email id used for purchasing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the software")
        '
        'lbltemptext
        '
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(50, 27)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(536, 34)
        Me.lbltemptext.TabIndex = 39
        Me.lbltemptext.Text = "Please enter the email id used for purchasing the software to receive OTP (One Tim" &
    "e Password)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "required for login."
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'frmloginforserverconfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(629, 291)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmloginforserverconfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents butcancel As Button
    Friend WithEvents txtotp As TextBox
    Friend WithEvents butok As Button
    Friend WithEvents lblemailid As Label
    Friend WithEvents lblotp As Label
    Friend WithEvents txtemailid As TextBox
    Friend WithEvents lbltemptext As Label
    Friend WithEvents ToolTip1 As ToolTip
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmaddsection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmaddsection))
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblclassname = New System.Windows.Forms.Label()
        Me.cbogroupname = New System.Windows.Forms.ComboBox()
        Me.lblselclass = New System.Windows.Forms.Label()
        Me.txtsecname = New System.Windows.Forms.TextBox()
        Me.lblsecname = New System.Windows.Forms.Label()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.butok = New System.Windows.Forms.Button()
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
        Me.lbltemptext.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(244, 46)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(153, 32)
        Me.lbltemptext.TabIndex = 66
        Me.lbltemptext.Text = "Add Section"
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(40, 277)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 65
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblclassname)
        Me.Panel1.Controls.Add(Me.cbogroupname)
        Me.Panel1.Controls.Add(Me.lblselclass)
        Me.Panel1.Controls.Add(Me.txtsecname)
        Me.Panel1.Controls.Add(Me.lblsecname)
        Me.Panel1.Controls.Add(Me.butcancel)
        Me.Panel1.Controls.Add(Me.butok)
        Me.Panel1.Location = New System.Drawing.Point(43, 87)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(547, 172)
        Me.Panel1.TabIndex = 64
        '
        'lblclassname
        '
        Me.lblclassname.AutoSize = True
        Me.lblclassname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblclassname.Location = New System.Drawing.Point(229, 39)
        Me.lblclassname.Name = "lblclassname"
        Me.lblclassname.Size = New System.Drawing.Size(79, 20)
        Me.lblclassname.TabIndex = 68
        Me.lblclassname.Text = "Classname"
        '
        'cbogroupname
        '
        Me.cbogroupname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbogroupname.FormattingEnabled = True
        Me.cbogroupname.Location = New System.Drawing.Point(233, 36)
        Me.cbogroupname.Name = "cbogroupname"
        Me.cbogroupname.Size = New System.Drawing.Size(270, 28)
        Me.cbogroupname.TabIndex = 7
        Me.cbogroupname.Text = "[SELECT]"
        '
        'lblselclass
        '
        Me.lblselclass.AutoSize = True
        Me.lblselclass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselclass.Location = New System.Drawing.Point(111, 39)
        Me.lblselclass.Name = "lblselclass"
        Me.lblselclass.Size = New System.Drawing.Size(86, 20)
        Me.lblselclass.TabIndex = 6
        Me.lblselclass.Text = "Select Class"
        '
        'txtsecname
        '
        Me.txtsecname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsecname.Location = New System.Drawing.Point(233, 80)
        Me.txtsecname.Name = "txtsecname"
        Me.txtsecname.Size = New System.Drawing.Size(270, 27)
        Me.txtsecname.TabIndex = 2
        '
        'lblsecname
        '
        Me.lblsecname.AutoSize = True
        Me.lblsecname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsecname.Location = New System.Drawing.Point(111, 83)
        Me.lblsecname.Name = "lblsecname"
        Me.lblsecname.Size = New System.Drawing.Size(105, 20)
        Me.lblsecname.TabIndex = 1
        Me.lblsecname.Text = "Section Name:"
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(417, 122)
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
        Me.butok.Location = New System.Drawing.Point(320, 122)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(86, 29)
        Me.butok.TabIndex = 3
        Me.butok.Text = "OK"
        Me.butok.UseVisualStyleBackColor = False
        '
        'frmaddsection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(660, 303)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.lbltemptext)
        Me.Controls.Add(Me.lblhelp)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmaddsection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Section"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblcurserver As Label
    Friend WithEvents lbltemptext As Label
    Friend WithEvents lblhelp As LinkLabel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtsecname As TextBox
    Friend WithEvents lblsecname As Label
    Friend WithEvents butcancel As Button
    Friend WithEvents butok As Button
    Friend WithEvents cbogroupname As ComboBox
    Friend WithEvents lblselclass As Label
    Friend WithEvents lblclassname As Label
End Class

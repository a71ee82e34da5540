<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmabout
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
        Me.lblproductname = New System.Windows.Forms.Label()
        Me.lblversion = New System.Windows.Forms.Label()
        Me.butok = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblproductname
        '
        Me.lblproductname.AutoSize = True
        Me.lblproductname.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblproductname.Location = New System.Drawing.Point(30, 30)
        Me.lblproductname.Name = "lblproductname"
        Me.lblproductname.Size = New System.Drawing.Size(120, 25)
        Me.lblproductname.TabIndex = 0
        Me.lblproductname.Text = "Product Name"
        '
        'lblversion
        '
        Me.lblversion.AutoSize = True
        Me.lblversion.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblversion.Location = New System.Drawing.Point(32, 70)
        Me.lblversion.Name = "lblversion"
        Me.lblversion.Size = New System.Drawing.Size(57, 20)
        Me.lblversion.TabIndex = 1
        Me.lblversion.Text = "Version"
        '
        'butok
        '
        Me.butok.BackColor = System.Drawing.SystemColors.Control
        Me.butok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butok.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butok.Location = New System.Drawing.Point(294, 120)
        Me.butok.Name = "butok"
        Me.butok.Size = New System.Drawing.Size(86, 29)
        Me.butok.TabIndex = 2
        Me.butok.Text = "OK"
        Me.butok.UseVisualStyleBackColor = False
        '
        'frmabout
        '
        Me.AcceptButton = Me.butok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.butok
        Me.ClientSize = New System.Drawing.Size(410, 170)
        Me.Controls.Add(Me.lblproductname)
        Me.Controls.Add(Me.lblversion)
        Me.Controls.Add(Me.butok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmabout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblproductname As Label
    Friend WithEvents lblversion As Label
    Friend WithEvents butok As Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmdialog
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbldialogtext = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.butoverwriteall = New System.Windows.Forms.Button()
        Me.butoverwrite = New System.Windows.Forms.Button()
        Me.butskipall = New System.Windows.Forms.Button()
        Me.butskip = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(525, 136)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.lbldialogtext)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(519, 75)
        Me.Panel1.TabIndex = 0
        '
        'lbldialogtext
        '
        Me.lbldialogtext.AutoSize = True
        Me.lbldialogtext.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldialogtext.Location = New System.Drawing.Point(18, 21)
        Me.lbldialogtext.Name = "lbldialogtext"
        Me.lbldialogtext.Size = New System.Drawing.Size(53, 20)
        Me.lbldialogtext.TabIndex = 0
        Me.lbldialogtext.Text = "Label1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel2.Controls.Add(Me.butoverwriteall)
        Me.Panel2.Controls.Add(Me.butoverwrite)
        Me.Panel2.Controls.Add(Me.butskipall)
        Me.Panel2.Controls.Add(Me.butskip)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 84)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(519, 49)
        Me.Panel2.TabIndex = 1
        '
        'butoverwriteall
        '
        Me.butoverwriteall.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butoverwriteall.Location = New System.Drawing.Point(393, 11)
        Me.butoverwriteall.Name = "butoverwriteall"
        Me.butoverwriteall.Size = New System.Drawing.Size(113, 29)
        Me.butoverwriteall.TabIndex = 3
        Me.butoverwriteall.Text = "Overwrite All"
        Me.butoverwriteall.UseVisualStyleBackColor = True
        '
        'butoverwrite
        '
        Me.butoverwrite.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butoverwrite.Location = New System.Drawing.Point(273, 11)
        Me.butoverwrite.Name = "butoverwrite"
        Me.butoverwrite.Size = New System.Drawing.Size(113, 29)
        Me.butoverwrite.TabIndex = 2
        Me.butoverwrite.Text = "Overwrite"
        Me.butoverwrite.UseVisualStyleBackColor = True
        '
        'butskipall
        '
        Me.butskipall.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butskipall.Location = New System.Drawing.Point(154, 11)
        Me.butskipall.Name = "butskipall"
        Me.butskipall.Size = New System.Drawing.Size(113, 29)
        Me.butskipall.TabIndex = 1
        Me.butskipall.Text = "Skip All"
        Me.butskipall.UseVisualStyleBackColor = True
        '
        'butskip
        '
        Me.butskip.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butskip.Location = New System.Drawing.Point(35, 11)
        Me.butskip.Name = "butskip"
        Me.butskip.Size = New System.Drawing.Size(113, 29)
        Me.butskip.TabIndex = 0
        Me.butskip.Text = "Skip"
        Me.butskip.UseVisualStyleBackColor = True
        '
        'frmdialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(525, 136)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmdialog"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ExamModule"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbldialogtext As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents butskipall As System.Windows.Forms.Button
    Friend WithEvents butskip As System.Windows.Forms.Button
    Friend WithEvents butoverwriteall As System.Windows.Forms.Button
    Friend WithEvents butoverwrite As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmauthor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frmauthor))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblcurexam = New System.Windows.Forms.Label()
        Me.lblexamname = New System.Windows.Forms.Label()
        Me.butcategory = New System.Windows.Forms.Button()
        Me.butaddnew = New System.Windows.Forms.Button()
        Me.buteditdelete = New System.Windows.Forms.Button()
        Me.butexamconf = New System.Windows.Forms.Button()
        Me.butpreview = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(823, 300)
        Me.TableLayoutPanel1.TabIndex = 24
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(817, 104)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 113)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(817, 184)
        Me.Panel2.TabIndex = 25
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblcurexam, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblexamname, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butcategory, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.butaddnew, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.buteditdelete, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.butexamconf, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.butpreview, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.butcancel, 2, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(815, 182)
        Me.TableLayoutPanel2.TabIndex = 25
        '
        'lblcurexam
        '
        Me.lblcurexam.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblcurexam.AutoSize = True
        Me.lblcurexam.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurexam.Location = New System.Drawing.Point(391, 10)
        Me.lblcurexam.Name = "lblcurexam"
        Me.lblcurexam.Size = New System.Drawing.Size(149, 20)
        Me.lblcurexam.TabIndex = 20
        Me.lblcurexam.Text = "Currently working on:"
        '
        'lblexamname
        '
        Me.lblexamname.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamname.AutoSize = True
        Me.lblexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamname.Location = New System.Drawing.Point(546, 10)
        Me.lblexamname.Name = "lblexamname"
        Me.lblexamname.Size = New System.Drawing.Size(82, 20)
        Me.lblexamname.TabIndex = 21
        Me.lblexamname.Text = "examname"
        '
        'butcategory
        '
        Me.butcategory.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butcategory.BackColor = System.Drawing.SystemColors.Control
        Me.butcategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcategory.Location = New System.Drawing.Point(40, 48)
        Me.butcategory.Name = "butcategory"
        Me.butcategory.Size = New System.Drawing.Size(190, 29)
        Me.butcategory.TabIndex = 8
        Me.butcategory.Text = "Category"
        Me.butcategory.UseVisualStyleBackColor = False
        '
        'butaddnew
        '
        Me.butaddnew.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butaddnew.BackColor = System.Drawing.SystemColors.Control
        Me.butaddnew.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddnew.Location = New System.Drawing.Point(311, 48)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(190, 29)
        Me.butaddnew.TabIndex = 9
        Me.butaddnew.Text = "Add New/Insert"
        Me.butaddnew.UseVisualStyleBackColor = False
        '
        'buteditdelete
        '
        Me.buteditdelete.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.buteditdelete.BackColor = System.Drawing.SystemColors.Control
        Me.buteditdelete.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditdelete.Location = New System.Drawing.Point(583, 48)
        Me.buteditdelete.Name = "buteditdelete"
        Me.buteditdelete.Size = New System.Drawing.Size(190, 29)
        Me.buteditdelete.TabIndex = 10
        Me.buteditdelete.Text = "Edit/Delete"
        Me.buteditdelete.UseVisualStyleBackColor = False
        '
        'butexamconf
        '
        Me.butexamconf.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butexamconf.BackColor = System.Drawing.SystemColors.Control
        Me.butexamconf.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexamconf.Location = New System.Drawing.Point(40, 93)
        Me.butexamconf.Name = "butexamconf"
        Me.butexamconf.Size = New System.Drawing.Size(190, 29)
        Me.butexamconf.TabIndex = 11
        Me.butexamconf.Text = "Exam configuration"
        Me.butexamconf.UseVisualStyleBackColor = False
        '
        'butpreview
        '
        Me.butpreview.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butpreview.BackColor = System.Drawing.SystemColors.Control
        Me.butpreview.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butpreview.Location = New System.Drawing.Point(311, 93)
        Me.butpreview.Name = "butpreview"
        Me.butpreview.Size = New System.Drawing.Size(190, 29)
        Me.butpreview.TabIndex = 13
        Me.butpreview.Text = "Preview"
        Me.butpreview.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(583, 138)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(190, 29)
        Me.butcancel.TabIndex = 18
        Me.butcancel.Text = "Close"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'Frmauthor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(823, 300)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frmauthor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Author"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblcurexam As System.Windows.Forms.Label
    Friend WithEvents lblexamname As System.Windows.Forms.Label
    Friend WithEvents butcategory As System.Windows.Forms.Button
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents buteditdelete As System.Windows.Forms.Button
    Friend WithEvents butexamconf As System.Windows.Forms.Button
    Friend WithEvents butpreview As System.Windows.Forms.Button
    Friend WithEvents butcancel As System.Windows.Forms.Button
End Class

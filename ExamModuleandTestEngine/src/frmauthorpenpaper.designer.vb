Partial Class frmauthorpenpaper
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmauthorpenpaper))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rdopdftype = New System.Windows.Forms.RadioButton()
        Me.rdohtmltype = New System.Windows.Forms.RadioButton()
        Me.rdomcma = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.butdeleteduplicates = New System.Windows.Forms.Button()
        Me.butexportques = New System.Windows.Forms.Button()
        Me.butimportques = New System.Windows.Forms.Button()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.butcategory = New System.Windows.Forms.Button()
        Me.butexamconf = New System.Windows.Forms.Button()
        Me.butaddnew = New System.Windows.Forms.Button()
        Me.buteditdelete = New System.Windows.Forms.Button()
        Me.butpreview = New System.Windows.Forms.Button()
        Me.butreview = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.butgenquspaper = New System.Windows.Forms.Button()
        Me.butviewlog = New System.Windows.Forms.Button()
        Me.lblexamname = New System.Windows.Forms.Label()
        Me.lblcurexam = New System.Windows.Forms.Label()
        Me.lbldownloadexcelfile = New System.Windows.Forms.LinkLabel()
        Me.txtdescription = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 236.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtdescription, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(823, 461)
        Me.TableLayoutPanel1.TabIndex = 24
        '
        'PictureBox1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.PictureBox1, 2)
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(817, 104)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.rdopdftype)
        Me.Panel1.Controls.Add(Me.rdohtmltype)
        Me.Panel1.Controls.Add(Me.rdomcma)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 113)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(230, 234)
        Me.Panel1.TabIndex = 24
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 21)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Choose Question Type"
        '
        'rdopdftype
        '
        Me.rdopdftype.AutoSize = True
        Me.rdopdftype.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdopdftype.Location = New System.Drawing.Point(50, 125)
        Me.rdopdftype.Name = "rdopdftype"
        Me.rdopdftype.Size = New System.Drawing.Size(88, 24)
        Me.rdopdftype.TabIndex = 9
        Me.rdopdftype.TabStop = True
        Me.rdopdftype.Text = "PDF Type"
        Me.rdopdftype.UseVisualStyleBackColor = True
        '
        'rdohtmltype
        '
        Me.rdohtmltype.AutoSize = True
        Me.rdohtmltype.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdohtmltype.Location = New System.Drawing.Point(50, 89)
        Me.rdohtmltype.Name = "rdohtmltype"
        Me.rdohtmltype.Size = New System.Drawing.Size(101, 24)
        Me.rdohtmltype.TabIndex = 8
        Me.rdohtmltype.TabStop = True
        Me.rdohtmltype.Text = "HTML Type"
        Me.rdohtmltype.UseVisualStyleBackColor = True
        '
        'rdomcma
        '
        Me.rdomcma.AutoSize = True
        Me.rdomcma.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdomcma.Location = New System.Drawing.Point(50, 54)
        Me.rdomcma.Name = "rdomcma"
        Me.rdomcma.Size = New System.Drawing.Size(125, 24)
        Me.rdomcma.TabIndex = 7
        Me.rdomcma.TabStop = True
        Me.rdomcma.Text = "Plain Text Type"
        Me.rdomcma.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(239, 113)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(581, 234)
        Me.Panel2.TabIndex = 25
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 196.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 196.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 196.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.butdeleteduplicates, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.butexportques, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.butimportques, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblcurserver, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butcategory, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.butexamconf, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.butaddnew, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.buteditdelete, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.butpreview, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.butreview, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.butcancel, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.butgenquspaper, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.butviewlog, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblexamname, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblcurexam, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lbldownloadexcelfile, 0, 5)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(579, 232)
        Me.TableLayoutPanel2.TabIndex = 25
        '
        'butdeleteduplicates
        '
        Me.butdeleteduplicates.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butdeleteduplicates.BackColor = System.Drawing.SystemColors.Control
        Me.butdeleteduplicates.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdeleteduplicates.Location = New System.Drawing.Point(395, 113)
        Me.butdeleteduplicates.Name = "butdeleteduplicates"
        Me.butdeleteduplicates.Size = New System.Drawing.Size(190, 29)
        Me.butdeleteduplicates.TabIndex = 25
        Me.butdeleteduplicates.Text = "Delete Duplicates"
        Me.butdeleteduplicates.UseVisualStyleBackColor = False
        '
        'butexportques
        '
        Me.butexportques.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butexportques.BackColor = System.Drawing.SystemColors.Control
        Me.butexportques.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexportques.Location = New System.Drawing.Point(199, 113)
        Me.butexportques.Name = "butexportques"
        Me.butexportques.Size = New System.Drawing.Size(190, 29)
        Me.butexportques.TabIndex = 25
        Me.butexportques.Text = "Export Questions"
        Me.butexportques.UseVisualStyleBackColor = False
        '
        'butimportques
        '
        Me.butimportques.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butimportques.BackColor = System.Drawing.SystemColors.Control
        Me.butimportques.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butimportques.Location = New System.Drawing.Point(3, 113)
        Me.butimportques.Name = "butimportques"
        Me.butimportques.Size = New System.Drawing.Size(190, 29)
        Me.butimportques.TabIndex = 25
        Me.butimportques.Text = "Import Questions"
        Me.butimportques.UseVisualStyleBackColor = False
        '
        'lblcurserver
        '
        Me.lblcurserver.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblcurserver.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblcurserver, 2)
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(467, 0)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 22
        Me.lblcurserver.Text = "Currently using:"
        '
        'butcategory
        '
        Me.butcategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butcategory.BackColor = System.Drawing.SystemColors.Control
        Me.butcategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcategory.Location = New System.Drawing.Point(3, 33)
        Me.butcategory.Name = "butcategory"
        Me.butcategory.Size = New System.Drawing.Size(190, 29)
        Me.butcategory.TabIndex = 8
        Me.butcategory.Text = "Category"
        Me.butcategory.UseVisualStyleBackColor = False
        '
        'butexamconf
        '
        Me.butexamconf.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butexamconf.BackColor = System.Drawing.SystemColors.Control
        Me.butexamconf.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexamconf.Location = New System.Drawing.Point(3, 73)
        Me.butexamconf.Name = "butexamconf"
        Me.butexamconf.Size = New System.Drawing.Size(190, 29)
        Me.butexamconf.TabIndex = 11
        Me.butexamconf.Text = "Paper Exam configuration"
        Me.butexamconf.UseVisualStyleBackColor = False
        '
        'butaddnew
        '
        Me.butaddnew.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butaddnew.BackColor = System.Drawing.SystemColors.Control
        Me.butaddnew.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddnew.Location = New System.Drawing.Point(199, 33)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(190, 29)
        Me.butaddnew.TabIndex = 9
        Me.butaddnew.Text = "Add New/Insert"
        Me.butaddnew.UseVisualStyleBackColor = False
        '
        'buteditdelete
        '
        Me.buteditdelete.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.buteditdelete.BackColor = System.Drawing.SystemColors.Control
        Me.buteditdelete.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditdelete.Location = New System.Drawing.Point(395, 33)
        Me.buteditdelete.Name = "buteditdelete"
        Me.buteditdelete.Size = New System.Drawing.Size(190, 29)
        Me.buteditdelete.TabIndex = 10
        Me.buteditdelete.Text = "Edit/Delete"
        Me.buteditdelete.UseVisualStyleBackColor = False
        '
        'butpreview
        '
        Me.butpreview.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butpreview.BackColor = System.Drawing.SystemColors.Control
        Me.butpreview.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butpreview.Location = New System.Drawing.Point(395, 73)
        Me.butpreview.Name = "butpreview"
        Me.butpreview.Size = New System.Drawing.Size(190, 29)
        Me.butpreview.TabIndex = 13
        Me.butpreview.Text = "Preview"
        Me.butpreview.UseVisualStyleBackColor = False
        '
        'butreview
        '
        Me.butreview.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.butreview.BackColor = System.Drawing.SystemColors.Control
        Me.butreview.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butreview.Location = New System.Drawing.Point(199, 73)
        Me.butreview.Name = "butreview"
        Me.butreview.Size = New System.Drawing.Size(190, 29)
        Me.butreview.TabIndex = 12
        Me.butreview.Text = "Review"
        Me.butreview.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(395, 151)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(190, 29)
        Me.butcancel.TabIndex = 18
        Me.butcancel.Text = "Close"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'butgenquspaper
        '
        Me.butgenquspaper.BackColor = System.Drawing.SystemColors.Control
        Me.butgenquspaper.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butgenquspaper.Location = New System.Drawing.Point(3, 151)
        Me.butgenquspaper.Name = "butgenquspaper"
        Me.butgenquspaper.Size = New System.Drawing.Size(190, 29)
        Me.butgenquspaper.TabIndex = 24
        Me.butgenquspaper.Text = "Generate Question Paper"
        Me.butgenquspaper.UseVisualStyleBackColor = False
        '
        'butviewlog
        '
        Me.butviewlog.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butviewlog.BackColor = System.Drawing.SystemColors.Control
        Me.butviewlog.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butviewlog.Location = New System.Drawing.Point(199, 154)
        Me.butviewlog.Name = "butviewlog"
        Me.butviewlog.Size = New System.Drawing.Size(190, 29)
        Me.butviewlog.TabIndex = 25
        Me.butviewlog.Text = "View Exam Log"
        Me.butviewlog.UseVisualStyleBackColor = False
        '
        'lblexamname
        '
        Me.lblexamname.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexamname.AutoSize = True
        Me.lblexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamname.Location = New System.Drawing.Point(395, 201)
        Me.lblexamname.Name = "lblexamname"
        Me.lblexamname.Size = New System.Drawing.Size(82, 20)
        Me.lblexamname.TabIndex = 21
        Me.lblexamname.Text = "examname"
        '
        'lblcurexam
        '
        Me.lblcurexam.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblcurexam.AutoSize = True
        Me.lblcurexam.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurexam.Location = New System.Drawing.Point(240, 201)
        Me.lblcurexam.Name = "lblcurexam"
        Me.lblcurexam.Size = New System.Drawing.Size(149, 20)
        Me.lblcurexam.TabIndex = 20
        Me.lblcurexam.Text = "Currently working on:"
        '
        'lbldownloadexcelfile
        '
        Me.lbldownloadexcelfile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbldownloadexcelfile.AutoSize = True
        Me.lbldownloadexcelfile.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldownloadexcelfile.Location = New System.Drawing.Point(3, 191)
        Me.lbldownloadexcelfile.Name = "lbldownloadexcelfile"
        Me.lbldownloadexcelfile.Size = New System.Drawing.Size(174, 40)
        Me.lbldownloadexcelfile.TabIndex = 25
        Me.lbldownloadexcelfile.TabStop = True
        Me.lbldownloadexcelfile.Text = "Download Sample Excel File"
        '
        'txtdescription
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtdescription, 2)
        Me.txtdescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtdescription.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdescription.Location = New System.Drawing.Point(3, 353)
        Me.txtdescription.Multiline = True
        Me.txtdescription.Name = "txtdescription"
        Me.txtdescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtdescription.Size = New System.Drawing.Size(817, 105)
        Me.txtdescription.TabIndex = 27
        Me.txtdescription.Text = resources.GetString("txtdescription.Text")
        '
        'frmauthorpenpaper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(823, 461)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmauthorpenpaper"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Author"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblcurexam As System.Windows.Forms.Label
    Friend WithEvents lblexamname As System.Windows.Forms.Label
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents butexamconf As System.Windows.Forms.Button
    Friend WithEvents butreview As System.Windows.Forms.Button
    Friend WithEvents butpreview As System.Windows.Forms.Button
    Friend WithEvents butcategory As System.Windows.Forms.Button
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents buteditdelete As System.Windows.Forms.Button
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents butgenquspaper As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents rdopdftype As System.Windows.Forms.RadioButton
End Class

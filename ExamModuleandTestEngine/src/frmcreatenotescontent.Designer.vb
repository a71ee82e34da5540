<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcreatenotescontent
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcreatenotescontent))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.butassigncontenttoclass = New System.Windows.Forms.Button()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.butviewnotes = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.butpreviewnotes = New System.Windows.Forms.Button()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.butaddcontent = New System.Windows.Forms.Button()
        Me.buteditcontent = New System.Windows.Forms.Button()
        Me.butcreatecontmod = New System.Windows.Forms.Button()
        Me.buteditcontmod = New System.Windows.Forms.Button()
        Me.butaddsubject = New System.Windows.Forms.Button()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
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
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.92221!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 54.07779!))
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 22.43243!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 77.56757!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(797, 529)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TableLayoutPanel1.SetColumnSpan(Me.PictureBox1, 2)
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(791, 112)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.WebBrowser1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 121)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(360, 405)
        Me.Panel1.TabIndex = 1
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(358, 403)
        Me.WebBrowser1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(369, 121)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(425, 405)
        Me.Panel2.TabIndex = 2
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 217.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 217.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.butassigncontenttoclass, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblhelp, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.butviewnotes, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox1, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.butpreviewnotes, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.butcancel, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.butaddcontent, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.buteditcontent, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.butcreatecontmod, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.buteditcontmod, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.butaddsubject, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblcurserver, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(423, 403)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'butassigncontenttoclass
        '
        Me.butassigncontenttoclass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butassigncontenttoclass.Location = New System.Drawing.Point(220, 117)
        Me.butassigncontenttoclass.Name = "butassigncontenttoclass"
        Me.butassigncontenttoclass.Size = New System.Drawing.Size(201, 29)
        Me.butassigncontenttoclass.TabIndex = 3
        Me.butassigncontenttoclass.Text = "Assign content to class"
        Me.ToolTip1.SetToolTip(Me.butassigncontenttoclass, "This option allows you to change level names, type," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and actual notes of already existing content." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It can" &
        " also be used to remove any content" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "permanently.")
        Me.butassigncontenttoclass.UseVisualStyleBackColor = True
        '
        'lblhelp
        '
        Me.lblhelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(396, 386)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 22
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'butviewnotes
        '
        Me.butviewnotes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butviewnotes.Location = New System.Drawing.Point(3, 193)
        Me.butviewnotes.Name = "butviewnotes"
        Me.butviewnotes.Size = New System.Drawing.Size(211, 29)
        Me.butviewnotes.TabIndex = 5
        Me.butviewnotes.Text = "View Sample Notes"
        Me.ToolTip1.SetToolTip(Me.butviewnotes, "Option displays some sample notes.")
        Me.butviewnotes.UseVisualStyleBackColor = True
        Me.butviewnotes.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(220, 193)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(211, 30)
        Me.TextBox1.TabIndex = 6
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        Me.TextBox1.Visible = False
        '
        'butpreviewnotes
        '
        Me.butpreviewnotes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butpreviewnotes.Location = New System.Drawing.Point(3, 155)
        Me.butpreviewnotes.Name = "butpreviewnotes"
        Me.butpreviewnotes.Size = New System.Drawing.Size(211, 29)
        Me.butpreviewnotes.TabIndex = 3
        Me.butpreviewnotes.Text = "Preview Content"
        Me.ToolTip1.SetToolTip(Me.butpreviewnotes, "This option will display all your added" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "content in one place organized in " &
        "levels.")
        Me.butpreviewnotes.UseVisualStyleBackColor = True
        '
        'butcancel
        '
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(220, 155)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(201, 29)
        Me.butcancel.TabIndex = 4
        Me.butcancel.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.butcancel, "Option to close the content screen.")
        Me.butcancel.UseVisualStyleBackColor = True
        '
        'butaddcontent
        '
        Me.butaddcontent.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddcontent.Location = New System.Drawing.Point(220, 41)
        Me.butaddcontent.Name = "butaddcontent"
        Me.butaddcontent.Size = New System.Drawing.Size(201, 29)
        Me.butaddcontent.TabIndex = 1
        Me.butaddcontent.Text = "Add Content"
        Me.ToolTip1.SetToolTip(Me.butaddcontent, "This option allows you to enter the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "content under selected title. You can" &
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "add Remote URL, text, html, pdf, image," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "multimed" &
        "ia, docx, excel, and ppt files.")
        Me.butaddcontent.UseVisualStyleBackColor = True
        '
        'buteditcontent
        '
        Me.buteditcontent.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditcontent.Location = New System.Drawing.Point(3, 79)
        Me.buteditcontent.Name = "buteditcontent"
        Me.buteditcontent.Size = New System.Drawing.Size(211, 29)
        Me.buteditcontent.TabIndex = 2
        Me.buteditcontent.Text = "Edit/Delete Content"
        Me.ToolTip1.SetToolTip(Me.buteditcontent, "This option allows you to change level names, type," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and actual notes of already existing content." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It can" &
        " also be used to remove any content" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "permanently.")
        Me.buteditcontent.UseVisualStyleBackColor = True
        '
        'butcreatecontmod
        '
        Me.butcreatecontmod.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcreatecontmod.Location = New System.Drawing.Point(220, 79)
        Me.butcreatecontmod.Name = "butcreatecontmod"
        Me.butcreatecontmod.Size = New System.Drawing.Size(201, 29)
        Me.butcreatecontmod.TabIndex = 47
        Me.butcreatecontmod.Text = "Create Content Module"
        Me.ToolTip1.SetToolTip(Me.butcreatecontmod, "This option allows you to enter the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "content under selected title. You can" &
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "add Remote URL, text, html, pdf, image," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "multimed" &
        "ia, docx, excel, and ppt files.")
        Me.butcreatecontmod.UseVisualStyleBackColor = True
        '
        'buteditcontmod
        '
        Me.buteditcontmod.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buteditcontmod.Location = New System.Drawing.Point(3, 117)
        Me.buteditcontmod.Name = "buteditcontmod"
        Me.buteditcontmod.Size = New System.Drawing.Size(211, 29)
        Me.buteditcontmod.TabIndex = 48
        Me.buteditcontmod.Text = "Edit/Delete Content Module"
        Me.ToolTip1.SetToolTip(Me.buteditcontmod, "This option allows you to enter the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "content under selected title. You can" &
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "add Remote URL, text, html, pdf, image," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "multimed" &
        "ia, docx, excel, and ppt files.")
        Me.buteditcontmod.UseVisualStyleBackColor = True
        '
        'butaddsubject
        '
        Me.butaddsubject.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butaddsubject.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddsubject.Location = New System.Drawing.Point(3, 42)
        Me.butaddsubject.Name = "butaddsubject"
        Me.butaddsubject.Size = New System.Drawing.Size(211, 29)
        Me.butaddsubject.TabIndex = 0
        Me.butaddsubject.Text = "Add/Edit content levels"
        Me.ToolTip1.SetToolTip(Me.butaddsubject, "Use this option to add and edit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Content titles. You can have up to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3 levels and organized i" &
        "nto" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Level 1 (say, Subject)," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Level 2 (say, Topic), an" &
        "d" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Level 3 (say, Sub Topic)].")
        Me.butaddsubject.UseVisualStyleBackColor = True
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblcurserver, 2)
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(3, 0)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 46
        Me.lblcurserver.Text = "Currently using:"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'frmcreatenotescontent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(797, 529)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmcreatenotescontent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create Content"
        Me.ToolTip1.SetToolTip(Me, "This option allows you to change" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "level names, type, and actual notes" &
        Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of already existing content." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "It can also " &
        "be used to remove" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "any content permanently.")
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents butaddsubject As Button
    Friend WithEvents butaddcontent As Button
    Friend WithEvents buteditcontent As Button
    Friend WithEvents butpreviewnotes As Button
    Friend WithEvents butcancel As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents butviewnotes As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents lblhelp As LinkLabel
    Friend WithEvents lblcurserver As Label
    Friend WithEvents butcreatecontmod As Button
    Friend WithEvents buteditcontmod As Button
    Friend WithEvents butassigncontenttoclass As Button
End Class

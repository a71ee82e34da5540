<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmaddlessons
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbllevel1 = New System.Windows.Forms.Label()
        Me.cbolevel1 = New System.Windows.Forms.ComboBox()
        Me.lbllevel2 = New System.Windows.Forms.Label()
        Me.cbolevel2 = New System.Windows.Forms.ComboBox()
        Me.lbllevel3 = New System.Windows.Forms.Label()
        Me.cbolevel3 = New System.Windows.Forms.ComboBox()
        Me.lbltitle = New System.Windows.Forms.Label()
        Me.txttitle = New System.Windows.Forms.TextBox()
        Me.lbltype = New System.Windows.Forms.Label()
        Me.cbotype = New System.Windows.Forms.ComboBox()
        Me.butbrowse = New System.Windows.Forms.Button()
        Me.lblnotes = New System.Windows.Forms.Label()
        Me.txtnotes = New System.Windows.Forms.TextBox()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblcurserver
        '
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(300, 9)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.TabIndex = 0
        Me.lblcurserver.Text = "Currently using:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(56, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Add Content"
        '
        'lbllevel1
        '
        Me.lbllevel1.AutoSize = True
        Me.lbllevel1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllevel1.Location = New System.Drawing.Point(60, 102)
        Me.lbllevel1.Name = "lbllevel1"
        Me.lbllevel1.TabIndex = 2
        Me.lbllevel1.Text = "Select Level1:"
        '
        'cbolevel1
        '
        Me.cbolevel1.FormattingEnabled = True
        Me.cbolevel1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbolevel1.Location = New System.Drawing.Point(204, 98)
        Me.cbolevel1.Name = "cbolevel1"
        Me.cbolevel1.Size = New System.Drawing.Size(300, 28)
        Me.cbolevel1.TabIndex = 3
        Me.cbolevel1.Text = "[SELECT]"
        '
        'lbllevel2
        '
        Me.lbllevel2.AutoSize = True
        Me.lbllevel2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllevel2.Location = New System.Drawing.Point(60, 142)
        Me.lbllevel2.Name = "lbllevel2"
        Me.lbllevel2.TabIndex = 4
        Me.lbllevel2.Text = "Select Level2:"
        '
        'cbolevel2
        '
        Me.cbolevel2.FormattingEnabled = True
        Me.cbolevel2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbolevel2.Location = New System.Drawing.Point(204, 138)
        Me.cbolevel2.Name = "cbolevel2"
        Me.cbolevel2.Size = New System.Drawing.Size(300, 28)
        Me.cbolevel2.TabIndex = 5
        Me.cbolevel2.Text = "[SELECT]"
        '
        'lbllevel3
        '
        Me.lbllevel3.AutoSize = True
        Me.lbllevel3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllevel3.Location = New System.Drawing.Point(60, 182)
        Me.lbllevel3.Name = "lbllevel3"
        Me.lbllevel3.TabIndex = 6
        Me.lbllevel3.Text = "Select Level3:"
        '
        'cbolevel3
        '
        Me.cbolevel3.FormattingEnabled = True
        Me.cbolevel3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbolevel3.Location = New System.Drawing.Point(204, 178)
        Me.cbolevel3.Name = "cbolevel3"
        Me.cbolevel3.Size = New System.Drawing.Size(300, 28)
        Me.cbolevel3.TabIndex = 7
        Me.cbolevel3.Text = "[SELECT]"
        '
        'lbltitle
        '
        Me.lbltitle.AutoSize = True
        Me.lbltitle.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltitle.Location = New System.Drawing.Point(60, 222)
        Me.lbltitle.Name = "lbltitle"
        Me.lbltitle.TabIndex = 8
        Me.lbltitle.Text = "Content Title:"
        '
        'txttitle
        '
        Me.txttitle.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttitle.Location = New System.Drawing.Point(204, 219)
        Me.txttitle.Name = "txttitle"
        Me.txttitle.Size = New System.Drawing.Size(300, 27)
        Me.txttitle.TabIndex = 9
        '
        'lbltype
        '
        Me.lbltype.AutoSize = True
        Me.lbltype.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltype.Location = New System.Drawing.Point(60, 262)
        Me.lbltype.Name = "lbltype"
        Me.lbltype.TabIndex = 10
        Me.lbltype.Text = "Content Type:"
        '
        'cbotype
        '
        Me.cbotype.FormattingEnabled = True
        Me.cbotype.Items.AddRange(New Object() {"HTML", "PDF", "TEXT", "DOC", "DOCX", "PPT", "XLSX", "RTF", "IMAGE", "MEDIA", "ODT", "ODP", "ODS", "URL"})
        Me.cbotype.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbotype.Location = New System.Drawing.Point(204, 258)
        Me.cbotype.Name = "cbotype"
        Me.cbotype.Size = New System.Drawing.Size(180, 28)
        Me.cbotype.TabIndex = 11
        '
        'butbrowse
        '
        Me.butbrowse.BackColor = System.Drawing.SystemColors.Control
        Me.butbrowse.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butbrowse.Location = New System.Drawing.Point(398, 257)
        Me.butbrowse.Name = "butbrowse"
        Me.butbrowse.Size = New System.Drawing.Size(106, 29)
        Me.butbrowse.TabIndex = 12
        Me.butbrowse.Text = "&Browse..."
        Me.butbrowse.UseVisualStyleBackColor = False
        '
        'lblnotes
        '
        Me.lblnotes.AutoSize = True
        Me.lblnotes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnotes.Location = New System.Drawing.Point(60, 302)
        Me.lblnotes.Name = "lblnotes"
        Me.lblnotes.TabIndex = 13
        Me.lblnotes.Text = "Content:"
        '
        'txtnotes
        '
        Me.txtnotes.Multiline = True
        Me.txtnotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtnotes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnotes.Location = New System.Drawing.Point(204, 299)
        Me.txtnotes.Name = "txtnotes"
        Me.txtnotes.Size = New System.Drawing.Size(300, 90)
        Me.txtnotes.TabIndex = 14
        '
        'butsave
        '
        Me.butsave.BackColor = System.Drawing.SystemColors.Control
        Me.butsave.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(326, 420)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(86, 29)
        Me.butsave.TabIndex = 15
        Me.butsave.Text = "&Save"
        Me.butsave.UseVisualStyleBackColor = False
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(418, 420)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 16
        Me.butclose.Text = "&Close"
        Me.butclose.UseVisualStyleBackColor = False
        '
        'frmaddlessons
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(590, 470)
        Me.Controls.Add(Me.lblcurserver)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbllevel1)
        Me.Controls.Add(Me.cbolevel1)
        Me.Controls.Add(Me.lbllevel2)
        Me.Controls.Add(Me.cbolevel2)
        Me.Controls.Add(Me.lbllevel3)
        Me.Controls.Add(Me.cbolevel3)
        Me.Controls.Add(Me.lbltitle)
        Me.Controls.Add(Me.txttitle)
        Me.Controls.Add(Me.lbltype)
        Me.Controls.Add(Me.cbotype)
        Me.Controls.Add(Me.butbrowse)
        Me.Controls.Add(Me.lblnotes)
        Me.Controls.Add(Me.txtnotes)
        Me.Controls.Add(Me.butsave)
        Me.Controls.Add(Me.butclose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmaddlessons"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Content"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbllevel1 As System.Windows.Forms.Label
    Friend WithEvents cbolevel1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbllevel2 As System.Windows.Forms.Label
    Friend WithEvents cbolevel2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbllevel3 As System.Windows.Forms.Label
    Friend WithEvents cbolevel3 As System.Windows.Forms.ComboBox
    Friend WithEvents lbltitle As System.Windows.Forms.Label
    Friend WithEvents txttitle As System.Windows.Forms.TextBox
    Friend WithEvents lbltype As System.Windows.Forms.Label
    Friend WithEvents cbotype As System.Windows.Forms.ComboBox
    Friend WithEvents butbrowse As System.Windows.Forms.Button
    Friend WithEvents lblnotes As System.Windows.Forms.Label
    Friend WithEvents txtnotes As System.Windows.Forms.TextBox
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
End Class

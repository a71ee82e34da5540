<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmdraganddropimage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmdraganddropimage))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.paneltitle = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblQuestionId = New System.Windows.Forms.Label()
        Me.lblQuesIdValue = New System.Windows.Forms.Label()
        Me.butexpln = New System.Windows.Forms.Button()
        Me.panelquestion = New System.Windows.Forms.Panel()
        Me.PicboxQuestion = New System.Windows.Forms.PictureBox()
        Me.lblQuestion = New System.Windows.Forms.Label()
        Me.panelanswer = New System.Windows.Forms.Panel()
        Me.panelnavigation = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdShowAns = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.butexhibit = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.paneltitle.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.panelquestion.SuspendLayout()
        CType(Me.PicboxQuestion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelnavigation.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.20755!))
        Me.TableLayoutPanel1.Controls.Add(Me.paneltitle, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.panelquestion, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelanswer, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.panelnavigation, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 53.60825!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.17535!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 13.50711!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(795, 468)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'paneltitle
        '
        Me.paneltitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paneltitle.Controls.Add(Me.TableLayoutPanel2)
        Me.paneltitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.paneltitle.Location = New System.Drawing.Point(3, 3)
        Me.paneltitle.Name = "paneltitle"
        Me.paneltitle.Size = New System.Drawing.Size(789, 37)
        Me.paneltitle.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.20388!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 41.5534!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblQuestionId, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblQuesIdValue, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.butexpln, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(787, 35)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'lblQuestionId
        '
        Me.lblQuestionId.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblQuestionId.AutoSize = True
        Me.lblQuestionId.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionId.Location = New System.Drawing.Point(11, 9)
        Me.lblQuestionId.Name = "lblQuestionId"
        Me.lblQuestionId.Size = New System.Drawing.Size(86, 16)
        Me.lblQuestionId.TabIndex = 0
        Me.lblQuestionId.Text = "Question ID : "
        '
        'lblQuesIdValue
        '
        Me.lblQuesIdValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblQuesIdValue.AutoSize = True
        Me.lblQuesIdValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuesIdValue.Location = New System.Drawing.Point(103, 9)
        Me.lblQuesIdValue.Name = "lblQuesIdValue"
        Me.lblQuesIdValue.Size = New System.Drawing.Size(27, 16)
        Me.lblQuesIdValue.TabIndex = 1
        Me.lblQuesIdValue.Text = "qid"
        '
        'butexpln
        '
        Me.butexpln.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butexpln.BackColor = System.Drawing.SystemColors.Control
        Me.butexpln.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexpln.Location = New System.Drawing.Point(550, 4)
        Me.butexpln.Name = "butexpln"
        Me.butexpln.Size = New System.Drawing.Size(92, 26)
        Me.butexpln.TabIndex = 3
        Me.butexpln.Text = "&Flash Card"
        Me.butexpln.UseVisualStyleBackColor = False
        '
        'panelquestion
        '
        Me.panelquestion.AutoScroll = True
        Me.panelquestion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelquestion.Controls.Add(Me.PicboxQuestion)
        Me.panelquestion.Controls.Add(Me.lblQuestion)
        Me.panelquestion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelquestion.Location = New System.Drawing.Point(3, 46)
        Me.panelquestion.Name = "panelquestion"
        Me.panelquestion.Size = New System.Drawing.Size(789, 221)
        Me.panelquestion.TabIndex = 1
        '
        'PicboxQuestion
        '
        Me.PicboxQuestion.Location = New System.Drawing.Point(18, 44)
        Me.PicboxQuestion.Name = "PicboxQuestion"
        Me.PicboxQuestion.Size = New System.Drawing.Size(286, 143)
        Me.PicboxQuestion.TabIndex = 4
        Me.PicboxQuestion.TabStop = False
        '
        'lblQuestion
        '
        Me.lblQuestion.AutoSize = True
        Me.lblQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestion.Location = New System.Drawing.Point(14, 10)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(73, 20)
        Me.lblQuestion.TabIndex = 3
        Me.lblQuestion.Text = "Question"
        '
        'panelanswer
        '
        Me.panelanswer.AutoScroll = True
        Me.panelanswer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelanswer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelanswer.Location = New System.Drawing.Point(3, 273)
        Me.panelanswer.Name = "panelanswer"
        Me.panelanswer.Size = New System.Drawing.Size(789, 134)
        Me.panelanswer.TabIndex = 2
        '
        'panelnavigation
        '
        Me.panelnavigation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelnavigation.Controls.Add(Me.TableLayoutPanel3)
        Me.panelnavigation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelnavigation.Location = New System.Drawing.Point(3, 413)
        Me.panelnavigation.Name = "panelnavigation"
        Me.panelnavigation.Size = New System.Drawing.Size(789, 52)
        Me.panelnavigation.TabIndex = 4
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.36041!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38.30626!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.Controls.Add(Me.cmdShowAns, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cmdClose, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.butexhibit, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(787, 50)
        Me.TableLayoutPanel3.TabIndex = 5
        '
        'cmdShowAns
        '
        Me.cmdShowAns.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdShowAns.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShowAns.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowAns.Location = New System.Drawing.Point(318, 7)
        Me.cmdShowAns.MaximumSize = New System.Drawing.Size(130, 35)
        Me.cmdShowAns.MinimumSize = New System.Drawing.Size(100, 30)
        Me.cmdShowAns.Name = "cmdShowAns"
        Me.cmdShowAns.Size = New System.Drawing.Size(110, 35)
        Me.cmdShowAns.TabIndex = 0
        Me.cmdShowAns.Text = "Show Answer"
        Me.cmdShowAns.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(605, 7)
        Me.cmdClose.MaximumSize = New System.Drawing.Size(130, 35)
        Me.cmdClose.MinimumSize = New System.Drawing.Size(100, 30)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 35)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "&Cancel"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'butexhibit
        '
        Me.butexhibit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butexhibit.BackColor = System.Drawing.SystemColors.Control
        Me.butexhibit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butexhibit.Location = New System.Drawing.Point(56, 7)
        Me.butexhibit.MaximumSize = New System.Drawing.Size(130, 35)
        Me.butexhibit.MinimumSize = New System.Drawing.Size(100, 35)
        Me.butexhibit.Name = "butexhibit"
        Me.butexhibit.Size = New System.Drawing.Size(110, 35)
        Me.butexhibit.TabIndex = 4
        Me.butexhibit.Text = "Exhibit"
        Me.butexhibit.UseVisualStyleBackColor = False
        '
        'frmdraganddropimage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(795, 468)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmdraganddropimage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Drag and Drop"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.paneltitle.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.panelquestion.ResumeLayout(False)
        Me.panelquestion.PerformLayout()
        CType(Me.PicboxQuestion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelnavigation.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents paneltitle As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblQuestionId As System.Windows.Forms.Label
    Friend WithEvents lblQuesIdValue As System.Windows.Forms.Label
    Friend WithEvents butexpln As System.Windows.Forms.Button
    Friend WithEvents panelquestion As System.Windows.Forms.Panel
    Friend WithEvents PicboxQuestion As System.Windows.Forms.PictureBox
    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Friend WithEvents panelanswer As System.Windows.Forms.Panel
    Friend WithEvents panelnavigation As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdShowAns As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents butexhibit As System.Windows.Forms.Button
End Class

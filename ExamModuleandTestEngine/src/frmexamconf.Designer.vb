<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmexamconf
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmexamconf))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butclose = New System.Windows.Forms.Button()
        Me.butshowdef = New System.Windows.Forms.Button()
        Me.butupdateandclose = New System.Windows.Forms.Button()
        Me.grppermbut = New System.Windows.Forms.GroupBox()
        Me.chkdefaultuser = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkpausetimer = New System.Windows.Forms.CheckBox()
        Me.chkreview = New System.Windows.Forms.CheckBox()
        Me.chkbookmarkallowed = New System.Windows.Forms.CheckBox()
        Me.chkprev = New System.Windows.Forms.CheckBox()
        Me.grpexammode = New System.Windows.Forms.GroupBox()
        Me.chkexammode = New System.Windows.Forms.CheckBox()
        Me.chklearnmode = New System.Windows.Forms.CheckBox()
        Me.grpqus = New System.Windows.Forms.GroupBox()
        Me.lblexpscore = New System.Windows.Forms.Label()
        Me.lblintscore = New System.Windows.Forms.Label()
        Me.lblbegscore = New System.Windows.Forms.Label()
        Me.txtexpscore = New System.Windows.Forms.TextBox()
        Me.txtintscore = New System.Windows.Forms.TextBox()
        Me.txtbegscore = New System.Windows.Forms.TextBox()
        Me.grpconf = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.butaddprofilepic = New System.Windows.Forms.Button()
        Me.txtprofilepic = New System.Windows.Forms.TextBox()
        Me.txtmaxscore = New System.Windows.Forms.TextBox()
        Me.txtmaxtime = New System.Windows.Forms.TextBox()
        Me.txtpasspercentage = New System.Windows.Forms.TextBox()
        Me.txtnoofqusperexam = New System.Windows.Forms.TextBox()
        Me.txtnoofexams = New System.Windows.Forms.TextBox()
        Me.txtexamname = New System.Windows.Forms.TextBox()
        Me.lblmaxscore = New System.Windows.Forms.Label()
        Me.lblmaxtime = New System.Windows.Forms.Label()
        Me.lblpassperc = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblnoexams = New System.Windows.Forms.Label()
        Me.lblexamname = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout
        Me.grppermbut.SuspendLayout
        Me.grpexammode.SuspendLayout
        Me.grpqus.SuspendLayout
        Me.grpconf.SuspendLayout
        Me.SuspendLayout
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.butclose)
        Me.Panel1.Controls.Add(Me.butshowdef)
        Me.Panel1.Controls.Add(Me.butupdateandclose)
        Me.Panel1.Controls.Add(Me.grppermbut)
        Me.Panel1.Controls.Add(Me.grpexammode)
        Me.Panel1.Controls.Add(Me.grpqus)
        Me.Panel1.Controls.Add(Me.grpconf)
        Me.Panel1.Location = New System.Drawing.Point(23, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(661, 486)
        Me.Panel1.TabIndex = 1
        '
        'butclose
        '
        Me.butclose.BackColor = System.Drawing.SystemColors.Control
        Me.butclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(534, 438)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(109, 27)
        Me.butclose.TabIndex = 7
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = false
        '
        'butshowdef
        '
        Me.butshowdef.BackColor = System.Drawing.SystemColors.Control
        Me.butshowdef.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butshowdef.Location = New System.Drawing.Point(270, 438)
        Me.butshowdef.Name = "butshowdef"
        Me.butshowdef.Size = New System.Drawing.Size(123, 27)
        Me.butshowdef.TabIndex = 6
        Me.butshowdef.Text = "Show Default"
        Me.butshowdef.UseVisualStyleBackColor = false
        '
        'butupdateandclose
        '
        Me.butupdateandclose.BackColor = System.Drawing.SystemColors.Control
        Me.butupdateandclose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butupdateandclose.Location = New System.Drawing.Point(399, 438)
        Me.butupdateandclose.Name = "butupdateandclose"
        Me.butupdateandclose.Size = New System.Drawing.Size(129, 27)
        Me.butupdateandclose.TabIndex = 5
        Me.butupdateandclose.Text = "Update && Close"
        Me.butupdateandclose.UseVisualStyleBackColor = false
        '
        'grppermbut
        '
        Me.grppermbut.BackColor = System.Drawing.Color.GhostWhite
        Me.grppermbut.Controls.Add(Me.chkdefaultuser)
        Me.grppermbut.Controls.Add(Me.Label3)
        Me.grppermbut.Controls.Add(Me.chkpausetimer)
        Me.grppermbut.Controls.Add(Me.chkreview)
        Me.grppermbut.Controls.Add(Me.chkbookmarkallowed)
        Me.grppermbut.Controls.Add(Me.chkprev)
        Me.grppermbut.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grppermbut.Location = New System.Drawing.Point(353, 260)
        Me.grppermbut.Name = "grppermbut"
        Me.grppermbut.Size = New System.Drawing.Size(290, 150)
        Me.grppermbut.TabIndex = 4
        Me.grppermbut.TabStop = false
        Me.grppermbut.Text = "Permitted buttons"
        '
        'chkdefaultuser
        '
        Me.chkdefaultuser.AutoSize = true
        Me.chkdefaultuser.Location = New System.Drawing.Point(16, 128)
        Me.chkdefaultuser.Name = "chkdefaultuser"
        Me.chkdefaultuser.Size = New System.Drawing.Size(15, 14)
        Me.chkdefaultuser.TabIndex = 15
        Me.chkdefaultuser.UseVisualStyleBackColor = true
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(37, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Default User"
        '
        'chkpausetimer
        '
        Me.chkpausetimer.AutoSize = true
        Me.chkpausetimer.Location = New System.Drawing.Point(16, 102)
        Me.chkpausetimer.Name = "chkpausetimer"
        Me.chkpausetimer.Size = New System.Drawing.Size(99, 21)
        Me.chkpausetimer.TabIndex = 3
        Me.chkpausetimer.Text = "Pause Timer"
        Me.chkpausetimer.UseVisualStyleBackColor = true
        '
        'chkreview
        '
        Me.chkreview.AutoSize = true
        Me.chkreview.Location = New System.Drawing.Point(16, 73)
        Me.chkreview.Name = "chkreview"
        Me.chkreview.Size = New System.Drawing.Size(70, 21)
        Me.chkreview.TabIndex = 2
        Me.chkreview.Text = "Review"
        Me.chkreview.UseVisualStyleBackColor = true
        '
        'chkbookmarkallowed
        '
        Me.chkbookmarkallowed.AutoSize = true
        Me.chkbookmarkallowed.Location = New System.Drawing.Point(16, 47)
        Me.chkbookmarkallowed.Name = "chkbookmarkallowed"
        Me.chkbookmarkallowed.Size = New System.Drawing.Size(158, 21)
        Me.chkbookmarkallowed.TabIndex = 1
        Me.chkbookmarkallowed.Text = "Bookmarking Allowed"
        Me.chkbookmarkallowed.UseVisualStyleBackColor = true
        '
        'chkprev
        '
        Me.chkprev.AutoSize = true
        Me.chkprev.Location = New System.Drawing.Point(16, 21)
        Me.chkprev.Name = "chkprev"
        Me.chkprev.Size = New System.Drawing.Size(78, 21)
        Me.chkprev.TabIndex = 0
        Me.chkprev.Text = "Previous"
        Me.chkprev.UseVisualStyleBackColor = true
        '
        'grpexammode
        '
        Me.grpexammode.BackColor = System.Drawing.Color.GhostWhite
        Me.grpexammode.Controls.Add(Me.chkexammode)
        Me.grpexammode.Controls.Add(Me.chklearnmode)
        Me.grpexammode.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpexammode.Location = New System.Drawing.Point(353, 159)
        Me.grpexammode.Name = "grpexammode"
        Me.grpexammode.Size = New System.Drawing.Size(290, 86)
        Me.grpexammode.TabIndex = 3
        Me.grpexammode.TabStop = false
        Me.grpexammode.Text = "Allowed exam modes"
        '
        'chkexammode
        '
        Me.chkexammode.AutoSize = true
        Me.chkexammode.Location = New System.Drawing.Point(16, 56)
        Me.chkexammode.Name = "chkexammode"
        Me.chkexammode.Size = New System.Drawing.Size(96, 21)
        Me.chkexammode.TabIndex = 1
        Me.chkexammode.Text = "Exam Mode"
        Me.chkexammode.UseVisualStyleBackColor = true
        '
        'chklearnmode
        '
        Me.chklearnmode.AutoSize = true
        Me.chklearnmode.Location = New System.Drawing.Point(16, 21)
        Me.chklearnmode.Name = "chklearnmode"
        Me.chklearnmode.Size = New System.Drawing.Size(97, 21)
        Me.chklearnmode.TabIndex = 0
        Me.chklearnmode.Text = "Learn Mode"
        Me.chklearnmode.UseVisualStyleBackColor = true
        '
        'grpqus
        '
        Me.grpqus.BackColor = System.Drawing.Color.GhostWhite
        Me.grpqus.Controls.Add(Me.lblexpscore)
        Me.grpqus.Controls.Add(Me.lblintscore)
        Me.grpqus.Controls.Add(Me.lblbegscore)
        Me.grpqus.Controls.Add(Me.txtexpscore)
        Me.grpqus.Controls.Add(Me.txtintscore)
        Me.grpqus.Controls.Add(Me.txtbegscore)
        Me.grpqus.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpqus.Location = New System.Drawing.Point(353, 14)
        Me.grpqus.Name = "grpqus"
        Me.grpqus.Size = New System.Drawing.Size(290, 118)
        Me.grpqus.TabIndex = 2
        Me.grpqus.TabStop = false
        Me.grpqus.Text = "Question weightage"
        '
        'lblexpscore
        '
        Me.lblexpscore.AutoSize = true
        Me.lblexpscore.Location = New System.Drawing.Point(16, 84)
        Me.lblexpscore.Name = "lblexpscore"
        Me.lblexpscore.Size = New System.Drawing.Size(79, 17)
        Me.lblexpscore.TabIndex = 5
        Me.lblexpscore.Text = "Expert score"
        '
        'lblintscore
        '
        Me.lblintscore.AutoSize = true
        Me.lblintscore.Location = New System.Drawing.Point(16, 53)
        Me.lblintscore.Name = "lblintscore"
        Me.lblintscore.Size = New System.Drawing.Size(114, 17)
        Me.lblintscore.TabIndex = 4
        Me.lblintscore.Text = "Intermediate score"
        '
        'lblbegscore
        '
        Me.lblbegscore.AutoSize = true
        Me.lblbegscore.Location = New System.Drawing.Point(16, 21)
        Me.lblbegscore.Name = "lblbegscore"
        Me.lblbegscore.Size = New System.Drawing.Size(93, 17)
        Me.lblbegscore.TabIndex = 3
        Me.lblbegscore.Text = "Beginner score"
        '
        'txtexpscore
        '
        Me.txtexpscore.BackColor = System.Drawing.SystemColors.Window
        Me.txtexpscore.Location = New System.Drawing.Point(172, 84)
        Me.txtexpscore.Name = "txtexpscore"
        Me.txtexpscore.ReadOnly = true
        Me.txtexpscore.Size = New System.Drawing.Size(65, 24)
        Me.txtexpscore.TabIndex = 2
        '
        'txtintscore
        '
        Me.txtintscore.BackColor = System.Drawing.SystemColors.Window
        Me.txtintscore.Location = New System.Drawing.Point(172, 50)
        Me.txtintscore.Name = "txtintscore"
        Me.txtintscore.ReadOnly = true
        Me.txtintscore.Size = New System.Drawing.Size(65, 24)
        Me.txtintscore.TabIndex = 1
        '
        'txtbegscore
        '
        Me.txtbegscore.BackColor = System.Drawing.SystemColors.Window
        Me.txtbegscore.Location = New System.Drawing.Point(172, 18)
        Me.txtbegscore.Name = "txtbegscore"
        Me.txtbegscore.ReadOnly = true
        Me.txtbegscore.Size = New System.Drawing.Size(65, 24)
        Me.txtbegscore.TabIndex = 0
        '
        'grpconf
        '
        Me.grpconf.BackColor = System.Drawing.Color.GhostWhite
        Me.grpconf.Controls.Add(Me.Label2)
        Me.grpconf.Controls.Add(Me.butaddprofilepic)
        Me.grpconf.Controls.Add(Me.txtprofilepic)
        Me.grpconf.Controls.Add(Me.txtmaxscore)
        Me.grpconf.Controls.Add(Me.txtmaxtime)
        Me.grpconf.Controls.Add(Me.txtpasspercentage)
        Me.grpconf.Controls.Add(Me.txtnoofqusperexam)
        Me.grpconf.Controls.Add(Me.txtnoofexams)
        Me.grpconf.Controls.Add(Me.txtexamname)
        Me.grpconf.Controls.Add(Me.lblmaxscore)
        Me.grpconf.Controls.Add(Me.lblmaxtime)
        Me.grpconf.Controls.Add(Me.lblpassperc)
        Me.grpconf.Controls.Add(Me.Label1)
        Me.grpconf.Controls.Add(Me.lblnoexams)
        Me.grpconf.Controls.Add(Me.lblexamname)
        Me.grpconf.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpconf.Location = New System.Drawing.Point(9, 14)
        Me.grpconf.Name = "grpconf"
        Me.grpconf.Size = New System.Drawing.Size(330, 396)
        Me.grpconf.TabIndex = 1
        Me.grpconf.TabStop = false
        Me.grpconf.Text = "Configuration"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 307)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Profile Picture :"
        Me.Label2.Visible = false
        '
        'butaddprofilepic
        '
        Me.butaddprofilepic.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.butaddprofilepic.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddprofilepic.Location = New System.Drawing.Point(195, 354)
        Me.butaddprofilepic.Name = "butaddprofilepic"
        Me.butaddprofilepic.Size = New System.Drawing.Size(129, 34)
        Me.butaddprofilepic.TabIndex = 21
        Me.butaddprofilepic.Text = "Add profile Picture"
        Me.butaddprofilepic.UseVisualStyleBackColor = false
        Me.butaddprofilepic.Visible = false
        '
        'txtprofilepic
        '
        Me.txtprofilepic.BackColor = System.Drawing.SystemColors.Window
        Me.txtprofilepic.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtprofilepic.Location = New System.Drawing.Point(177, 305)
        Me.txtprofilepic.Name = "txtprofilepic"
        Me.txtprofilepic.ReadOnly = true
        Me.txtprofilepic.Size = New System.Drawing.Size(147, 22)
        Me.txtprofilepic.TabIndex = 20
        Me.txtprofilepic.Visible = false
        '
        'txtmaxscore
        '
        Me.txtmaxscore.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmaxscore.Location = New System.Drawing.Point(177, 266)
        Me.txtmaxscore.Name = "txtmaxscore"
        Me.txtmaxscore.Size = New System.Drawing.Size(147, 22)
        Me.txtmaxscore.TabIndex = 11
        '
        'txtmaxtime
        '
        Me.txtmaxtime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmaxtime.Location = New System.Drawing.Point(177, 220)
        Me.txtmaxtime.Name = "txtmaxtime"
        Me.txtmaxtime.Size = New System.Drawing.Size(147, 22)
        Me.txtmaxtime.TabIndex = 10
        '
        'txtpasspercentage
        '
        Me.txtpasspercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtpasspercentage.Location = New System.Drawing.Point(177, 172)
        Me.txtpasspercentage.Name = "txtpasspercentage"
        Me.txtpasspercentage.Size = New System.Drawing.Size(147, 22)
        Me.txtpasspercentage.TabIndex = 9
        '
        'txtnoofqusperexam
        '
        Me.txtnoofqusperexam.BackColor = System.Drawing.SystemColors.Window
        Me.txtnoofqusperexam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnoofqusperexam.Location = New System.Drawing.Point(177, 134)
        Me.txtnoofqusperexam.Name = "txtnoofqusperexam"
        Me.txtnoofqusperexam.Size = New System.Drawing.Size(147, 22)
        Me.txtnoofqusperexam.TabIndex = 8
        '
        'txtnoofexams
        '
        Me.txtnoofexams.BackColor = System.Drawing.SystemColors.Window
        Me.txtnoofexams.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnoofexams.Location = New System.Drawing.Point(177, 84)
        Me.txtnoofexams.Name = "txtnoofexams"
        Me.txtnoofexams.ReadOnly = true
        Me.txtnoofexams.Size = New System.Drawing.Size(147, 22)
        Me.txtnoofexams.TabIndex = 7
        '
        'txtexamname
        '
        Me.txtexamname.BackColor = System.Drawing.SystemColors.Window
        Me.txtexamname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexamname.Location = New System.Drawing.Point(177, 40)
        Me.txtexamname.Name = "txtexamname"
        Me.txtexamname.ReadOnly = true
        Me.txtexamname.Size = New System.Drawing.Size(147, 22)
        Me.txtexamname.TabIndex = 6
        '
        'lblmaxscore
        '
        Me.lblmaxscore.AutoSize = true
        Me.lblmaxscore.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxscore.Location = New System.Drawing.Point(13, 269)
        Me.lblmaxscore.Name = "lblmaxscore"
        Me.lblmaxscore.Size = New System.Drawing.Size(67, 17)
        Me.lblmaxscore.TabIndex = 5
        Me.lblmaxscore.Text = "Max score"
        '
        'lblmaxtime
        '
        Me.lblmaxtime.AutoSize = true
        Me.lblmaxtime.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmaxtime.Location = New System.Drawing.Point(13, 223)
        Me.lblmaxtime.Name = "lblmaxtime"
        Me.lblmaxtime.Size = New System.Drawing.Size(112, 17)
        Me.lblmaxtime.TabIndex = 4
        Me.lblmaxtime.Text = "Max time allowed"
        '
        'lblpassperc
        '
        Me.lblpassperc.AutoSize = true
        Me.lblpassperc.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpassperc.Location = New System.Drawing.Point(13, 177)
        Me.lblpassperc.Name = "lblpassperc"
        Me.lblpassperc.Size = New System.Drawing.Size(101, 17)
        Me.lblpassperc.TabIndex = 3
        Me.lblpassperc.Text = "Pass percentage"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(155, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "No of questions per exam"
        '
        'lblnoexams
        '
        Me.lblnoexams.AutoSize = true
        Me.lblnoexams.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnoexams.Location = New System.Drawing.Point(13, 84)
        Me.lblnoexams.Name = "lblnoexams"
        Me.lblnoexams.Size = New System.Drawing.Size(110, 17)
        Me.lblnoexams.TabIndex = 1
        Me.lblnoexams.Text = "Number of exams"
        '
        'lblexamname
        '
        Me.lblexamname.AutoSize = true
        Me.lblexamname.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamname.Location = New System.Drawing.Point(13, 40)
        Me.lblexamname.Name = "lblexamname"
        Me.lblexamname.Size = New System.Drawing.Size(79, 17)
        Me.lblexamname.TabIndex = 0
        Me.lblexamname.Text = "Exam Name"
        '
        'frmexamconf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(703, 510)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmexamconf"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exam Configuration"
        Me.Panel1.ResumeLayout(false)
        Me.grppermbut.ResumeLayout(false)
        Me.grppermbut.PerformLayout
        Me.grpexammode.ResumeLayout(false)
        Me.grpexammode.PerformLayout
        Me.grpqus.ResumeLayout(false)
        Me.grpqus.PerformLayout
        Me.grpconf.ResumeLayout(false)
        Me.grpconf.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butshowdef As System.Windows.Forms.Button
    Friend WithEvents butupdateandclose As System.Windows.Forms.Button
    Friend WithEvents grppermbut As System.Windows.Forms.GroupBox
    Friend WithEvents chkpausetimer As System.Windows.Forms.CheckBox
    Friend WithEvents chkreview As System.Windows.Forms.CheckBox
    Friend WithEvents chkbookmarkallowed As System.Windows.Forms.CheckBox
    Friend WithEvents chkprev As System.Windows.Forms.CheckBox
    Friend WithEvents grpexammode As System.Windows.Forms.GroupBox
    Friend WithEvents chkexammode As System.Windows.Forms.CheckBox
    Friend WithEvents chklearnmode As System.Windows.Forms.CheckBox
    Friend WithEvents grpqus As System.Windows.Forms.GroupBox
    Friend WithEvents lblexpscore As System.Windows.Forms.Label
    Friend WithEvents lblintscore As System.Windows.Forms.Label
    Friend WithEvents lblbegscore As System.Windows.Forms.Label
    Friend WithEvents txtexpscore As System.Windows.Forms.TextBox
    Friend WithEvents txtintscore As System.Windows.Forms.TextBox
    Friend WithEvents txtbegscore As System.Windows.Forms.TextBox
    Friend WithEvents grpconf As System.Windows.Forms.GroupBox
    Friend WithEvents txtmaxscore As System.Windows.Forms.TextBox
    Friend WithEvents txtmaxtime As System.Windows.Forms.TextBox
    Friend WithEvents txtpasspercentage As System.Windows.Forms.TextBox
    Friend WithEvents txtnoofqusperexam As System.Windows.Forms.TextBox
    Friend WithEvents txtnoofexams As System.Windows.Forms.TextBox
    Friend WithEvents txtexamname As System.Windows.Forms.TextBox
    Friend WithEvents lblmaxscore As System.Windows.Forms.Label
    Friend WithEvents lblmaxtime As System.Windows.Forms.Label
    Friend WithEvents lblpassperc As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblnoexams As System.Windows.Forms.Label
    Friend WithEvents lblexamname As System.Windows.Forms.Label
    Friend WithEvents butaddprofilepic As System.Windows.Forms.Button
    Friend WithEvents txtprofilepic As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkdefaultuser As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frminsert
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frminsert))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rdofillinblanktype1 = New System.Windows.Forms.RadioButton
        Me.rdohotspot = New System.Windows.Forms.RadioButton
        Me.rdotestlet = New System.Windows.Forms.RadioButton
        Me.rdodndtype3 = New System.Windows.Forms.RadioButton
        Me.rdodndtype2 = New System.Windows.Forms.RadioButton
        Me.rdodndtype1 = New System.Windows.Forms.RadioButton
        Me.rdomcma = New System.Windows.Forms.RadioButton
        Me.rdomcsa = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.butselandclose = New System.Windows.Forms.Button
        Me.butcancel = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.rdofillinblanktype1)
        Me.Panel1.Controls.Add(Me.rdohotspot)
        Me.Panel1.Controls.Add(Me.rdotestlet)
        Me.Panel1.Controls.Add(Me.rdodndtype3)
        Me.Panel1.Controls.Add(Me.rdodndtype2)
        Me.Panel1.Controls.Add(Me.rdodndtype1)
        Me.Panel1.Controls.Add(Me.rdomcma)
        Me.Panel1.Controls.Add(Me.rdomcsa)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(55, 23)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(535, 370)
        Me.Panel1.TabIndex = 1
        '
        'rdofillinblanktype1
        '
        Me.rdofillinblanktype1.AutoSize = True
        Me.rdofillinblanktype1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdofillinblanktype1.Location = New System.Drawing.Point(30, 330)
        Me.rdofillinblanktype1.Name = "rdofillinblanktype1"
        Me.rdofillinblanktype1.Size = New System.Drawing.Size(180, 21)
        Me.rdofillinblanktype1.TabIndex = 23
        Me.rdofillinblanktype1.TabStop = True
        Me.rdofillinblanktype1.Text = "FillinBlankType1 question"
        Me.rdofillinblanktype1.UseVisualStyleBackColor = True
        '
        'rdohotspot
        '
        Me.rdohotspot.AutoSize = True
        Me.rdohotspot.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdohotspot.Location = New System.Drawing.Point(30, 301)
        Me.rdohotspot.Name = "rdohotspot"
        Me.rdohotspot.Size = New System.Drawing.Size(73, 21)
        Me.rdohotspot.TabIndex = 18
        Me.rdohotspot.TabStop = True
        Me.rdohotspot.Text = "Hotspot"
        Me.rdohotspot.UseVisualStyleBackColor = True
        '
        'rdotestlet
        '
        Me.rdotestlet.AutoSize = True
        Me.rdotestlet.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdotestlet.Location = New System.Drawing.Point(30, 266)
        Me.rdotestlet.Name = "rdotestlet"
        Me.rdotestlet.Size = New System.Drawing.Size(64, 21)
        Me.rdotestlet.TabIndex = 17
        Me.rdotestlet.TabStop = True
        Me.rdotestlet.Text = "Testlet"
        Me.rdotestlet.UseVisualStyleBackColor = True
        '
        'rdodndtype3
        '
        Me.rdodndtype3.AutoSize = True
        Me.rdodndtype3.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdodndtype3.Location = New System.Drawing.Point(30, 228)
        Me.rdodndtype3.Name = "rdodndtype3"
        Me.rdodndtype3.Size = New System.Drawing.Size(233, 21)
        Me.rdodndtype3.TabIndex = 16
        Me.rdodndtype3.TabStop = True
        Me.rdodndtype3.Text = "Drag and Drop Type3 (Text based2)"
        Me.rdodndtype3.UseVisualStyleBackColor = True
        '
        'rdodndtype2
        '
        Me.rdodndtype2.AutoSize = True
        Me.rdodndtype2.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdodndtype2.Location = New System.Drawing.Point(30, 187)
        Me.rdodndtype2.Name = "rdodndtype2"
        Me.rdodndtype2.Size = New System.Drawing.Size(233, 21)
        Me.rdodndtype2.TabIndex = 15
        Me.rdodndtype2.TabStop = True
        Me.rdodndtype2.Text = "Drag and Drop Type2 (Text based1)"
        Me.rdodndtype2.UseVisualStyleBackColor = True
        '
        'rdodndtype1
        '
        Me.rdodndtype1.AutoSize = True
        Me.rdodndtype1.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdodndtype1.Location = New System.Drawing.Point(30, 143)
        Me.rdodndtype1.Name = "rdodndtype1"
        Me.rdodndtype1.Size = New System.Drawing.Size(231, 21)
        Me.rdodndtype1.TabIndex = 14
        Me.rdodndtype1.TabStop = True
        Me.rdodndtype1.Text = "Drag and Drop Type1 (Image Type)"
        Me.rdodndtype1.UseVisualStyleBackColor = True
        '
        'rdomcma
        '
        Me.rdomcma.AutoSize = True
        Me.rdomcma.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdomcma.Location = New System.Drawing.Point(30, 100)
        Me.rdomcma.Name = "rdomcma"
        Me.rdomcma.Size = New System.Drawing.Size(221, 21)
        Me.rdomcma.TabIndex = 12
        Me.rdomcma.TabStop = True
        Me.rdomcma.Text = "Multiple Choice Multiple Answer"
        Me.rdomcma.UseVisualStyleBackColor = True
        '
        'rdomcsa
        '
        Me.rdomcsa.AutoSize = True
        Me.rdomcsa.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdomcsa.Location = New System.Drawing.Point(30, 60)
        Me.rdomcsa.Name = "rdomcsa"
        Me.rdomcsa.Size = New System.Drawing.Size(207, 21)
        Me.rdomcsa.TabIndex = 11
        Me.rdomcsa.TabStop = True
        Me.rdomcsa.Text = "Multiple Choice Single Answer"
        Me.rdomcsa.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Book Antiqua", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(461, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select the question type for which you want to insert question"
        '
        'butselandclose
        '
        Me.butselandclose.BackColor = System.Drawing.SystemColors.Control
        Me.butselandclose.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butselandclose.Location = New System.Drawing.Point(368, 399)
        Me.butselandclose.Name = "butselandclose"
        Me.butselandclose.Size = New System.Drawing.Size(119, 35)
        Me.butselandclose.TabIndex = 21
        Me.butselandclose.Text = "Select and Close"
        Me.butselandclose.UseVisualStyleBackColor = False
        '
        'butcancel
        '
        Me.butcancel.BackColor = System.Drawing.SystemColors.Control
        Me.butcancel.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(490, 399)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(100, 35)
        Me.butcancel.TabIndex = 22
        Me.butcancel.Text = "Cancel"
        Me.butcancel.UseVisualStyleBackColor = False
        '
        'frminsert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(653, 446)
        Me.Controls.Add(Me.butcancel)
        Me.Controls.Add(Me.butselandclose)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frminsert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Insert Questions"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdotestlet As System.Windows.Forms.RadioButton
    Friend WithEvents rdodndtype3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdodndtype2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdodndtype1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdomcma As System.Windows.Forms.RadioButton
    Friend WithEvents rdomcsa As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butselandclose As System.Windows.Forms.Button
    Friend WithEvents rdohotspot As System.Windows.Forms.RadioButton
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents rdofillinblanktype1 As System.Windows.Forms.RadioButton
End Class

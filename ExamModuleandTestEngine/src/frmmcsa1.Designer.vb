<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmcsa1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmcsa1))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelques = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblquestion = New System.Windows.Forms.Label()
        Me.txtExpln = New System.Windows.Forms.TextBox()
        Me.txtquestion = New System.Windows.Forms.TextBox()
        Me.lblexpln = New System.Windows.Forms.Label()
        Me.lblscore = New System.Windows.Forms.Label()
        Me.cboscore = New System.Windows.Forms.ComboBox()
        Me.lblcategory = New System.Windows.Forms.Label()
        Me.cbocategory = New System.Windows.Forms.ComboBox()
        Me.lblsubcategory = New System.Windows.Forms.Label()
        Me.cbosubcategory = New System.Windows.Forms.ComboBox()
        Me.butfind = New System.Windows.Forms.Button()
        Me.txtfind = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.panelnavigation = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.butaddnew = New System.Windows.Forms.Button()
        Me.butnext = New System.Windows.Forms.Button()
        Me.butprevious = New System.Windows.Forms.Button()
        Me.butdelete = New System.Windows.Forms.Button()
        Me.butins = New System.Windows.Forms.Button()
        Me.butinsert = New System.Windows.Forms.Button()
        Me.butsave = New System.Windows.Forms.Button()
        Me.butclose = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblqid = New System.Windows.Forms.Label()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.lblenteredby = New System.Windows.Forms.Label()
        Me.lbleditedby = New System.Windows.Forms.Label()
        Me.lbltemptext = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panelques.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.panelnavigation.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.panelques, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.panelnavigation, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 61.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(794, 539)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'panelques
        '
        Me.panelques.AutoScroll = True
        Me.panelques.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelques.Controls.Add(Me.TableLayoutPanel5)
        Me.panelques.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelques.Location = New System.Drawing.Point(3, 64)
        Me.panelques.Name = "panelques"
        Me.panelques.Size = New System.Drawing.Size(788, 406)
        Me.panelques.TabIndex = 0
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 145.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.lblquestion, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.txtExpln, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.txtquestion, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblexpln, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.lblscore, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.cboscore, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lblcategory, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.cbocategory, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.lblsubcategory, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.cbosubcategory, 1, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.butfind, 0, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.txtfind, 1, 5)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 6
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(786, 404)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'lblquestion
        '
        Me.lblquestion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblquestion.AutoSize = True
        Me.lblquestion.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblquestion.Location = New System.Drawing.Point(3, 46)
        Me.lblquestion.Name = "lblquestion"
        Me.lblquestion.Size = New System.Drawing.Size(71, 20)
        Me.lblquestion.TabIndex = 2
        Me.lblquestion.Text = "Question:"
        '
        'txtExpln
        '
        Me.txtExpln.BackColor = System.Drawing.SystemColors.Window
        Me.txtExpln.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtExpln.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpln.Location = New System.Drawing.Point(148, 115)
        Me.txtExpln.Multiline = True
        Me.txtExpln.Name = "txtExpln"
        Me.txtExpln.ReadOnly = True
        Me.txtExpln.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtExpln.Size = New System.Drawing.Size(635, 106)
        Me.txtExpln.TabIndex = 20
        Me.txtExpln.Text = "Click here to add explanation"
        Me.txtExpln.WordWrap = False
        '
        'txtquestion
        '
        Me.txtquestion.BackColor = System.Drawing.SystemColors.Window
        Me.txtquestion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtquestion.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtquestion.Location = New System.Drawing.Point(148, 3)
        Me.txtquestion.Multiline = True
        Me.txtquestion.Name = "txtquestion"
        Me.txtquestion.ReadOnly = True
        Me.txtquestion.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtquestion.Size = New System.Drawing.Size(635, 106)
        Me.txtquestion.TabIndex = 18
        Me.txtquestion.Text = "Click here to add question"
        Me.txtquestion.WordWrap = False
        '
        'lblexpln
        '
        Me.lblexpln.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblexpln.AutoSize = True
        Me.lblexpln.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexpln.Location = New System.Drawing.Point(3, 158)
        Me.lblexpln.Name = "lblexpln"
        Me.lblexpln.Size = New System.Drawing.Size(96, 20)
        Me.lblexpln.TabIndex = 19
        Me.lblexpln.Text = "Explanation:*"
        '
        'lblscore
        '
        Me.lblscore.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblscore.AutoSize = True
        Me.lblscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblscore.Location = New System.Drawing.Point(3, 236)
        Me.lblscore.Name = "lblscore"
        Me.lblscore.Size = New System.Drawing.Size(49, 20)
        Me.lblscore.TabIndex = 7
        Me.lblscore.Text = "Score:"
        '
        'cboscore
        '
        Me.cboscore.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboscore.FormattingEnabled = True
        Me.cboscore.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cboscore.Location = New System.Drawing.Point(148, 227)
        Me.cboscore.Name = "cboscore"
        Me.cboscore.Size = New System.Drawing.Size(172, 28)
        Me.cboscore.TabIndex = 29
        '
        'lblcategory
        '
        Me.lblcategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblcategory.AutoSize = True
        Me.lblcategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcategory.Location = New System.Drawing.Point(3, 281)
        Me.lblcategory.Name = "lblcategory"
        Me.lblcategory.Size = New System.Drawing.Size(72, 20)
        Me.lblcategory.TabIndex = 5
        Me.lblcategory.Text = "Category:"
        '
        'cbocategory
        '
        Me.cbocategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbocategory.FormattingEnabled = True
        Me.cbocategory.Location = New System.Drawing.Point(148, 272)
        Me.cbocategory.Name = "cbocategory"
        Me.cbocategory.Size = New System.Drawing.Size(172, 28)
        Me.cbocategory.TabIndex = 6
        '
        'lblsubcategory
        '
        Me.lblsubcategory.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblsubcategory.AutoSize = True
        Me.lblsubcategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsubcategory.Location = New System.Drawing.Point(3, 326)
        Me.lblsubcategory.Name = "lblsubcategory"
        Me.lblsubcategory.Size = New System.Drawing.Size(101, 20)
        Me.lblsubcategory.TabIndex = 24
        Me.lblsubcategory.Text = "Sub Category:"
        '
        'cbosubcategory
        '
        Me.cbosubcategory.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbosubcategory.FormattingEnabled = True
        Me.cbosubcategory.Location = New System.Drawing.Point(148, 317)
        Me.cbosubcategory.Name = "cbosubcategory"
        Me.cbosubcategory.Size = New System.Drawing.Size(172, 28)
        Me.cbosubcategory.TabIndex = 25
        '
        'butfind
        '
        Me.butfind.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butfind.Location = New System.Drawing.Point(3, 362)
        Me.butfind.Name = "butfind"
        Me.butfind.Size = New System.Drawing.Size(91, 26)
        Me.butfind.TabIndex = 15
        Me.butfind.Text = "Find"
        Me.butfind.UseVisualStyleBackColor = True
        '
        'txtfind
        '
        Me.txtfind.BackColor = System.Drawing.SystemColors.Window
        Me.txtfind.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfind.Location = New System.Drawing.Point(148, 362)
        Me.txtfind.Name = "txtfind"
        Me.txtfind.Size = New System.Drawing.Size(172, 27)
        Me.txtfind.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 520)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(142, 17)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Note: * Optional field"
        '
        'panelnavigation
        '
        Me.panelnavigation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelnavigation.Controls.Add(Me.TableLayoutPanel4)
        Me.panelnavigation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelnavigation.Location = New System.Drawing.Point(3, 476)
        Me.panelnavigation.Name = "panelnavigation"
        Me.panelnavigation.Size = New System.Drawing.Size(788, 40)
        Me.panelnavigation.TabIndex = 2
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 272.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.butaddnew, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butnext, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butprevious, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butdelete, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butins, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butinsert, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butsave, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.butclose, 7, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(786, 38)
        Me.TableLayoutPanel4.TabIndex = 2
        '
        'butaddnew
        '
        Me.butaddnew.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butaddnew.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butaddnew.Location = New System.Drawing.Point(3, 4)
        Me.butaddnew.Name = "butaddnew"
        Me.butaddnew.Size = New System.Drawing.Size(94, 29)
        Me.butaddnew.TabIndex = 0
        Me.butaddnew.Text = "&AddNew"
        Me.butaddnew.UseVisualStyleBackColor = True
        '
        'butnext
        '
        Me.butnext.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butnext.Location = New System.Drawing.Point(603, 3)
        Me.butnext.Name = "butnext"
        Me.butnext.Size = New System.Drawing.Size(94, 29)
        Me.butnext.TabIndex = 5
        Me.butnext.Text = "&Next"
        Me.butnext.UseVisualStyleBackColor = True
        '
        'butprevious
        '
        Me.butprevious.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butprevious.Location = New System.Drawing.Point(503, 3)
        Me.butprevious.Name = "butprevious"
        Me.butprevious.Size = New System.Drawing.Size(91, 29)
        Me.butprevious.TabIndex = 4
        Me.butprevious.Text = "&Previous"
        Me.butprevious.UseVisualStyleBackColor = True
        '
        'butdelete
        '
        Me.butdelete.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butdelete.Location = New System.Drawing.Point(403, 3)
        Me.butdelete.Name = "butdelete"
        Me.butdelete.Size = New System.Drawing.Size(94, 29)
        Me.butdelete.TabIndex = 3
        Me.butdelete.Text = "Delete"
        Me.butdelete.UseVisualStyleBackColor = True
        '
        'butins
        '
        Me.butins.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butins.Location = New System.Drawing.Point(203, 3)
        Me.butins.Name = "butins"
        Me.butins.Size = New System.Drawing.Size(94, 29)
        Me.butins.TabIndex = 2
        Me.butins.Text = "Insert"
        Me.butins.UseVisualStyleBackColor = True
        '
        'butinsert
        '
        Me.butinsert.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butinsert.Location = New System.Drawing.Point(103, 3)
        Me.butinsert.Name = "butinsert"
        Me.butinsert.Size = New System.Drawing.Size(94, 29)
        Me.butinsert.TabIndex = 1
        Me.butinsert.Text = "Insert Record"
        Me.butinsert.UseVisualStyleBackColor = True
        '
        'butsave
        '
        Me.butsave.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(303, 3)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(94, 29)
        Me.butsave.TabIndex = 16
        Me.butsave.Text = "Save"
        Me.butsave.UseVisualStyleBackColor = True
        '
        'butclose
        '
        Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclose.Location = New System.Drawing.Point(703, 3)
        Me.butclose.Name = "butclose"
        Me.butclose.Size = New System.Drawing.Size(86, 29)
        Me.butclose.TabIndex = 6
        Me.butclose.Text = "Close"
        Me.butclose.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(788, 55)
        Me.Panel1.TabIndex = 18
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 394.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 297.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblqid, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblcurserver, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblenteredby, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lbleditedby, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lbltemptext, 2, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.45454!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 54.54546!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(788, 55)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 31)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "QID:"
        '
        'lblqid
        '
        Me.lblqid.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblqid.AutoSize = True
        Me.lblqid.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblqid.Location = New System.Drawing.Point(46, 29)
        Me.lblqid.Name = "lblqid"
        Me.lblqid.Size = New System.Drawing.Size(31, 20)
        Me.lblqid.TabIndex = 1
        Me.lblqid.Text = "qid"
        '
        'lblcurserver
        '
        Me.lblcurserver.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(372, 0)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 65
        Me.lblcurserver.Text = "Currently using:"
        '
        'lblenteredby
        '
        Me.lblenteredby.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblenteredby.AutoSize = True
        Me.lblenteredby.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblenteredby.Location = New System.Drawing.Point(711, 2)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(76, 20)
        Me.lblenteredby.TabIndex = 25
        Me.lblenteredby.Text = "enteredby"
        '
        'lbleditedby
        '
        Me.lbleditedby.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbleditedby.AutoSize = True
        Me.lbleditedby.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbleditedby.Location = New System.Drawing.Point(719, 29)
        Me.lbleditedby.Name = "lbleditedby"
        Me.lbleditedby.Size = New System.Drawing.Size(68, 20)
        Me.lbleditedby.TabIndex = 5
        Me.lbleditedby.Text = "editedby"
        '
        'lbltemptext
        '
        Me.lbltemptext.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbltemptext.AutoSize = True
        Me.lbltemptext.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltemptext.Location = New System.Drawing.Point(102, 27)
        Me.lbltemptext.Name = "lbltemptext"
        Me.lbltemptext.Size = New System.Drawing.Size(374, 25)
        Me.lbltemptext.TabIndex = 66
        Me.lbltemptext.Text = "Multiple Choice Single Answer Questions"
        '
        'frmmcsa1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(794, 539)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(810, 569)
        Me.Name = "frmmcsa1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Author\Multiple Choice Single Answer Questions"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.panelques.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.panelnavigation.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents panelnavigation As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butaddnew As System.Windows.Forms.Button
    Friend WithEvents butclose As System.Windows.Forms.Button
    Friend WithEvents butnext As System.Windows.Forms.Button
    Friend WithEvents butprevious As System.Windows.Forms.Button
    Friend WithEvents butdelete As System.Windows.Forms.Button
    Friend WithEvents butins As System.Windows.Forms.Button
    Friend WithEvents butinsert As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbleditedby As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblqid As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents panelques As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtfind As System.Windows.Forms.TextBox
    Friend WithEvents butfind As System.Windows.Forms.Button
    Friend WithEvents lblquestion As System.Windows.Forms.Label
    Friend WithEvents txtExpln As System.Windows.Forms.TextBox
    Friend WithEvents txtquestion As System.Windows.Forms.TextBox
    Friend WithEvents cbosubcategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblexpln As System.Windows.Forms.Label
    Friend WithEvents lblsubcategory As System.Windows.Forms.Label
    Friend WithEvents cbocategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblcategory As System.Windows.Forms.Label
    Friend WithEvents lblscore As System.Windows.Forms.Label
    Friend WithEvents cboscore As System.Windows.Forms.ComboBox
    Friend WithEvents lbltemptext As System.Windows.Forms.Label
End Class

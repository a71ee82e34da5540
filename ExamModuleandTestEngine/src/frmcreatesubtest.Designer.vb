<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcreatesubtest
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcreatesubtest))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblcurserver = New System.Windows.Forms.Label()
        Me.datagrdcustomize = New System.Windows.Forms.DataGridView()
        Me.colsno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colcat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colnoques = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblexamtype = New System.Windows.Forms.Label()
        Me.lblexammode = New System.Windows.Forms.Label()
        Me.rdooffline = New System.Windows.Forms.RadioButton()
        Me.rdoonline = New System.Windows.Forms.RadioButton()
        Me.lblcust = New System.Windows.Forms.Label()
        Me.tvwcategorywise = New System.Windows.Forms.TreeView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.butclearall = New System.Windows.Forms.Button()
        Me.butselectall = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblnumofques = New System.Windows.Forms.Label()
        Me.txtnumofques = New System.Windows.Forms.TextBox()
        Me.lblquesselection = New System.Windows.Forms.Label()
        Me.cboquesselection = New System.Windows.Forms.ComboBox()
        Me.lblenterexamname = New System.Windows.Forms.Label()
        Me.txtsubexamname = New System.Windows.Forms.TextBox()
        Me.lblselexam = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cboexamname = New System.Windows.Forms.ComboBox()
        Me.lblmainexamname = New System.Windows.Forms.Label()
        Me.lbltesttype = New System.Windows.Forms.Label()
        Me.cbotesttype = New System.Windows.Forms.ComboBox()
        Me.datagrdcategory = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblhelp = New System.Windows.Forms.LinkLabel()
        Me.lbltotquesselected = New System.Windows.Forms.Label()
        Me.butcancel = New System.Windows.Forms.Button()
        Me.butsave = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.datagrdcustomize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.datagrdcategory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblcurserver, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.datagrdcustomize, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.datagrdcategory, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(746, 611)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(205, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(335, 32)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Create Test Modules (Mods)"
        '
        'lblcurserver
        '
        Me.lblcurserver.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblcurserver.AutoSize = True
        Me.lblcurserver.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcurserver.Location = New System.Drawing.Point(625, 0)
        Me.lblcurserver.Name = "lblcurserver"
        Me.lblcurserver.Size = New System.Drawing.Size(118, 20)
        Me.lblcurserver.TabIndex = 47
        Me.lblcurserver.Text = "Currently using:"
        '
        'datagrdcustomize
        '
        Me.datagrdcustomize.AllowUserToAddRows = False
        Me.datagrdcustomize.AllowUserToDeleteRows = False
        Me.datagrdcustomize.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.datagrdcustomize.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.datagrdcustomize.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.datagrdcustomize.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.datagrdcustomize.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colsno, Me.Column2, Me.colcat, Me.colnoques, Me.Column3, Me.Column1})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.datagrdcustomize.DefaultCellStyle = DataGridViewCellStyle2
        Me.datagrdcustomize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.datagrdcustomize.Location = New System.Drawing.Point(3, 314)
        Me.datagrdcustomize.Name = "datagrdcustomize"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.datagrdcustomize.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datagrdcustomize.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.datagrdcustomize.Size = New System.Drawing.Size(740, 109)
        Me.datagrdcustomize.TabIndex = 4
        '
        'colsno
        '
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colsno.DefaultCellStyle = DataGridViewCellStyle5
        Me.colsno.FillWeight = 101.5228!
        Me.colsno.HeaderText = "S.No"
        Me.colsno.Name = "colsno"
        Me.colsno.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "QID"
        Me.Column2.Name = "Column2"
        '
        'colcat
        '
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colcat.DefaultCellStyle = DataGridViewCellStyle6
        Me.colcat.FillWeight = 99.49239!
        Me.colcat.HeaderText = "Question"
        Me.colcat.Name = "colcat"
        Me.colcat.ReadOnly = True
        Me.colcat.ToolTipText = "Please double click on the question to view the question"
        '
        'colnoques
        '
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colnoques.DefaultCellStyle = DataGridViewCellStyle7
        Me.colnoques.FillWeight = 99.49239!
        Me.colnoques.HeaderText = "Category"
        Me.colnoques.Name = "colnoques"
        Me.colnoques.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "Sub Category"
        Me.Column3.Name = "Column3"
        '
        'Column1
        '
        Me.Column1.FillWeight = 99.49239!
        Me.Column1.HeaderText = "Include"
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 64)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(740, 244)
        Me.Panel3.TabIndex = 48
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 178.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 244.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 318.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblcust, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.tvwcategorywise, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel4, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblnumofques, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtnumofques, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblquesselection, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cboquesselection, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblenterexamname, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtsubexamname, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblselexam, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lbltesttype, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cbotesttype, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(740, 244)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Panel5
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel5, 2)
        Me.Panel5.Controls.Add(Me.lblexamtype)
        Me.Panel5.Controls.Add(Me.lblexammode)
        Me.Panel5.Controls.Add(Me.rdooffline)
        Me.Panel5.Controls.Add(Me.rdoonline)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(3, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(416, 28)
        Me.Panel5.TabIndex = 30
        '
        'lblexamtype
        '
        Me.lblexamtype.AutoSize = True
        Me.lblexamtype.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexamtype.Location = New System.Drawing.Point(101, 5)
        Me.lblexamtype.Name = "lblexamtype"
        Me.lblexamtype.Size = New System.Drawing.Size(53, 20)
        Me.lblexamtype.TabIndex = 71
        Me.lblexamtype.Text = "Label1"
        '
        'lblexammode
        '
        Me.lblexammode.AutoSize = True
        Me.lblexammode.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblexammode.Location = New System.Drawing.Point(6, 6)
        Me.lblexammode.Name = "lblexammode"
        Me.lblexammode.Size = New System.Drawing.Size(83, 20)
        Me.lblexammode.TabIndex = 68
        Me.lblexammode.Text = "Exam Type:"
        '
        'rdooffline
        '
        Me.rdooffline.AutoSize = True
        Me.rdooffline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdooffline.Location = New System.Drawing.Point(184, 4)
        Me.rdooffline.Name = "rdooffline"
        Me.rdooffline.Size = New System.Drawing.Size(131, 24)
        Me.rdooffline.TabIndex = 70
        Me.rdooffline.TabStop = True
        Me.rdooffline.Text = "Paper Pen Exam"
        Me.rdooffline.UseVisualStyleBackColor = True
        '
        'rdoonline
        '
        Me.rdoonline.AutoSize = True
        Me.rdoonline.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoonline.Location = New System.Drawing.Point(105, 3)
        Me.rdoonline.Name = "rdoonline"
        Me.rdoonline.Size = New System.Drawing.Size(70, 24)
        Me.rdoonline.TabIndex = 69
        Me.rdoonline.TabStop = True
        Me.rdoonline.Text = "Online"
        Me.rdoonline.UseVisualStyleBackColor = True
        '
        'lblcust
        '
        Me.lblcust.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblcust.AutoSize = True
        Me.lblcust.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcust.Location = New System.Drawing.Point(425, 6)
        Me.lblcust.Name = "lblcust"
        Me.TableLayoutPanel2.SetRowSpan(Me.lblcust, 2)
        Me.lblcust.Size = New System.Drawing.Size(312, 51)
        Me.lblcust.TabIndex = 27
        Me.lblcust.Text = "Select Category/Subcategory from the list below by checking/unchecking to include " & _
    "questions under that categry/sub category."
        '
        'tvwcategorywise
        '
        Me.tvwcategorywise.CheckBoxes = True
        Me.tvwcategorywise.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwcategorywise.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwcategorywise.Location = New System.Drawing.Point(425, 105)
        Me.tvwcategorywise.Name = "tvwcategorywise"
        Me.TableLayoutPanel2.SetRowSpan(Me.tvwcategorywise, 4)
        Me.tvwcategorywise.ShowNodeToolTips = True
        Me.tvwcategorywise.Size = New System.Drawing.Size(312, 136)
        Me.tvwcategorywise.TabIndex = 9
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.butclearall)
        Me.Panel4.Controls.Add(Me.butselectall)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(425, 66)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(312, 33)
        Me.Panel4.TabIndex = 28
        '
        'butclearall
        '
        Me.butclearall.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butclearall.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butclearall.Location = New System.Drawing.Point(223, 2)
        Me.butclearall.Name = "butclearall"
        Me.butclearall.Size = New System.Drawing.Size(86, 29)
        Me.butclearall.TabIndex = 27
        Me.butclearall.Text = "Clear All"
        Me.ToolTip1.SetToolTip(Me.butclearall, "Clears all selected categories" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and subcategories.")
        Me.butclearall.UseVisualStyleBackColor = True
        '
        'butselectall
        '
        Me.butselectall.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butselectall.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butselectall.Location = New System.Drawing.Point(133, 2)
        Me.butselectall.Name = "butselectall"
        Me.butselectall.Size = New System.Drawing.Size(86, 29)
        Me.butselectall.TabIndex = 28
        Me.butselectall.Text = "Select All"
        Me.ToolTip1.SetToolTip(Me.butselectall, "Allows to select all" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "categories and subcategories" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from the below list")
        Me.butselectall.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 204)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(416, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Please double click on the any row to view the  complete question."
        '
        'lblnumofques
        '
        Me.lblnumofques.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblnumofques.AutoSize = True
        Me.lblnumofques.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnumofques.Location = New System.Drawing.Point(3, 177)
        Me.lblnumofques.Name = "lblnumofques"
        Me.lblnumofques.Size = New System.Drawing.Size(164, 20)
        Me.lblnumofques.TabIndex = 6
        Me.lblnumofques.Text = "Enter Num of questions"
        '
        'txtnumofques
        '
        Me.txtnumofques.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtnumofques.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnumofques.Location = New System.Drawing.Point(181, 173)
        Me.txtnumofques.Name = "txtnumofques"
        Me.txtnumofques.Size = New System.Drawing.Size(238, 27)
        Me.txtnumofques.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtnumofques, "Allows to enter num of questions " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to be included in a test module," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "if QB selection ty" & _
        "pe is Random.")
        '
        'lblquesselection
        '
        Me.lblquesselection.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblquesselection.AutoSize = True
        Me.lblquesselection.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblquesselection.Location = New System.Drawing.Point(3, 143)
        Me.lblquesselection.Name = "lblquesselection"
        Me.lblquesselection.Size = New System.Drawing.Size(132, 20)
        Me.lblquesselection.TabIndex = 4
        Me.lblquesselection.Text = "QB Selection Type:"
        '
        'cboquesselection
        '
        Me.cboquesselection.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboquesselection.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboquesselection.FormattingEnabled = True
        Me.cboquesselection.Items.AddRange(New Object() {"Random", "Manual"})
        Me.cboquesselection.Location = New System.Drawing.Point(181, 139)
        Me.cboquesselection.Name = "cboquesselection"
        Me.cboquesselection.Size = New System.Drawing.Size(236, 28)
        Me.cboquesselection.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cboquesselection, resources.GetString("cboquesselection.ToolTip"))
        '
        'lblenterexamname
        '
        Me.lblenterexamname.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblenterexamname.AutoSize = True
        Me.lblenterexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblenterexamname.Location = New System.Drawing.Point(3, 109)
        Me.lblenterexamname.Name = "lblenterexamname"
        Me.lblenterexamname.Size = New System.Drawing.Size(155, 20)
        Me.lblenterexamname.TabIndex = 3
        Me.lblenterexamname.Text = "Enter Test Mod Name:"
        '
        'txtsubexamname
        '
        Me.txtsubexamname.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtsubexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsubexamname.Location = New System.Drawing.Point(181, 105)
        Me.txtsubexamname.Name = "txtsubexamname"
        Me.txtsubexamname.Size = New System.Drawing.Size(236, 27)
        Me.txtsubexamname.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtsubexamname, "Use this option to enter name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of the Test Mod you want " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to create.")
        '
        'lblselexam
        '
        Me.lblselexam.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblselexam.AutoSize = True
        Me.lblselexam.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblselexam.Location = New System.Drawing.Point(3, 72)
        Me.lblselexam.Name = "lblselexam"
        Me.lblselexam.Size = New System.Drawing.Size(116, 20)
        Me.lblselexam.TabIndex = 25
        Me.lblselexam.Text = "Select Exam QB:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboexamname)
        Me.Panel1.Controls.Add(Me.lblmainexamname)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(181, 66)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(238, 33)
        Me.Panel1.TabIndex = 10
        '
        'cboexamname
        '
        Me.cboexamname.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboexamname.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboexamname.FormattingEnabled = True
        Me.cboexamname.Location = New System.Drawing.Point(3, 5)
        Me.cboexamname.Name = "cboexamname"
        Me.cboexamname.Size = New System.Drawing.Size(232, 28)
        Me.cboexamname.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cboexamname, "Use this option to select" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Exam QB from the drop down " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to create a Test module fro" & _
        "m it.")
        '
        'lblmainexamname
        '
        Me.lblmainexamname.AutoSize = True
        Me.lblmainexamname.Font = New System.Drawing.Font("Book Antiqua", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmainexamname.Location = New System.Drawing.Point(3, 8)
        Me.lblmainexamname.Name = "lblmainexamname"
        Me.lblmainexamname.Size = New System.Drawing.Size(47, 17)
        Me.lblmainexamname.TabIndex = 8
        Me.lblmainexamname.Text = "Label2"
        '
        'lbltesttype
        '
        Me.lbltesttype.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbltesttype.AutoSize = True
        Me.lbltesttype.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltesttype.Location = New System.Drawing.Point(3, 38)
        Me.lbltesttype.Name = "lbltesttype"
        Me.lbltesttype.Size = New System.Drawing.Size(152, 20)
        Me.lbltesttype.TabIndex = 2
        Me.lbltesttype.Text = "Select Test Mod Type:"
        '
        'cbotesttype
        '
        Me.cbotesttype.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbotesttype.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbotesttype.FormattingEnabled = True
        Me.cbotesttype.Items.AddRange(New Object() {"Default", "Categorywise"})
        Me.cbotesttype.Location = New System.Drawing.Point(181, 37)
        Me.cbotesttype.Name = "cbotesttype"
        Me.cbotesttype.Size = New System.Drawing.Size(236, 28)
        Me.cbotesttype.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cbotesttype, "Use this type to select test" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "type as Default or Categorywise.")
        '
        'datagrdcategory
        '
        Me.datagrdcategory.AllowUserToAddRows = False
        Me.datagrdcategory.AllowUserToDeleteRows = False
        Me.datagrdcategory.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.datagrdcategory.BackgroundColor = System.Drawing.Color.GhostWhite
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.datagrdcategory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.datagrdcategory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.datagrdcategory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.datagrdcategory.DefaultCellStyle = DataGridViewCellStyle9
        Me.datagrdcategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.datagrdcategory.Location = New System.Drawing.Point(3, 429)
        Me.datagrdcategory.Name = "datagrdcategory"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.datagrdcategory.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datagrdcategory.RowsDefaultCellStyle = DataGridViewCellStyle11
        Me.datagrdcategory.Size = New System.Drawing.Size(740, 94)
        Me.datagrdcategory.TabIndex = 5
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn1.HeaderText = "S.No"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn2.HeaderText = "Category"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn3.HeaderText = "Total No. of Questions Selected"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblhelp)
        Me.Panel2.Controls.Add(Me.lbltotquesselected)
        Me.Panel2.Controls.Add(Me.butcancel)
        Me.Panel2.Controls.Add(Me.butsave)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 529)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(740, 79)
        Me.Panel2.TabIndex = 8
        '
        'lblhelp
        '
        Me.lblhelp.AutoSize = True
        Me.lblhelp.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhelp.Location = New System.Drawing.Point(3, 56)
        Me.lblhelp.Name = "lblhelp"
        Me.lblhelp.Size = New System.Drawing.Size(35, 17)
        Me.lblhelp.TabIndex = 24
        Me.lblhelp.TabStop = True
        Me.lblhelp.Text = "Help"
        '
        'lbltotquesselected
        '
        Me.lbltotquesselected.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbltotquesselected.AutoSize = True
        Me.lbltotquesselected.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotquesselected.Location = New System.Drawing.Point(507, 12)
        Me.lbltotquesselected.Name = "lbltotquesselected"
        Me.lbltotquesselected.Size = New System.Drawing.Size(164, 20)
        Me.lbltotquesselected.TabIndex = 6
        Me.lbltotquesselected.Text = "Total Question selected"
        '
        'butcancel
        '
        Me.butcancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butcancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butcancel.Location = New System.Drawing.Point(649, 44)
        Me.butcancel.Name = "butcancel"
        Me.butcancel.Size = New System.Drawing.Size(86, 29)
        Me.butcancel.TabIndex = 1
        Me.butcancel.Text = "&Close"
        Me.butcancel.UseVisualStyleBackColor = True
        '
        'butsave
        '
        Me.butsave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.butsave.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butsave.Location = New System.Drawing.Point(557, 44)
        Me.butsave.Name = "butsave"
        Me.butsave.Size = New System.Drawing.Size(86, 29)
        Me.butsave.TabIndex = 5
        Me.butsave.Text = "&Save"
        Me.butsave.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'frmcreatesubtest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(746, 611)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(760, 650)
        Me.Name = "frmcreatesubtest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create Test Mod"
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.TableLayoutPanel1.PerformLayout
        CType(Me.datagrdcustomize,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel3.ResumeLayout(false)
        Me.TableLayoutPanel2.ResumeLayout(false)
        Me.TableLayoutPanel2.PerformLayout
        Me.Panel5.ResumeLayout(false)
        Me.Panel5.PerformLayout
        Me.Panel4.ResumeLayout(false)
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.datagrdcategory,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboexamname As System.Windows.Forms.ComboBox
    Friend WithEvents cboquesselection As System.Windows.Forms.ComboBox
    Friend WithEvents lblquesselection As System.Windows.Forms.Label
    Friend WithEvents lblenterexamname As System.Windows.Forms.Label
    Friend WithEvents txtsubexamname As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lbltotquesselected As System.Windows.Forms.Label
    Friend WithEvents butcancel As System.Windows.Forms.Button
    Friend WithEvents butsave As System.Windows.Forms.Button
    Friend WithEvents datagrdcategory As System.Windows.Forms.DataGridView
    Friend WithEvents datagrdcustomize As System.Windows.Forms.DataGridView
    Friend WithEvents txtnumofques As System.Windows.Forms.TextBox
    Friend WithEvents lblnumofques As System.Windows.Forms.Label
    Friend WithEvents lblmainexamname As System.Windows.Forms.Label
    Friend WithEvents lblhelp As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblcurserver As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cbotesttype As System.Windows.Forms.ComboBox
    Friend WithEvents lbltesttype As System.Windows.Forms.Label
    Friend WithEvents tvwcategorywise As System.Windows.Forms.TreeView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblcust As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents colsno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colcat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colnoques As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents lblselexam As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents butclearall As System.Windows.Forms.Button
    Friend WithEvents butselectall As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblexamtype As System.Windows.Forms.Label
    Friend WithEvents lblexammode As System.Windows.Forms.Label
    Friend WithEvents rdooffline As System.Windows.Forms.RadioButton
    Friend WithEvents rdoonline As System.Windows.Forms.RadioButton
End Class

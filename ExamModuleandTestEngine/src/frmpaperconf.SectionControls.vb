' Builds the rows of section-entry controls for the paper configuration form and handles related
' input. create_section_quscntrols fills the form's control arrays with ten hidden rows of label,
' text box, check box and button, and places each in panelsectitle. It then calls
' create_datagrid_forbits, which adds one hidden sub-question grid spanning every row.
' display_firstsec_details reads the first row's button and title to decide which question grid to
' open. txtmintime only accepts digits.
Imports System.Data.OleDb
Partial Public Class frmpaperconf
    Inherits System.Windows.Forms.Form

    'create dynamic  textbox for section and also for number of ques

    Private Sub create_section_quscntrols()

        'available controls are panelsectitle 

        ReDim txtsec(0)
        ' Together with txtsec above, each array starts with one slot so that index 0 can be
        ' filled on the first pass of the loop.
        ReDim lblsec(0)
        ReDim lblnumques(0)
        ReDim txtnumques(0)
        ReDim butselqus(0)
        ReDim chkbitsenabled(0)
        ' The row styles and row count are reset so that the loop's RowCount increments start from
        ' zero and end at ten rows.
        panelsectitle.RowStyles.Clear()
        panelsectitle.RowCount = 0
        'here dynamic controls were added in the table layout panel
        panelsectitle.RowStyles.Add(New RowStyle(SizeType.AutoSize))

        ' AddRows lets the panel grow if a control is placed in a row past the current RowCount.
        panelsectitle.GrowStyle = TableLayoutPanelGrowStyle.AddRows
        ' Ten sections are built, with zero-based indexes and one-based names. For example, index
        ' 2 gives txtsec3, lblsec3, butselqus3 and Tag 2.
        For index = 0 To 9
            panelsectitle.RowCount += 1
            txtsec(index) = New TextBox
            txtnumques(index) = New TextBox
            lblsec(index) = New Label
            lblnumques(index) = New Label
            butselqus(index) = New Button
            chkbitsenabled(index) = New CheckBox

            txtsec(index).Name = "txtsec" & index + 1
            txtnumques(index).Name = "txtnumques" & index + 1
            lblsec(index).Name = "lblsec" & index + 1
            lblnumques(index).Name = "lblnumques" & index + 1
            butselqus(index).Name = "butselqus" & index + 1
            chkbitsenabled(index).Name = "chkbitsenabled" & index + 1
            chkbitsenabled(index).Text = "Enable sub ques"
            ' Tag holds the zero-based row index, which display_firstsec_details compares against
            ' to find a row's controls.
            txtsec(index).Tag = index
            txtnumques(index).Tag = index
            lblsec(index).Tag = index
            lblnumques(index).Tag = index
            butselqus(index).Tag = index
            chkbitsenabled(index).Tag = index

            'needed to set font size also
            txtsec(index).Font = New Font("sego ui", 11, FontStyle.Regular)
            lblsec(index).Font = New Font("sego ui ", 11, FontStyle.Regular)
            txtnumques(index).Font = New Font("sego ui", 11, FontStyle.Regular)
            lblnumques(index).Font = New Font("sego ui", 11, FontStyle.Regular)
            butselqus(index).Font = New Font("sego ui", 11, FontStyle.Regular)
            chkbitsenabled(index).Font = New Font("sego ui", 11, FontStyle.Regular)

            lblsec(index).AutoSize = True
            lblnumques(index).AutoSize = True
            chkbitsenabled(index).AutoSize = True
            lblsec(index).Text = "Sec" & index + 1 & "Titile"
            lblnumques(index).Text = "No.of Questions"
            butselqus(index).Text = "Select ques"
            butselqus(index).Size = New Size(123, 27)
            txtnumques(index).Size = New Size(180, 24)

            'now the allignment 
            lblsec(index).Anchor = AnchorStyles.None
            txtsec(index).Anchor = AnchorStyles.None
            lblnumques(index).Anchor = AnchorStyles.None
            txtnumques(index).Anchor = AnchorStyles.None
            butselqus(index).Anchor = AnchorStyles.None
            chkbitsenabled(index).Anchor = AnchorStyles.None

            txtsec(index).BackColor = Color.FromKnownColor(KnownColor.Window)

            ' Every control in the row starts hidden and the select button starts disabled, so a
            ' new row shows nothing yet.
            txtsec(index).Visible = False
            lblsec(index).Visible = False
            lblnumques(index).Visible = False
            txtnumques(index).Visible = False
            butselqus(index).Visible = False
            butselqus(index).Enabled = False
            chkbitsenabled(index).Visible = False
            'by default make visible as false
            procto_add_tooltip(index)
            'updated on the oct 14th 2016
            'now add all the controls to the table layout panel 
            'NOTE:need add control by based on rows and columns
            panelsectitle.Controls.Add(lblsec(index), 0, index)
            ' panelsectitle must already define column styles 0 to 6, or these indexed accesses,
            ' and the one for column 6 in create_datagrid_forbits, throw.
            panelsectitle.ColumnStyles(0).SizeType = SizeType.AutoSize
            panelsectitle.ColumnStyles(0).Width = 100

            panelsectitle.Controls.Add(txtsec(index), 1, index)
            panelsectitle.ColumnStyles(1).SizeType = SizeType.AutoSize
            panelsectitle.ColumnStyles(1).Width = 104

            panelsectitle.Controls.Add(lblnumques(index), 2, index)
            panelsectitle.ColumnStyles(2).SizeType = SizeType.AutoSize
            panelsectitle.ColumnStyles(2).Width = 122

            panelsectitle.Controls.Add(txtnumques(index), 3, index)
            panelsectitle.ColumnStyles(3).SizeType = SizeType.AutoSize
            panelsectitle.ColumnStyles(3).Width = 122

            panelsectitle.Controls.Add(chkbitsenabled(index), 4, index)
            panelsectitle.ColumnStyles(4).SizeType = SizeType.AutoSize
            panelsectitle.ColumnStyles(4).Width = 135


            panelsectitle.Controls.Add(butselqus(index), 5, index)
            panelsectitle.ColumnStyles(5).SizeType = SizeType.AutoSize
            panelsectitle.ColumnStyles(5).Width = 165

            'need to redim the txtsec(index)
            ReDim Preserve txtsec(UBound(txtsec) + 1)
            ' Each pass grows the arrays by one so the next index has a slot. After the loop each
            ' array has 11 slots and slot 10 stays Nothing, so loops over them must stop at 9 or
            ' check for Nothing.
            ReDim Preserve lblsec(UBound(lblsec) + 1)
            ReDim Preserve lblnumques(UBound(lblnumques) + 1)
            ReDim Preserve txtnumques(UBound(txtnumques) + 1)
            ReDim Preserve butselqus(UBound(butselqus) + 1)
            ReDim Preserve chkbitsenabled(UBound(chkbitsenabled) + 1)
            'add handler for each text textbox of the ques count text box
            AddHandler txtnumques(index).KeyPress, New KeyPressEventHandler(AddressOf txtnumques_keypress)
            ' Every row shares these handlers, so a handler can only tell rows apart through the
            ' sender, for example its Tag or Name.
            AddHandler txtnumques(index).TextChanged, New EventHandler(AddressOf txtnumques_textchanged)
            AddHandler butselqus(index).Click, New EventHandler(AddressOf butselqus_click)
            AddHandler chkbitsenabled(index).CheckedChanged, New EventHandler(AddressOf chkbitsenabled_click)

        Next
        ' The grid is created after the loop because it is placed across the ten rows just added.
        create_datagrid_forbits()
        panelsectitle.AutoScroll = True
    End Sub

    ''' <summary>
    ''' Creates the hidden sub-question grid with serial number, sub-question count, instruction and
    ''' a button column, and wires its edit and click events.
    ''' </summary>
    Private Sub create_datagrid_forbits()
        dgbitqus = New DataGridView()
        dgbitqus.Tag = 0

        dgbitqus.DefaultCellStyle.Font = New Font("sego ui", 11, FontStyle.Regular)
        dgbitqus.RowHeadersDefaultCellStyle.Font = New Font("sego ui", 11, FontStyle.Regular)
        dgbitqus.ColumnHeadersDefaultCellStyle.Font = New Font("sego ui", 11, FontStyle.Regular)
        dgbitqus.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
        dgbitqus.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dgbitqus.Name = "dgbitqus"
        ' These three text columns get indexes 0 to 2, so the button column added below becomes
        ' column 3.
        dgbitqus.ColumnCount = 3

        dgbitqus.Columns(0).HeaderText = "Sl.No."
        dgbitqus.Columns(1).HeaderText = "No.of sub ques"
        dgbitqus.Columns(2).HeaderText = "Instruction"


        Dim dgb1 = New DataGridViewButtonColumn

        dgbitqus.Columns.Add(dgb1)
        dgb1.HeaderText = "Select"
        dgb1.Text = "Select Question"
        dgb1.Width = 125
        dgb1.Name = "btn1"
        ' With column text used as the button value, every row's button shows "Select Question"
        ' regardless of the cell's own value.
        dgb1.UseColumnTextForButtonValue = True
        dgbitqus.Columns(0).Width = 75
        dgbitqus.Columns(1).Width = 100

        dgbitqus.Columns(2).Width = 100
        ' Only the serial number is locked, so the count and instruction cells stay editable.
        dgbitqus.Columns(0).ReadOnly = True


        ' Users cannot add or delete rows themselves, so rows appear only through code.
        dgbitqus.AllowUserToAddRows = False
        dgbitqus.AllowUserToDeleteRows = False
        dgbitqus.BackgroundColor = Color.White
        dgbitqus.Size = New Size(455, 134)
        panelsectitle.ColumnStyles(6).SizeType = SizeType.AutoSize
        dgbitqus.Visible = False
        panelsectitle.Controls.Add(dgbitqus, 6, 0)
        ' Placed at column 6, row 0, the grid spans all ten section rows beside the controls.
        panelsectitle.SetRowSpan(dgbitqus, 10)
        ' The EditingControlShowing handler lets the grid hook the cell editor when a cell enters
        ' edit mode.
        AddHandler dgbitqus.EditingControlShowing, New DataGridViewEditingControlShowingEventHandler(AddressOf dgbitqus_EditingControlShowing)
        AddHandler dgbitqus.CellContentClick, New DataGridViewCellEventHandler(AddressOf dgbitqus_CellContentClick)

    End Sub

    'code to display the question on the datagridview

    'based on the question ran procedure

    Private Sub display_firstsec_details()
        ' The index is fixed at 0, so only the first section is inspected.
        Dim ind As Integer = 0
        'code to search only for first index only
        Dim ctrlss As String = "txtsec" & ind + 1
        Dim butsel As String = "butselqus" & ind + 1
        ' Buttons are matched by comparing their Tag text with ind, which VB converts for the
        ' comparison, so "0" matches 0.
        For Each ctrl As Control In panelsectitle.Controls
            If TypeOf (ctrl) Is Button Then
                If ctrl.Tag.ToString() = ind Then
                    ' The other grids are hidden before the title check, so they stay hidden even
                    ' when the method exits early on an empty title.
                    dgqus.Visible = False
                    lblgrdtitle.Visible = False
                    butsavequs.Visible = False
                    visible_invisible_bitquesgrid(ind, "f")
                    If ctrl.Name = butsel Then
                        ' The button's caption decides the branch: "Select ques" opens the plain
                        ' question grid, and "Select sub ques" opens the sub-question grid.
                        If ctrl.Text = "Select ques" Then
                            For Each ctrltextsec As Control In panelsectitle.Controls
                                If TypeOf (ctrltextsec) Is TextBox Then
                                    If ctrl.Tag.ToString() = ind Then
                                        If ctrltextsec.Name = ctrlss Then
                                            'check only if txtsectitle is not empty only
                                            If ctrltextsec.Text = "" Then
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                                End If
                            Next


                            ' This point is reached only when txtsec1 has text, or when no text
                            ' box named txtsec1 is found.
                            display_qus_ongrid1(ind)

                        ElseIf ctrl.Text = "Select sub ques" Then   ' means select sub ques
                            For Each ctrltextsec As Control In panelsectitle.Controls
                                If TypeOf (ctrltextsec) Is TextBox Then
                                    If ctrl.Tag.ToString() = ind Then
                                        If ctrltextsec.Name = ctrlss Then
                                            'check only if txtsectitle is not empty only
                                            If ctrltextsec.Text = "" Then
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                                End If
                            Next


                            ' This is the sub-question path, with the same title check as the
                            ' plain question path above.
                            display_bitques_grid(ind)
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub txtmintime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmintime.KeyPress
        ' Digits and control characters such as Backspace pass through. Any other key is swallowed
        ' by setting Handled and reported in a message box.
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
            'onlly allow number and control keys
            MsgBox("Please enter valid digit, numeric only", MsgBoxStyle.Information, "Invalid digit")
            Exit Sub
        End If
    End Sub
End Class

' Lays out an MCX Options form in two docked panels. The left panel holds the list view lvStr
' above a splitter, and below that a lookup panel with the contract, pivot and expiry inputs and
' the Bhav and Run buttons. The right panel fills the rest of the form; its tab control carries
' one scrollable page of label and textbox pairs. InitializeComponent creates most controls with
' the shared components container, suspends layout on the containers, sets properties, adds
' children, then resumes layout in the same order. The form's Name is set to "frmContractMCXFO",
' not the class name.
Partial Public Class frmContractMCX
    Inherits GUI.cmpForm

#Region "Generated Code"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.cmpTabPage2 = New GUI.cmpTabControl(components)
        Me.cmpTabPage3 = New GUI.cmpTabPage(components)
        Me.mcxfo_piv_pivot = New GUI.cmpTextbox(components)
        Me.cmpLabel77 = New GUI.cmpLabel(components)
        Me.mcxfo_r5_range1 = New GUI.cmpTextbox(components)
        Me.mcxfo_s4_range8 = New GUI.cmpTextbox(components)
        Me.mcxfo_s5_range2 = New GUI.cmpTextbox(components)
        Me.mcxfo_s4_range2 = New GUI.cmpTextbox(components)
        Me.mcxfo_s3_range2 = New GUI.cmpTextbox(components)
        Me.mcxfo_s3_range1 = New GUI.cmpTextbox(components)
        Me.mcxfo_s4_range1 = New GUI.cmpTextbox(components)
        Me.mcxfo_s5_range1 = New GUI.cmpTextbox(components)
        Me.mcxfo_r3_range8 = New GUI.cmpTextbox(components)
        Me.mcxfo_r4_range3 = New GUI.cmpTextbox(components)
        Me.mcxfo_r3_range3 = New GUI.cmpTextbox(components)
        Me.cmpLabel108 = New GUI.cmpLabel(components)
        Me.mcxfo_nifty_last = New GUI.cmpTextbox(components)
        Me.mcxfo_nifty_last_label = New GUI.cmpLabel(components)
        Me.cmpLabel1 = New GUI.cmpCheckbox(components)
        Me.mcxfo_r5_option_put = New GUI.cmpTextbox(components)
        Me.mcxfo_r5_option_call = New GUI.cmpTextbox(components)
        Me.cmpLabel60 = New GUI.cmpLabel(components)
        Me.cmpLabel63 = New GUI.cmpLabel(components)
        Me.cmpLabel62 = New GUI.cmpLabel(components)
        Me.cmpLabel109 = New GUI.cmpLabel(components)
        Me.cmpLabel110 = New GUI.cmpLabel(components)
        Me.cmpLabel113 = New GUI.cmpLabel(components)
        Me.cmpLabel114 = New GUI.cmpLabel(components)
        Me.cmpLabel117 = New GUI.cmpLabel(components)
        Me.cmpLabel119 = New GUI.cmpLabel(components)
        Me.cmpLabel122 = New GUI.cmpLabel(components)
        Me.cmpLabel124 = New GUI.cmpLabel(components)
        Me.cmpLabel126 = New GUI.cmpLabel(components)
        Me.cmpLabel127 = New GUI.cmpLabel(components)
        Me.cmpLabel128 = New GUI.cmpLabel(components)
        Me.cmpLabel129 = New GUI.cmpLabel(components)
        Me.cmpLabel130 = New GUI.cmpLabel(components)
        Me.cmpLabel131 = New GUI.cmpLabel(components)
        Me.cmpLabel132 = New GUI.cmpLabel(components)
        Me.cmpLabel133 = New GUI.cmpLabel(components)
        Me.cmpLabel134 = New GUI.cmpLabel(components)
        Me.mcxfo_s2_option_call = New GUI.cmpTextbox(components)
        Me.mcxfo_s2_option_put = New GUI.cmpTextbox(components)
        Me.mcxfo_s1_option_call = New GUI.cmpTextbox(components)
        Me.mcxfo_s1_option_put = New GUI.cmpTextbox(components)
        Me.mcxfo_r2_future_call = New GUI.cmpTextbox(components)
        Me.mcxfo_r2_future_put = New GUI.cmpTextbox(components)
        Me.mcxfo_r2_option_call_r4 = New GUI.cmpTextbox(components)
        Me.mcxfo_r2_option_put_r3 = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_r2call_r4put_sl = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_r2option_target2 = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_s2put_sl = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_s2put_target2 = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_r5_target2 = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_r4_target2 = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_r3_target2 = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_r2_target2 = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_r1_target2 = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_pivot_target2 = New GUI.cmpTextbox(components)
        Me.cmpLabel137 = New GUI.cmpLabel(components)
        Me.mcxfo_s2_fib_1 = New GUI.cmpTextbox(components)
        Me.mcxfo_r2_fib_1 = New GUI.cmpTextbox(components)
        Me.cmpLabel138 = New GUI.cmpLabel(components)
        Me.mcxfo_lot_r5_sl = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_target3 = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_target2 = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_target1 = New GUI.cmpTextbox(components)
        Me.cmpLabel33 = New GUI.cmpLabel(components)
        Me.cmpLabel155 = New GUI.cmpLabel(components)
        Me.cmpLabel156 = New GUI.cmpLabel(components)
        Me.cmpLabel64 = New GUI.cmpLabel(components)
        Me.mcxfo_lot_range1 = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_range2 = New GUI.cmpTextbox(components)
        Me.mcxfo_lot_range3 = New GUI.cmpTextbox(components)
        Me.cmpLabel163 = New GUI.cmpLabel(components)
        Me.cmpLabel164 = New GUI.cmpLabel(components)
        Me.cmpLabel165 = New GUI.cmpLabel(components)
        Me.mcxfo_lot_range4 = New GUI.cmpTextbox(components)
        Me.cmpLabel169 = New GUI.cmpLabel(components)
        Me.mcxfo_lot_r1call_r3put_sl = New GUI.cmpTextbox(components)
        Me.cmpLabel171 = New GUI.cmpLabel(components)
        Me.mcxfo_lot_r1option_call_r3option_put = New GUI.cmpTextbox(components)
        Me.cmpLabel172 = New GUI.cmpLabel(components)
        Me.mcxfo_date = New GUI.cmpTextbox(components)
        Me.mcxfo_main_stock = New GUI.cmpTextbox(components)
        Me.mcxfo_sub_stock = New GUI.cmpTextbox(components)
        Me.mcxfo_writer = New GUI.cmpTextbox(components)
        Me.mcxfo_r5_option_strike = New GUI.cmpTextbox(components)
        Me.mcxfo_r5_future_strike = New GUI.cmpTextbox(components)
        Me.cmpLabel3 = New GUI.cmpLabel(components)
        Me.cmpLabel68 = New GUI.cmpLabel(components)
        Me.cmpLabel125 = New GUI.cmpLabel(components)
        Me.cmpLabel176 = New GUI.cmpLabel(components)
        Me.cmpLabel180 = New GUI.cmpLabel(components)
        Me.cmpLabel105 = New GUI.cmpLabel(components)
        Me.cmpLabelSupport3 = New GUI.cmpLabel(components)
        Me.mcxfo_s3_cap = New GUI.cmpTextbox(components)
        Me.mcxfo_support3 = New GUI.cmpTextbox(components)
        Me.cmpLabel123 = New GUI.cmpLabel(components)
        Me.mcxfo_floor_range = New GUI.cmpTextbox(components)
        Me.mcxfo_ceil_range = New GUI.cmpTextbox(components)
        Me.cmpLabelCeilRange = New GUI.cmpLabel(components)
        Me.cmpLabel150 = New GUI.cmpLabel(components)
        Me.mcxfo_tket_range_floor = New GUI.cmpTextbox(components)
        Me.cmpLabel157 = New GUI.cmpLabel(components)
        Me.cmpLabel160 = New GUI.cmpLabel(components)
        Me.mcxfo_tiket_range_ceil = New GUI.cmpTextbox(components)
        Me.mcxfo_follow_trend = New GUI.cmpTextbox(components)
        Me.mcxfo_str1_view = New GUI.cmpTextbox(components)
        Me.cmpLabel55 = New GUI.cmpLabel(components)
        Me.cmpLabel106 = New GUI.cmpLabel(components)
        Me.cmpPanel3 = New GUI.cmpPanel(components)
        Me.lvStr = New System.Windows.Forms.ListView()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.cmpPanel1 = New GUI.cmpPanel(components)
        Me.mcxfo_open = New GUI.cmpTextbox(components)
        Me.mcxfo_pivot = New GUI.cmpTextbox(components)
        Me.cmpLabel18 = New GUI.cmpLabel(components)
        Me.cmpLabel65 = New GUI.cmpLabel(components)
        Me.MCXExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.btForm = New GUI.cmpButton(components)
        Me.AutoCompleteTextBox1 = New GUI.cmpButton(components)
        Me.cmpLabelExpiry = New GUI.cmpLabel(components)
        Me.btSelectDates = New GUI.cmpButton(components)
        Me.cmpAuto_complete_combox2 = New GUI.AutoCompleteTextBox()
        Me.cmpTextbox1 = New GUI.cmpTextbox(components)
        Me.cmpLabel5 = New GUI.cmpLabel(components)
        Me.cmpPanel2 = New GUI.cmpPanel(components)
        Me.cmpTabPage2.SuspendLayout()
        Me.cmpTabPage3.SuspendLayout()
        Me.cmpPanel3.SuspendLayout()
        Me.cmpPanel1.SuspendLayout()
        Me.cmpPanel2.SuspendLayout()
        Me.SuspendLayout()
        Me.cmpTabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.cmpTabPage2.Controls.Add(Me.cmpTabPage3)
        Me.cmpTabPage2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmpTabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpTabPage2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpTabPage2.Location = New System.Drawing.Point(0, 0)
        Me.cmpTabPage2.Name = "cmpTabPage2"
        Me.cmpTabPage2.SelectedIndex = 0
        Me.cmpTabPage2.Size = New System.Drawing.Size(635, 553)
        Me.cmpTabPage2.TabIndex = 6
        Me.cmpTabPage3.AutoScroll = True
        Me.cmpTabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.cmpTabPage3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_piv_pivot)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel77)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r5_range1)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s4_range8)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s5_range2)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s4_range2)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s3_range2)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s3_range1)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s4_range1)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s5_range1)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r3_range8)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r4_range3)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r3_range3)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel108)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_nifty_last)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_nifty_last_label)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel1)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r5_option_put)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r5_option_call)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel60)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel63)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel62)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel109)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel110)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel113)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel114)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel117)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel119)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel122)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel124)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel126)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel127)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel128)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel129)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel130)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel131)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel132)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel133)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel134)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s2_option_call)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s2_option_put)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s1_option_call)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s1_option_put)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r2_future_call)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r2_future_put)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r2_option_call_r4)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r2_option_put_r3)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_r2call_r4put_sl)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_r2option_target2)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_s2put_sl)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_s2put_target2)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_r5_target2)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_r4_target2)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_r3_target2)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_r2_target2)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_r1_target2)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_pivot_target2)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel137)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s2_fib_1)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r2_fib_1)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel138)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_r5_sl)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_target3)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_target2)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_target1)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel33)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel155)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel156)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel64)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_range1)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_range2)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_range3)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel163)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel164)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel165)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_range4)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel169)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_r1call_r3put_sl)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel171)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_lot_r1option_call_r3option_put)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel172)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_date)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_main_stock)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_sub_stock)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_writer)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r5_option_strike)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_r5_future_strike)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel3)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel68)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel125)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel176)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel180)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel105)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabelSupport3)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_s3_cap)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_support3)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel123)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_floor_range)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_ceil_range)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabelCeilRange)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel150)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_tket_range_floor)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel157)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel160)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_tiket_range_ceil)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_follow_trend)
        Me.cmpTabPage3.Controls.Add(Me.mcxfo_str1_view)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel55)
        Me.cmpTabPage3.Controls.Add(Me.cmpLabel106)
        Me.cmpTabPage3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpTabPage3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpTabPage3.Location = New System.Drawing.Point(4, 25)
        Me.cmpTabPage3.MyText = "MCX Options"
        Me.cmpTabPage3.Name = "cmpTabPage3"
        Me.cmpTabPage3.ShowCloseButton = False
        Me.cmpTabPage3.Size = New System.Drawing.Size(627, 524)
        Me.cmpTabPage3.TabIndex = 0
        Me.cmpTabPage3.Text = "MCX Options"
        Me.mcxfo_piv_pivot.BackColor = System.Drawing.Color.White
        Me.mcxfo_piv_pivot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_piv_pivot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_piv_pivot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_piv_pivot.Location = New System.Drawing.Point(153, 510)
        Me.mcxfo_piv_pivot.Name = "mcxfo_piv_pivot"
        Me.mcxfo_piv_pivot.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_piv_pivot.TabIndex = 279
        Me.mcxfo_piv_pivot.Text = ""
        Me.cmpLabel77.AutoSize = True
        Me.cmpLabel77.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel77.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel77.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel77.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel77.Location = New System.Drawing.Point(16, 512)
        Me.cmpLabel77.Name = "cmpLabel77"
        Me.cmpLabel77.Size = New System.Drawing.Size(88, 16)
        Me.cmpLabel77.SkipBackColorOverride = False
        Me.cmpLabel77.SkipFontOverride = False
        Me.cmpLabel77.SkipForeColorOverride = False
        Me.cmpLabel77.TabIndex = 278
        Me.cmpLabel77.Text = "PIVOT"
        Me.cmpLabel77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mcxfo_r5_range1.BackColor = System.Drawing.Color.White
        Me.mcxfo_r5_range1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r5_range1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r5_range1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r5_range1.Location = New System.Drawing.Point(312, 664)
        Me.mcxfo_r5_range1.Name = "mcxfo_r5_range1"
        Me.mcxfo_r5_range1.Size = New System.Drawing.Size(104, 20)
        Me.mcxfo_r5_range1.TabIndex = 277
        Me.mcxfo_r5_range1.Text = ""
        Me.mcxfo_r5_range1.Visible = False
        Me.mcxfo_s4_range8.BackColor = System.Drawing.Color.White
        Me.mcxfo_s4_range8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s4_range8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s4_range8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s4_range8.Location = New System.Drawing.Point(448, 648)
        Me.mcxfo_s4_range8.Name = "mcxfo_s4_range8"
        Me.mcxfo_s4_range8.Size = New System.Drawing.Size(104, 20)
        Me.mcxfo_s4_range8.TabIndex = 276
        Me.mcxfo_s4_range8.Text = ""
        Me.mcxfo_s4_range8.Visible = False
        Me.mcxfo_s5_range2.BackColor = System.Drawing.Color.White
        Me.mcxfo_s5_range2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s5_range2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s5_range2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s5_range2.Location = New System.Drawing.Point(192, 664)
        Me.mcxfo_s5_range2.Name = "mcxfo_s5_range2"
        Me.mcxfo_s5_range2.Size = New System.Drawing.Size(104, 20)
        Me.mcxfo_s5_range2.TabIndex = 275
        Me.mcxfo_s5_range2.Text = ""
        Me.mcxfo_s5_range2.Visible = False
        Me.mcxfo_s4_range2.BackColor = System.Drawing.Color.White
        Me.mcxfo_s4_range2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s4_range2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s4_range2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s4_range2.Location = New System.Drawing.Point(192, 640)
        Me.mcxfo_s4_range2.Name = "mcxfo_s4_range2"
        Me.mcxfo_s4_range2.Size = New System.Drawing.Size(104, 20)
        Me.mcxfo_s4_range2.TabIndex = 274
        Me.mcxfo_s4_range2.Text = ""
        Me.mcxfo_s4_range2.Visible = False
        Me.mcxfo_s3_range2.BackColor = System.Drawing.Color.White
        Me.mcxfo_s3_range2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s3_range2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s3_range2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s3_range2.Location = New System.Drawing.Point(192, 616)
        Me.mcxfo_s3_range2.Name = "mcxfo_s3_range2"
        Me.mcxfo_s3_range2.Size = New System.Drawing.Size(104, 20)
        Me.mcxfo_s3_range2.TabIndex = 273
        Me.mcxfo_s3_range2.Text = ""
        Me.mcxfo_s3_range2.Visible = False
        Me.mcxfo_s3_range1.BackColor = System.Drawing.Color.White
        Me.mcxfo_s3_range1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s3_range1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s3_range1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s3_range1.Location = New System.Drawing.Point(72, 616)
        Me.mcxfo_s3_range1.Name = "mcxfo_s3_range1"
        Me.mcxfo_s3_range1.Size = New System.Drawing.Size(104, 20)
        Me.mcxfo_s3_range1.TabIndex = 267
        Me.mcxfo_s3_range1.Text = ""
        Me.mcxfo_s3_range1.Visible = False
        Me.mcxfo_s4_range1.BackColor = System.Drawing.Color.White
        Me.mcxfo_s4_range1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s4_range1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s4_range1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s4_range1.Location = New System.Drawing.Point(72, 640)
        Me.mcxfo_s4_range1.Name = "mcxfo_s4_range1"
        Me.mcxfo_s4_range1.Size = New System.Drawing.Size(104, 20)
        Me.mcxfo_s4_range1.TabIndex = 268
        Me.mcxfo_s4_range1.Text = ""
        Me.mcxfo_s4_range1.Visible = False
        Me.mcxfo_s5_range1.BackColor = System.Drawing.Color.White
        Me.mcxfo_s5_range1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s5_range1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s5_range1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s5_range1.Location = New System.Drawing.Point(72, 664)
        Me.mcxfo_s5_range1.Name = "mcxfo_s5_range1"
        Me.mcxfo_s5_range1.Size = New System.Drawing.Size(104, 20)
        Me.mcxfo_s5_range1.TabIndex = 269
        Me.mcxfo_s5_range1.Text = ""
        Me.mcxfo_s5_range1.Visible = False
        Me.mcxfo_r3_range8.BackColor = System.Drawing.Color.White
        Me.mcxfo_r3_range8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r3_range8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r3_range8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r3_range8.Location = New System.Drawing.Point(448, 616)
        Me.mcxfo_r3_range8.Name = "mcxfo_r3_range8"
        Me.mcxfo_r3_range8.Size = New System.Drawing.Size(104, 20)
        Me.mcxfo_r3_range8.TabIndex = 270
        Me.mcxfo_r3_range8.Text = ""
        Me.mcxfo_r3_range8.Visible = False
        Me.mcxfo_r4_range3.BackColor = System.Drawing.Color.White
        Me.mcxfo_r4_range3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r4_range3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r4_range3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r4_range3.Location = New System.Drawing.Point(312, 640)
        Me.mcxfo_r4_range3.Name = "mcxfo_r4_range3"
        Me.mcxfo_r4_range3.Size = New System.Drawing.Size(104, 20)
        Me.mcxfo_r4_range3.TabIndex = 271
        Me.mcxfo_r4_range3.Text = ""
        Me.mcxfo_r4_range3.Visible = False
        Me.mcxfo_r3_range3.BackColor = System.Drawing.Color.White
        Me.mcxfo_r3_range3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r3_range3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r3_range3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r3_range3.Location = New System.Drawing.Point(312, 616)
        Me.mcxfo_r3_range3.Name = "mcxfo_r3_range3"
        Me.mcxfo_r3_range3.Size = New System.Drawing.Size(104, 20)
        Me.mcxfo_r3_range3.TabIndex = 272
        Me.mcxfo_r3_range3.Text = ""
        Me.mcxfo_r3_range3.Visible = False
        Me.cmpLabel108.AutoSize = True
        Me.cmpLabel108.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel108.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel108.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel108.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel108.Location = New System.Drawing.Point(8, 592)
        Me.cmpLabel108.Name = "cmpLabel108"
        Me.cmpLabel108.Size = New System.Drawing.Size(159, 16)
        Me.cmpLabel108.SkipBackColorOverride = False
        Me.cmpLabel108.SkipFontOverride = False
        Me.cmpLabel108.SkipForeColorOverride = False
        Me.cmpLabel108.TabIndex = 266
        Me.mcxfo_nifty_last.BackColor = System.Drawing.Color.White
        Me.mcxfo_nifty_last.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_nifty_last.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_nifty_last.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_nifty_last.Location = New System.Drawing.Point(153, 386)
        Me.mcxfo_nifty_last.Name = "mcxfo_nifty_last"
        Me.mcxfo_nifty_last.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_nifty_last.TabIndex = 265
        Me.mcxfo_nifty_last.Text = ""
        Me.mcxfo_nifty_last_label.AutoSize = True
        Me.mcxfo_nifty_last_label.BackColor = System.Drawing.SystemColors.Control
        Me.mcxfo_nifty_last_label.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mcxfo_nifty_last_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_nifty_last_label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_nifty_last_label.Location = New System.Drawing.Point(16, 392)
        Me.mcxfo_nifty_last_label.Name = "mcxfo_nifty_last_label"
        Me.mcxfo_nifty_last_label.Size = New System.Drawing.Size(51, 16)
        Me.mcxfo_nifty_last_label.SkipBackColorOverride = False
        Me.mcxfo_nifty_last_label.SkipFontOverride = False
        Me.mcxfo_nifty_last_label.SkipForeColorOverride = False
        Me.mcxfo_nifty_last_label.TabIndex = 264
        Me.mcxfo_nifty_last_label.Text = "MCX Sx"
        Me.cmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel1.Location = New System.Drawing.Point(456, 592)
        Me.cmpLabel1.Name = "cmpLabel1"
        Me.cmpLabel1.Size = New System.Drawing.Size(136, 16)
        Me.cmpLabel1.SkipBackColorOverride = False
        Me.cmpLabel1.SkipFontOverride = False
        Me.cmpLabel1.SkipForeColorOverride = False
        Me.cmpLabel1.TabIndex = 263
        Me.cmpLabel1.Text = "X"
        Me.cmpLabel1.Visible = False
        Me.mcxfo_r5_option_put.BackColor = System.Drawing.Color.White
        Me.mcxfo_r5_option_put.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r5_option_put.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r5_option_put.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r5_option_put.Location = New System.Drawing.Point(487, 429)
        Me.mcxfo_r5_option_put.Name = "mcxfo_r5_option_put"
        Me.mcxfo_r5_option_put.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_r5_option_put.TabIndex = 262
        Me.mcxfo_r5_option_put.Text = ""
        Me.mcxfo_r5_option_call.BackColor = System.Drawing.Color.White
        Me.mcxfo_r5_option_call.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r5_option_call.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r5_option_call.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r5_option_call.Location = New System.Drawing.Point(487, 409)
        Me.mcxfo_r5_option_call.Name = "mcxfo_r5_option_call"
        Me.mcxfo_r5_option_call.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_r5_option_call.TabIndex = 261
        Me.mcxfo_r5_option_call.Text = ""
        Me.cmpLabel60.AutoSize = True
        Me.cmpLabel60.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel60.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel60.Location = New System.Drawing.Point(336, 431)
        Me.cmpLabel60.Name = "cmpLabel60"
        Me.cmpLabel60.Size = New System.Drawing.Size(83, 16)
        Me.cmpLabel60.SkipBackColorOverride = False
        Me.cmpLabel60.SkipFontOverride = False
        Me.cmpLabel60.SkipForeColorOverride = False
        Me.cmpLabel60.TabIndex = 260
        Me.cmpLabel60.Text = "R5 OPTION"
        Me.cmpLabel63.AutoSize = True
        Me.cmpLabel63.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel63.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel63.Location = New System.Drawing.Point(336, 409)
        Me.cmpLabel63.Name = "cmpLabel63"
        Me.cmpLabel63.Size = New System.Drawing.Size(88, 16)
        Me.cmpLabel63.SkipBackColorOverride = False
        Me.cmpLabel63.SkipFontOverride = False
        Me.cmpLabel63.SkipForeColorOverride = False
        Me.cmpLabel63.TabIndex = 259
        Me.cmpLabel63.Text = "R5 CAUTION"
        Me.cmpLabel62.AutoSize = True
        Me.cmpLabel62.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel62.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel62.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel62.Location = New System.Drawing.Point(336, 386)
        Me.cmpLabel62.Name = "cmpLabel62"
        Me.cmpLabel62.Size = New System.Drawing.Size(104, 16)
        Me.cmpLabel62.SkipBackColorOverride = False
        Me.cmpLabel62.SkipFontOverride = False
        Me.cmpLabel62.SkipForeColorOverride = False
        Me.cmpLabel62.TabIndex = 258
        Me.cmpLabel62.Text = "R5 FUTURE CALL"
        Me.cmpLabel109.AutoSize = True
        Me.cmpLabel109.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel109.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel109.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel109.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel109.Location = New System.Drawing.Point(336, 364)
        Me.cmpLabel109.Name = "cmpLabel109"
        Me.cmpLabel109.Size = New System.Drawing.Size(110, 16)
        Me.cmpLabel109.SkipBackColorOverride = False
        Me.cmpLabel109.SkipFontOverride = False
        Me.cmpLabel109.SkipForeColorOverride = False
        Me.cmpLabel109.TabIndex = 257
        Me.cmpLabel109.Text = "R3 OPTION PUT"
        Me.cmpLabel110.AutoSize = True
        Me.cmpLabel110.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel110.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel110.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel110.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel110.Location = New System.Drawing.Point(336, 342)
        Me.cmpLabel110.Name = "cmpLabel110"
        Me.cmpLabel110.Size = New System.Drawing.Size(103, 16)
        Me.cmpLabel110.SkipBackColorOverride = False
        Me.cmpLabel110.SkipFontOverride = False
        Me.cmpLabel110.SkipForeColorOverride = False
        Me.cmpLabel110.TabIndex = 256
        Me.cmpLabel110.Text = "R3 OPTION CALL"
        Me.cmpLabel113.AutoSize = True
        Me.cmpLabel113.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel113.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel113.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel113.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel113.Location = New System.Drawing.Point(336, 319)
        Me.cmpLabel113.Name = "cmpLabel113"
        Me.cmpLabel113.Size = New System.Drawing.Size(112, 16)
        Me.cmpLabel113.SkipBackColorOverride = False
        Me.cmpLabel113.SkipFontOverride = False
        Me.cmpLabel113.SkipForeColorOverride = False
        Me.cmpLabel113.TabIndex = 255
        Me.cmpLabel113.Text = "S5 CAUTION"
        Me.cmpLabel114.AutoSize = True
        Me.cmpLabel114.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel114.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel114.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel114.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel114.Location = New System.Drawing.Point(336, 297)
        Me.cmpLabel114.Name = "cmpLabel114"
        Me.cmpLabel114.Size = New System.Drawing.Size(113, 16)
        Me.cmpLabel114.SkipBackColorOverride = False
        Me.cmpLabel114.SkipFontOverride = False
        Me.cmpLabel114.SkipForeColorOverride = False
        Me.cmpLabel114.TabIndex = 254
        Me.cmpLabel114.Text = "S4 3RR CAUTION"
        Me.cmpLabel117.AutoSize = True
        Me.cmpLabel117.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel117.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel117.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel117.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel117.Location = New System.Drawing.Point(336, 275)
        Me.cmpLabel117.Name = "cmpLabel117"
        Me.cmpLabel117.Size = New System.Drawing.Size(107, 16)
        Me.cmpLabel117.SkipBackColorOverride = False
        Me.cmpLabel117.SkipFontOverride = False
        Me.cmpLabel117.SkipForeColorOverride = False
        Me.cmpLabel117.TabIndex = 253
        Me.cmpLabel117.Text = "S4 2RR CAUTION"
        Me.cmpLabel119.AutoSize = True
        Me.cmpLabel119.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel119.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel119.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel119.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel119.Location = New System.Drawing.Point(336, 253)
        Me.cmpLabel119.Name = "cmpLabel119"
        Me.cmpLabel119.Size = New System.Drawing.Size(108, 16)
        Me.cmpLabel119.SkipBackColorOverride = False
        Me.cmpLabel119.SkipFontOverride = False
        Me.cmpLabel119.SkipForeColorOverride = False
        Me.cmpLabel119.TabIndex = 252
        Me.cmpLabel119.Text = "S4 1RR CAUTION"
        Me.cmpLabel122.AutoSize = True
        Me.cmpLabel122.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel122.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel122.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel122.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel122.Location = New System.Drawing.Point(336, 230)
        Me.cmpLabel122.Name = "cmpLabel122"
        Me.cmpLabel122.Size = New System.Drawing.Size(109, 16)
        Me.cmpLabel122.SkipBackColorOverride = False
        Me.cmpLabel122.SkipFontOverride = False
        Me.cmpLabel122.SkipForeColorOverride = False
        Me.cmpLabel122.TabIndex = 251
        Me.cmpLabel122.Text = "R4-S4 RANGE"
        Me.cmpLabel124.AutoSize = True
        Me.cmpLabel124.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel124.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel124.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel124.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel124.Location = New System.Drawing.Point(336, 208)
        Me.cmpLabel124.Name = "cmpLabel124"
        Me.cmpLabel124.Size = New System.Drawing.Size(109, 16)
        Me.cmpLabel124.SkipBackColorOverride = False
        Me.cmpLabel124.SkipFontOverride = False
        Me.cmpLabel124.SkipForeColorOverride = False
        Me.cmpLabel124.TabIndex = 250
        Me.cmpLabel124.Text = "R2-S2 RANGE"
        Me.cmpLabel126.AutoSize = True
        Me.cmpLabel126.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel126.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel126.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel126.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel126.Location = New System.Drawing.Point(336, 186)
        Me.cmpLabel126.Name = "cmpLabel126"
        Me.cmpLabel126.Size = New System.Drawing.Size(111, 16)
        Me.cmpLabel126.SkipBackColorOverride = False
        Me.cmpLabel126.SkipFontOverride = False
        Me.cmpLabel126.SkipForeColorOverride = False
        Me.cmpLabel126.TabIndex = 249
        Me.cmpLabel126.Text = "R2-S3 ON FUT"
        Me.cmpLabel127.AutoSize = True
        Me.cmpLabel127.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel127.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel127.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel127.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel127.Location = New System.Drawing.Point(336, 163)
        Me.cmpLabel127.Name = "cmpLabel127"
        Me.cmpLabel127.Size = New System.Drawing.Size(112, 16)
        Me.cmpLabel127.SkipBackColorOverride = False
        Me.cmpLabel127.SkipFontOverride = False
        Me.cmpLabel127.SkipForeColorOverride = False
        Me.cmpLabel127.TabIndex = 248
        Me.cmpLabel127.Text = "R2-S4 on fut"
        Me.cmpLabel128.AutoSize = True
        Me.cmpLabel128.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel128.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel128.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel128.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel128.Location = New System.Drawing.Point(336, 141)
        Me.cmpLabel128.Name = "cmpLabel128"
        Me.cmpLabel128.Size = New System.Drawing.Size(93, 16)
        Me.cmpLabel128.SkipBackColorOverride = False
        Me.cmpLabel128.SkipFontOverride = False
        Me.cmpLabel128.SkipForeColorOverride = False
        Me.cmpLabel128.TabIndex = 247
        Me.cmpLabel128.Text = "LOGIC RANGE"
        Me.cmpLabel129.AutoSize = True
        Me.cmpLabel129.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel129.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel129.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel129.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel129.Location = New System.Drawing.Point(336, 119)
        Me.cmpLabel129.Name = "cmpLabel129"
        Me.cmpLabel129.Size = New System.Drawing.Size(103, 16)
        Me.cmpLabel129.SkipBackColorOverride = False
        Me.cmpLabel129.SkipFontOverride = False
        Me.cmpLabel129.SkipForeColorOverride = False
        Me.cmpLabel129.TabIndex = 246
        Me.cmpLabel129.Text = "XMA STOCK RANGE"
        Me.cmpLabel130.AutoSize = True
        Me.cmpLabel130.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel130.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel130.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel130.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel130.Location = New System.Drawing.Point(336, 97)
        Me.cmpLabel130.Name = "cmpLabel130"
        Me.cmpLabel130.Size = New System.Drawing.Size(107, 16)
        Me.cmpLabel130.SkipBackColorOverride = False
        Me.cmpLabel130.SkipFontOverride = False
        Me.cmpLabel130.SkipForeColorOverride = False
        Me.cmpLabel130.TabIndex = 245
        Me.cmpLabel130.Text = "XMA FUT RANGE"
        Me.cmpLabel131.AutoSize = True
        Me.cmpLabel131.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel131.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel131.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel131.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel131.Location = New System.Drawing.Point(336, 74)
        Me.cmpLabel131.Name = "cmpLabel131"
        Me.cmpLabel131.Size = New System.Drawing.Size(98, 16)
        Me.cmpLabel131.SkipBackColorOverride = False
        Me.cmpLabel131.SkipFontOverride = False
        Me.cmpLabel131.SkipForeColorOverride = False
        Me.cmpLabel131.TabIndex = 244
        Me.cmpLabel131.Text = "XMA STOCK FIB"
        Me.cmpLabel132.AutoSize = True
        Me.cmpLabel132.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel132.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel132.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel132.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel132.Location = New System.Drawing.Point(336, 52)
        Me.cmpLabel132.Name = "cmpLabel132"
        Me.cmpLabel132.Size = New System.Drawing.Size(101, 16)
        Me.cmpLabel132.SkipBackColorOverride = False
        Me.cmpLabel132.SkipFontOverride = False
        Me.cmpLabel132.SkipForeColorOverride = False
        Me.cmpLabel132.TabIndex = 243
        Me.cmpLabel132.Text = "XMA FUT  FIB"
        Me.cmpLabel133.AutoSize = True
        Me.cmpLabel133.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel133.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel133.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel133.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel133.Location = New System.Drawing.Point(336, 30)
        Me.cmpLabel133.Name = "cmpLabel133"
        Me.cmpLabel133.Size = New System.Drawing.Size(59, 16)
        Me.cmpLabel133.SkipBackColorOverride = False
        Me.cmpLabel133.SkipFontOverride = False
        Me.cmpLabel133.SkipForeColorOverride = False
        Me.cmpLabel133.TabIndex = 242
        Me.cmpLabel133.Text = "PIVOT"
        Me.cmpLabel134.AutoSize = True
        Me.cmpLabel134.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel134.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel134.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel134.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel134.Location = New System.Drawing.Point(336, 8)
        Me.cmpLabel134.Name = "cmpLabel134"
        Me.cmpLabel134.Size = New System.Drawing.Size(62, 16)
        Me.cmpLabel134.SkipBackColorOverride = False
        Me.cmpLabel134.SkipFontOverride = False
        Me.cmpLabel134.SkipForeColorOverride = False
        Me.cmpLabel134.TabIndex = 241
        Me.cmpLabel134.Text = ""
        Me.mcxfo_s2_option_call.BackColor = System.Drawing.Color.White
        Me.mcxfo_s2_option_call.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s2_option_call.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s2_option_call.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s2_option_call.Location = New System.Drawing.Point(487, 384)
        Me.mcxfo_s2_option_call.Name = "mcxfo_s2_option_call"
        Me.mcxfo_s2_option_call.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_s2_option_call.TabIndex = 240
        Me.mcxfo_s2_option_call.Text = ""
        Me.mcxfo_s2_option_put.BackColor = System.Drawing.Color.White
        Me.mcxfo_s2_option_put.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s2_option_put.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s2_option_put.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s2_option_put.Location = New System.Drawing.Point(487, 364)
        Me.mcxfo_s2_option_put.Name = "mcxfo_s2_option_put"
        Me.mcxfo_s2_option_put.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_s2_option_put.TabIndex = 239
        Me.mcxfo_s2_option_put.Text = ""
        Me.mcxfo_s1_option_call.BackColor = System.Drawing.Color.White
        Me.mcxfo_s1_option_call.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s1_option_call.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s1_option_call.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s1_option_call.Location = New System.Drawing.Point(487, 340)
        Me.mcxfo_s1_option_call.Name = "mcxfo_s1_option_call"
        Me.mcxfo_s1_option_call.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_s1_option_call.TabIndex = 238
        Me.mcxfo_s1_option_call.Text = ""
        Me.mcxfo_s1_option_put.BackColor = System.Drawing.Color.White
        Me.mcxfo_s1_option_put.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s1_option_put.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s1_option_put.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s1_option_put.Location = New System.Drawing.Point(487, 317)
        Me.mcxfo_s1_option_put.Name = "mcxfo_s1_option_put"
        Me.mcxfo_s1_option_put.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_s1_option_put.TabIndex = 237
        Me.mcxfo_s1_option_put.Text = ""
        Me.mcxfo_r2_future_call.BackColor = System.Drawing.Color.White
        Me.mcxfo_r2_future_call.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r2_future_call.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r2_future_call.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r2_future_call.Location = New System.Drawing.Point(487, 295)
        Me.mcxfo_r2_future_call.Name = "mcxfo_r2_future_call"
        Me.mcxfo_r2_future_call.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_r2_future_call.TabIndex = 236
        Me.mcxfo_r2_future_call.Text = ""
        Me.mcxfo_r2_future_put.BackColor = System.Drawing.Color.White
        Me.mcxfo_r2_future_put.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r2_future_put.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r2_future_put.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r2_future_put.Location = New System.Drawing.Point(487, 271)
        Me.mcxfo_r2_future_put.Name = "mcxfo_r2_future_put"
        Me.mcxfo_r2_future_put.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_r2_future_put.TabIndex = 235
        Me.mcxfo_r2_future_put.Text = ""
        Me.mcxfo_r2_option_call_r4.BackColor = System.Drawing.Color.White
        Me.mcxfo_r2_option_call_r4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r2_option_call_r4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r2_option_call_r4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r2_option_call_r4.Location = New System.Drawing.Point(487, 249)
        Me.mcxfo_r2_option_call_r4.Name = "mcxfo_r2_option_call_r4"
        Me.mcxfo_r2_option_call_r4.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_r2_option_call_r4.TabIndex = 234
        Me.mcxfo_r2_option_call_r4.Text = ""
        Me.mcxfo_r2_option_put_r3.BackColor = System.Drawing.Color.White
        Me.mcxfo_r2_option_put_r3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r2_option_put_r3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r2_option_put_r3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r2_option_put_r3.Location = New System.Drawing.Point(487, 228)
        Me.mcxfo_r2_option_put_r3.Name = "mcxfo_r2_option_put_r3"
        Me.mcxfo_r2_option_put_r3.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_r2_option_put_r3.TabIndex = 233
        Me.mcxfo_r2_option_put_r3.Text = ""
        Me.mcxfo_lot_r2call_r4put_sl.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_r2call_r4put_sl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_r2call_r4put_sl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_r2call_r4put_sl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_r2call_r4put_sl.Location = New System.Drawing.Point(487, 206)
        Me.mcxfo_lot_r2call_r4put_sl.Name = "mcxfo_lot_r2call_r4put_sl"
        Me.mcxfo_lot_r2call_r4put_sl.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_r2call_r4put_sl.TabIndex = 232
        Me.mcxfo_lot_r2call_r4put_sl.Text = ""
        Me.mcxfo_lot_r2option_target2.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_r2option_target2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_r2option_target2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_r2option_target2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_r2option_target2.Location = New System.Drawing.Point(487, 184)
        Me.mcxfo_lot_r2option_target2.Name = "mcxfo_lot_r2option_target2"
        Me.mcxfo_lot_r2option_target2.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_r2option_target2.TabIndex = 231
        Me.mcxfo_lot_r2option_target2.Text = ""
        Me.mcxfo_lot_s2put_sl.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_s2put_sl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_s2put_sl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_s2put_sl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_s2put_sl.Location = New System.Drawing.Point(487, 160)
        Me.mcxfo_lot_s2put_sl.Name = "mcxfo_lot_s2put_sl"
        Me.mcxfo_lot_s2put_sl.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_s2put_sl.TabIndex = 230
        Me.mcxfo_lot_s2put_sl.Text = ""
        Me.mcxfo_lot_s2put_target2.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_s2put_target2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_s2put_target2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_s2put_target2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_s2put_target2.Location = New System.Drawing.Point(487, 134)
        Me.mcxfo_lot_s2put_target2.Name = "mcxfo_lot_s2put_target2"
        Me.mcxfo_lot_s2put_target2.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_s2put_target2.TabIndex = 229
        Me.mcxfo_lot_s2put_target2.Text = ""
        Me.mcxfo_lot_r5_target2.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_r5_target2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_r5_target2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_r5_target2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_r5_target2.Location = New System.Drawing.Point(487, 8)
        Me.mcxfo_lot_r5_target2.Name = "mcxfo_lot_r5_target2"
        Me.mcxfo_lot_r5_target2.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_r5_target2.TabIndex = 223
        Me.mcxfo_lot_r5_target2.Text = ""
        Me.mcxfo_lot_r4_target2.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_r4_target2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_r4_target2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_r4_target2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_r4_target2.Location = New System.Drawing.Point(487, 30)
        Me.mcxfo_lot_r4_target2.Name = "mcxfo_lot_r4_target2"
        Me.mcxfo_lot_r4_target2.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_r4_target2.TabIndex = 224
        Me.mcxfo_lot_r4_target2.Text = ""
        Me.mcxfo_lot_r3_target2.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_r3_target2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_r3_target2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_r3_target2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_r3_target2.Location = New System.Drawing.Point(487, 50)
        Me.mcxfo_lot_r3_target2.Name = "mcxfo_lot_r3_target2"
        Me.mcxfo_lot_r3_target2.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_r3_target2.TabIndex = 225
        Me.mcxfo_lot_r3_target2.Text = ""
        Me.mcxfo_lot_r2_target2.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_r2_target2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_r2_target2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_r2_target2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_r2_target2.Location = New System.Drawing.Point(487, 71)
        Me.mcxfo_lot_r2_target2.Name = "mcxfo_lot_r2_target2"
        Me.mcxfo_lot_r2_target2.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_r2_target2.TabIndex = 226
        Me.mcxfo_lot_r2_target2.Text = ""
        Me.mcxfo_lot_r1_target2.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_r1_target2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_r1_target2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_r1_target2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_r1_target2.Location = New System.Drawing.Point(487, 93)
        Me.mcxfo_lot_r1_target2.Name = "mcxfo_lot_r1_target2"
        Me.mcxfo_lot_r1_target2.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_r1_target2.TabIndex = 227
        Me.mcxfo_lot_r1_target2.Text = ""
        Me.mcxfo_lot_pivot_target2.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_pivot_target2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_pivot_target2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_pivot_target2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_pivot_target2.Location = New System.Drawing.Point(487, 112)
        Me.mcxfo_lot_pivot_target2.Name = "mcxfo_lot_pivot_target2"
        Me.mcxfo_lot_pivot_target2.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_pivot_target2.TabIndex = 228
        Me.mcxfo_lot_pivot_target2.Text = ""
        Me.cmpLabel137.AutoSize = True
        Me.cmpLabel137.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel137.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel137.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel137.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel137.Location = New System.Drawing.Point(16, 368)
        Me.cmpLabel137.Name = "cmpLabel137"
        Me.cmpLabel137.Size = New System.Drawing.Size(101, 16)
        Me.cmpLabel137.SkipBackColorOverride = False
        Me.cmpLabel137.SkipFontOverride = False
        Me.cmpLabel137.SkipForeColorOverride = False
        Me.cmpLabel137.TabIndex = 222
        Me.cmpLabel137.Text = "Support 2 FIB"
        Me.mcxfo_s2_fib_1.BackColor = System.Drawing.Color.White
        Me.mcxfo_s2_fib_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s2_fib_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s2_fib_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s2_fib_1.Location = New System.Drawing.Point(153, 364)
        Me.mcxfo_s2_fib_1.Name = "mcxfo_s2_fib_1"
        Me.mcxfo_s2_fib_1.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_s2_fib_1.TabIndex = 221
        Me.mcxfo_s2_fib_1.Text = ""
        Me.mcxfo_r2_fib_1.BackColor = System.Drawing.Color.White
        Me.mcxfo_r2_fib_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r2_fib_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r2_fib_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r2_fib_1.Location = New System.Drawing.Point(153, 340)
        Me.mcxfo_r2_fib_1.Name = "mcxfo_r2_fib_1"
        Me.mcxfo_r2_fib_1.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_r2_fib_1.TabIndex = 220
        Me.mcxfo_r2_fib_1.Text = ""
        Me.cmpLabel138.AutoSize = True
        Me.cmpLabel138.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel138.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel138.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel138.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel138.Location = New System.Drawing.Point(16, 344)
        Me.cmpLabel138.Name = "cmpLabel138"
        Me.cmpLabel138.Size = New System.Drawing.Size(109, 16)
        Me.cmpLabel138.SkipBackColorOverride = False
        Me.cmpLabel138.SkipFontOverride = False
        Me.cmpLabel138.SkipForeColorOverride = False
        Me.cmpLabel138.TabIndex = 219
        Me.cmpLabel138.Text = "Resistance 1 FIB"
        Me.mcxfo_lot_r5_sl.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_r5_sl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_r5_sl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_r5_sl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_r5_sl.Location = New System.Drawing.Point(153, 534)
        Me.mcxfo_lot_r5_sl.Name = "mcxfo_lot_r5_sl"
        Me.mcxfo_lot_r5_sl.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_r5_sl.TabIndex = 218
        Me.mcxfo_lot_r5_sl.Text = ""
        Me.mcxfo_lot_r5_sl.Visible = False
        Me.mcxfo_lot_target3.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_target3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_target3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_target3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_target3.Location = New System.Drawing.Point(153, 318)
        Me.mcxfo_lot_target3.Name = "mcxfo_lot_target3"
        Me.mcxfo_lot_target3.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_target3.TabIndex = 217
        Me.mcxfo_lot_target3.Text = ""
        Me.mcxfo_lot_target2.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_target2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_target2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_target2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_target2.Location = New System.Drawing.Point(153, 295)
        Me.mcxfo_lot_target2.Name = "mcxfo_lot_target2"
        Me.mcxfo_lot_target2.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_target2.TabIndex = 216
        Me.mcxfo_lot_target2.Text = ""
        Me.mcxfo_lot_target1.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_target1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_target1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_target1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_target1.Location = New System.Drawing.Point(153, 271)
        Me.mcxfo_lot_target1.Name = "mcxfo_lot_target1"
        Me.mcxfo_lot_target1.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_target1.TabIndex = 215
        Me.mcxfo_lot_target1.Text = ""
        Me.cmpLabel33.AutoSize = True
        Me.cmpLabel33.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel33.Location = New System.Drawing.Point(16, 536)
        Me.cmpLabel33.Name = "cmpLabel33"
        Me.cmpLabel33.Size = New System.Drawing.Size(75, 16)
        Me.cmpLabel33.SkipBackColorOverride = False
        Me.cmpLabel33.SkipFontOverride = False
        Me.cmpLabel33.SkipForeColorOverride = False
        Me.cmpLabel33.TabIndex = 214
        Me.cmpLabel33.Text = "Lot Range5 SL"
        Me.cmpLabel33.Visible = False
        Me.cmpLabel155.AutoSize = True
        Me.cmpLabel155.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel155.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel155.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel155.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel155.Location = New System.Drawing.Point(16, 319)
        Me.cmpLabel155.Name = "cmpLabel155"
        Me.cmpLabel155.Size = New System.Drawing.Size(65, 16)
        Me.cmpLabel155.SkipBackColorOverride = False
        Me.cmpLabel155.SkipFontOverride = False
        Me.cmpLabel155.SkipForeColorOverride = False
        Me.cmpLabel155.TabIndex = 213
        Me.cmpLabel155.Text = "Lot Range4"
        Me.cmpLabel156.AutoSize = True
        Me.cmpLabel156.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel156.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel156.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel156.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel156.Location = New System.Drawing.Point(16, 297)
        Me.cmpLabel156.Name = "cmpLabel156"
        Me.cmpLabel156.Size = New System.Drawing.Size(95, 16)
        Me.cmpLabel156.SkipBackColorOverride = False
        Me.cmpLabel156.SkipFontOverride = False
        Me.cmpLabel156.SkipForeColorOverride = False
        Me.cmpLabel156.TabIndex = 212
        Me.cmpLabel156.Text = "Lot Range3 PQ"
        Me.cmpLabel64.AutoSize = True
        Me.cmpLabel64.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel64.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel64.Location = New System.Drawing.Point(16, 275)
        Me.cmpLabel64.Name = "cmpLabel64"
        Me.cmpLabel64.Size = New System.Drawing.Size(84, 16)
        Me.cmpLabel64.SkipBackColorOverride = False
        Me.cmpLabel64.SkipFontOverride = False
        Me.cmpLabel64.SkipForeColorOverride = False
        Me.cmpLabel64.TabIndex = 211
        Me.cmpLabel64.Text = "Lot Range1"
        Me.mcxfo_lot_range1.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_range1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_range1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_range1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_range1.Location = New System.Drawing.Point(153, 249)
        Me.mcxfo_lot_range1.Name = "mcxfo_lot_range1"
        Me.mcxfo_lot_range1.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_range1.TabIndex = 210
        Me.mcxfo_lot_range1.Text = ""
        Me.mcxfo_lot_range2.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_range2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_range2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_range2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_range2.Location = New System.Drawing.Point(153, 228)
        Me.mcxfo_lot_range2.Name = "mcxfo_lot_range2"
        Me.mcxfo_lot_range2.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_range2.TabIndex = 209
        Me.mcxfo_lot_range2.Text = ""
        Me.mcxfo_lot_range3.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_range3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_range3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_range3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_range3.Location = New System.Drawing.Point(153, 208)
        Me.mcxfo_lot_range3.Name = "mcxfo_lot_range3"
        Me.mcxfo_lot_range3.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_range3.TabIndex = 208
        Me.mcxfo_lot_range3.Text = ""
        Me.cmpLabel163.AutoSize = True
        Me.cmpLabel163.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel163.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel163.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel163.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel163.Location = New System.Drawing.Point(16, 253)
        Me.cmpLabel163.Name = "cmpLabel163"
        Me.cmpLabel163.Size = New System.Drawing.Size(54, 16)
        Me.cmpLabel163.SkipBackColorOverride = False
        Me.cmpLabel163.SkipFontOverride = False
        Me.cmpLabel163.SkipForeColorOverride = False
        Me.cmpLabel163.TabIndex = 207
        Me.cmpLabel163.Text = "Lot Sx4"
        Me.cmpLabel164.AutoSize = True
        Me.cmpLabel164.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel164.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel164.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel164.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel164.Location = New System.Drawing.Point(16, 230)
        Me.cmpLabel164.Name = "cmpLabel164"
        Me.cmpLabel164.Size = New System.Drawing.Size(66, 16)
        Me.cmpLabel164.SkipBackColorOverride = False
        Me.cmpLabel164.SkipFontOverride = False
        Me.cmpLabel164.SkipForeColorOverride = False
        Me.cmpLabel164.TabIndex = 206
        Me.cmpLabel164.Text = "Lot Sx3"
        Me.cmpLabel165.AutoSize = True
        Me.cmpLabel165.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel165.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel165.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel165.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel165.Location = New System.Drawing.Point(16, 208)
        Me.cmpLabel165.Name = "cmpLabel165"
        Me.cmpLabel165.Size = New System.Drawing.Size(103, 16)
        Me.cmpLabel165.SkipBackColorOverride = False
        Me.cmpLabel165.SkipFontOverride = False
        Me.cmpLabel165.SkipForeColorOverride = False
        Me.cmpLabel165.TabIndex = 205
        Me.cmpLabel165.Text = "Lot S2 OptionCall"
        Me.mcxfo_lot_range4.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_range4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_range4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_range4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_range4.Location = New System.Drawing.Point(153, 186)
        Me.mcxfo_lot_range4.Name = "mcxfo_lot_range4"
        Me.mcxfo_lot_range4.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_range4.TabIndex = 204
        Me.mcxfo_lot_range4.Text = ""
        Me.cmpLabel169.AutoSize = True
        Me.cmpLabel169.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel169.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel169.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel169.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel169.Location = New System.Drawing.Point(16, 186)
        Me.cmpLabel169.Name = "cmpLabel169"
        Me.cmpLabel169.Size = New System.Drawing.Size(110, 13)
        Me.cmpLabel169.SkipBackColorOverride = False
        Me.cmpLabel169.SkipFontOverride = False
        Me.cmpLabel169.SkipForeColorOverride = False
        Me.cmpLabel169.TabIndex = 203
        Me.cmpLabel169.Text = "LOT Target 2"
        Me.mcxfo_lot_r1call_r3put_sl.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_r1call_r3put_sl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_r1call_r3put_sl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_r1call_r3put_sl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_r1call_r3put_sl.Location = New System.Drawing.Point(153, 163)
        Me.mcxfo_lot_r1call_r3put_sl.Name = "mcxfo_lot_r1call_r3put_sl"
        Me.mcxfo_lot_r1call_r3put_sl.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_r1call_r3put_sl.TabIndex = 202
        Me.mcxfo_lot_r1call_r3put_sl.Text = ""
        Me.cmpLabel171.AutoSize = True
        Me.cmpLabel171.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel171.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel171.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel171.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel171.Location = New System.Drawing.Point(16, 163)
        Me.cmpLabel171.Name = "cmpLabel171"
        Me.cmpLabel171.Size = New System.Drawing.Size(97, 16)
        Me.cmpLabel171.SkipBackColorOverride = False
        Me.cmpLabel171.SkipFontOverride = False
        Me.cmpLabel171.SkipForeColorOverride = False
        Me.cmpLabel171.TabIndex = 201
        Me.cmpLabel171.Text = "lot Target Sl"
        Me.mcxfo_lot_r1option_call_r3option_put.BackColor = System.Drawing.Color.White
        Me.mcxfo_lot_r1option_call_r3option_put.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_lot_r1option_call_r3option_put.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_lot_r1option_call_r3option_put.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_lot_r1option_call_r3option_put.Location = New System.Drawing.Point(153, 141)
        Me.mcxfo_lot_r1option_call_r3option_put.Name = "mcxfo_lot_r1option_call_r3option_put"
        Me.mcxfo_lot_r1option_call_r3option_put.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_lot_r1option_call_r3option_put.TabIndex = 200
        Me.mcxfo_lot_r1option_call_r3option_put.Text = ""
        Me.cmpLabel172.AutoSize = True
        Me.cmpLabel172.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel172.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel172.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel172.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel172.Location = New System.Drawing.Point(16, 141)
        Me.cmpLabel172.Name = "cmpLabel172"
        Me.cmpLabel172.Size = New System.Drawing.Size(78, 16)
        Me.cmpLabel172.SkipBackColorOverride = False
        Me.cmpLabel172.SkipFontOverride = False
        Me.cmpLabel172.SkipForeColorOverride = False
        Me.cmpLabel172.TabIndex = 199
        Me.cmpLabel172.Text = "Lot Target1"
        Me.mcxfo_date.BackColor = System.Drawing.Color.White
        Me.mcxfo_date.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_date.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_date.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_date.Location = New System.Drawing.Point(153, 6)
        Me.mcxfo_date.Name = "mcxfo_date"
        Me.mcxfo_date.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_date.TabIndex = 193
        Me.mcxfo_date.Text = ""
        Me.mcxfo_main_stock.BackColor = System.Drawing.Color.White
        Me.mcxfo_main_stock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_main_stock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_main_stock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_main_stock.Location = New System.Drawing.Point(153, 30)
        Me.mcxfo_main_stock.Name = "mcxfo_main_stock"
        Me.mcxfo_main_stock.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_main_stock.TabIndex = 194
        Me.mcxfo_main_stock.Text = ""
        Me.mcxfo_sub_stock.BackColor = System.Drawing.Color.White
        Me.mcxfo_sub_stock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_sub_stock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_sub_stock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_sub_stock.Location = New System.Drawing.Point(153, 52)
        Me.mcxfo_sub_stock.Name = "mcxfo_sub_stock"
        Me.mcxfo_sub_stock.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_sub_stock.TabIndex = 195
        Me.mcxfo_sub_stock.Text = ""
        Me.mcxfo_writer.BackColor = System.Drawing.Color.White
        Me.mcxfo_writer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_writer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_writer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_writer.Location = New System.Drawing.Point(153, 74)
        Me.mcxfo_writer.Name = "mcxfo_writer"
        Me.mcxfo_writer.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_writer.TabIndex = 196
        Me.mcxfo_writer.Text = ""
        Me.mcxfo_r5_option_strike.BackColor = System.Drawing.Color.White
        Me.mcxfo_r5_option_strike.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r5_option_strike.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r5_option_strike.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r5_option_strike.Location = New System.Drawing.Point(153, 97)
        Me.mcxfo_r5_option_strike.Name = "mcxfo_r5_option_strike"
        Me.mcxfo_r5_option_strike.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_r5_option_strike.TabIndex = 197
        Me.mcxfo_r5_option_strike.Text = ""
        Me.mcxfo_r5_future_strike.BackColor = System.Drawing.Color.White
        Me.mcxfo_r5_future_strike.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_r5_future_strike.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_r5_future_strike.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_r5_future_strike.Location = New System.Drawing.Point(153, 119)
        Me.mcxfo_r5_future_strike.Name = "mcxfo_r5_future_strike"
        Me.mcxfo_r5_future_strike.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_r5_future_strike.TabIndex = 198
        Me.mcxfo_r5_future_strike.Text = ""
        Me.cmpLabel3.AutoSize = True
        Me.cmpLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel3.Location = New System.Drawing.Point(16, 8)
        Me.cmpLabel3.Name = "cmpLabel3"
        Me.cmpLabel3.Size = New System.Drawing.Size(43, 16)
        Me.cmpLabel3.SkipBackColorOverride = False
        Me.cmpLabel3.SkipFontOverride = False
        Me.cmpLabel3.SkipForeColorOverride = False
        Me.cmpLabel3.TabIndex = 145
        Me.cmpLabel3.Text = "Date"
        Me.cmpLabel68.AutoSize = True
        Me.cmpLabel68.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel68.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel68.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel68.Location = New System.Drawing.Point(16, 30)
        Me.cmpLabel68.Name = "cmpLabel68"
        Me.cmpLabel68.Size = New System.Drawing.Size(95, 16)
        Me.cmpLabel68.SkipBackColorOverride = False
        Me.cmpLabel68.SkipFontOverride = False
        Me.cmpLabel68.SkipForeColorOverride = False
        Me.cmpLabel68.TabIndex = 146
        Me.cmpLabel68.Text = "Main Stock"
        Me.cmpLabel125.AutoSize = True
        Me.cmpLabel125.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel125.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel125.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel125.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel125.Location = New System.Drawing.Point(16, 52)
        Me.cmpLabel125.Name = "cmpLabel125"
        Me.cmpLabel125.Size = New System.Drawing.Size(49, 16)
        Me.cmpLabel125.SkipBackColorOverride = False
        Me.cmpLabel125.SkipFontOverride = False
        Me.cmpLabel125.SkipForeColorOverride = False
        Me.cmpLabel125.TabIndex = 147
        Me.cmpLabel125.Text = "Sub Sx"
        Me.cmpLabel176.AutoSize = True
        Me.cmpLabel176.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel176.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel176.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel176.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel176.Location = New System.Drawing.Point(16, 74)
        Me.cmpLabel176.Name = "cmpLabel176"
        Me.cmpLabel176.Size = New System.Drawing.Size(67, 16)
        Me.cmpLabel176.SkipBackColorOverride = False
        Me.cmpLabel176.SkipFontOverride = False
        Me.cmpLabel176.SkipForeColorOverride = False
        Me.cmpLabel176.TabIndex = 149
        Me.cmpLabel176.Text = "Lot Writer"
        Me.cmpLabel180.AutoSize = True
        Me.cmpLabel180.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel180.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel180.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel180.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel180.Location = New System.Drawing.Point(16, 97)
        Me.cmpLabel180.Name = "cmpLabel180"
        Me.cmpLabel180.Size = New System.Drawing.Size(66, 16)
        Me.cmpLabel180.SkipBackColorOverride = False
        Me.cmpLabel180.SkipFontOverride = False
        Me.cmpLabel180.SkipForeColorOverride = False
        Me.cmpLabel180.TabIndex = 150
        Me.cmpLabel180.Text = "Strike R5"
        Me.cmpLabel105.AutoSize = True
        Me.cmpLabel105.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel105.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel105.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel105.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel105.Location = New System.Drawing.Point(16, 119)
        Me.cmpLabel105.Name = "cmpLabel105"
        Me.cmpLabel105.Size = New System.Drawing.Size(69, 16)
        Me.cmpLabel105.SkipBackColorOverride = False
        Me.cmpLabel105.SkipFontOverride = False
        Me.cmpLabel105.SkipForeColorOverride = False
        Me.cmpLabel105.TabIndex = 151
        Me.cmpLabel105.Text = "Strike fut"
        Me.cmpLabelSupport3.AutoSize = True
        Me.cmpLabelSupport3.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabelSupport3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabelSupport3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabelSupport3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabelSupport3.Location = New System.Drawing.Point(16, 416)
        Me.cmpLabelSupport3.Name = "cmpLabel124"
        Me.cmpLabelSupport3.Size = New System.Drawing.Size(58, 16)
        Me.cmpLabelSupport3.SkipBackColorOverride = False
        Me.cmpLabelSupport3.SkipFontOverride = False
        Me.cmpLabelSupport3.SkipForeColorOverride = False
        Me.cmpLabelSupport3.TabIndex = 222
        Me.cmpLabelSupport3.Text = "Support3"
        Me.mcxfo_s3_cap.BackColor = System.Drawing.Color.White
        Me.mcxfo_s3_cap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_s3_cap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_s3_cap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_s3_cap.Location = New System.Drawing.Point(153, 438)
        Me.mcxfo_s3_cap.Name = "mcxfo_s3_cap"
        Me.mcxfo_s3_cap.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_s3_cap.TabIndex = 265
        Me.mcxfo_s3_cap.Text = ""
        Me.mcxfo_support3.BackColor = System.Drawing.Color.White
        Me.mcxfo_support3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_support3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_support3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_support3.Location = New System.Drawing.Point(153, 414)
        Me.mcxfo_support3.Name = "mcxfo_support3"
        Me.mcxfo_support3.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_support3.TabIndex = 221
        Me.mcxfo_support3.Text = ""
        Me.cmpLabel123.AutoSize = True
        Me.cmpLabel123.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel123.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel123.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel123.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel123.Location = New System.Drawing.Point(16, 440)
        Me.cmpLabel123.Name = "cmpLabel123"
        Me.cmpLabel123.Size = New System.Drawing.Size(69, 16)
        Me.cmpLabel123.SkipBackColorOverride = False
        Me.cmpLabel123.SkipFontOverride = False
        Me.cmpLabel123.SkipForeColorOverride = False
        Me.cmpLabel123.TabIndex = 264
        Me.cmpLabel123.Text = "Support 3"
        Me.mcxfo_floor_range.BackColor = System.Drawing.Color.White
        Me.mcxfo_floor_range.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_floor_range.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_floor_range.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_floor_range.Location = New System.Drawing.Point(487, 475)
        Me.mcxfo_floor_range.Name = "mcxfo_floor_range"
        Me.mcxfo_floor_range.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_floor_range.TabIndex = 262
        Me.mcxfo_floor_range.Text = ""
        Me.mcxfo_ceil_range.BackColor = System.Drawing.Color.White
        Me.mcxfo_ceil_range.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_ceil_range.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_ceil_range.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_ceil_range.Location = New System.Drawing.Point(487, 449)
        Me.mcxfo_ceil_range.Name = "mcxfo_ceil_range"
        Me.mcxfo_ceil_range.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_ceil_range.TabIndex = 261
        Me.mcxfo_ceil_range.Text = ""
        Me.cmpLabelCeilRange.AutoSize = True
        Me.cmpLabelCeilRange.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabelCeilRange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabelCeilRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabelCeilRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabelCeilRange.Location = New System.Drawing.Point(336, 453)
        Me.cmpLabelCeilRange.Name = "cmpLabel60"
        Me.cmpLabelCeilRange.Size = New System.Drawing.Size(83, 16)
        Me.cmpLabelCeilRange.SkipBackColorOverride = False
        Me.cmpLabelCeilRange.SkipFontOverride = False
        Me.cmpLabelCeilRange.SkipForeColorOverride = False
        Me.cmpLabelCeilRange.TabIndex = 259
        Me.cmpLabelCeilRange.Text = "Ceil Range"
        Me.cmpLabel150.AutoSize = True
        Me.cmpLabel150.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel150.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel150.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel150.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel150.Location = New System.Drawing.Point(336, 475)
        Me.cmpLabel150.Name = "cmpLabel150"
        Me.cmpLabel150.Size = New System.Drawing.Size(90, 16)
        Me.cmpLabel150.SkipBackColorOverride = False
        Me.cmpLabel150.SkipFontOverride = False
        Me.cmpLabel150.SkipForeColorOverride = False
        Me.cmpLabel150.TabIndex = 260
        Me.cmpLabel150.Text = "Floor Range"
        Me.mcxfo_tket_range_floor.BackColor = System.Drawing.Color.White
        Me.mcxfo_tket_range_floor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_tket_range_floor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_tket_range_floor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_tket_range_floor.Location = New System.Drawing.Point(487, 496)
        Me.mcxfo_tket_range_floor.Name = "mcxfo_tket_range_floor"
        Me.mcxfo_tket_range_floor.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_tket_range_floor.TabIndex = 261
        Me.mcxfo_tket_range_floor.Text = ""
        Me.cmpLabel157.AutoSize = True
        Me.cmpLabel157.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel157.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel157.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel157.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel157.Location = New System.Drawing.Point(336, 498)
        Me.cmpLabel157.Name = "cmpLabel157"
        Me.cmpLabel157.Size = New System.Drawing.Size(101, 16)
        Me.cmpLabel157.SkipBackColorOverride = False
        Me.cmpLabel157.SkipFontOverride = False
        Me.cmpLabel157.SkipForeColorOverride = False
        Me.cmpLabel157.TabIndex = 259
        Me.cmpLabel157.Text = "TIKET RANGE"
        Me.cmpLabel157.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmpLabel160.AutoSize = True
        Me.cmpLabel160.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel160.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel160.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel160.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel160.Location = New System.Drawing.Point(336, 520)
        Me.cmpLabel160.Name = "cmpLabel160"
        Me.cmpLabel160.Size = New System.Drawing.Size(112, 16)
        Me.cmpLabel160.SkipBackColorOverride = False
        Me.cmpLabel160.SkipFontOverride = False
        Me.cmpLabel160.SkipForeColorOverride = False
        Me.cmpLabel160.TabIndex = 260
        Me.cmpLabel160.Text = "TIKET CEIL"
        Me.cmpLabel160.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mcxfo_tiket_range_ceil.BackColor = System.Drawing.Color.White
        Me.mcxfo_tiket_range_ceil.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_tiket_range_ceil.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_tiket_range_ceil.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_tiket_range_ceil.Location = New System.Drawing.Point(487, 522)
        Me.mcxfo_tiket_range_ceil.Name = "mcxfo_tiket_range_ceil"
        Me.mcxfo_tiket_range_ceil.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_tiket_range_ceil.TabIndex = 262
        Me.mcxfo_tiket_range_ceil.Text = ""
        Me.mcxfo_follow_trend.BackColor = System.Drawing.Color.White
        Me.mcxfo_follow_trend.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_follow_trend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_follow_trend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_follow_trend.Location = New System.Drawing.Point(153, 486)
        Me.mcxfo_follow_trend.Name = "mcxfo_follow_trend"
        Me.mcxfo_follow_trend.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_follow_trend.TabIndex = 262
        Me.mcxfo_follow_trend.Text = ""
        Me.mcxfo_str1_view.BackColor = System.Drawing.Color.White
        Me.mcxfo_str1_view.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_str1_view.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_str1_view.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_str1_view.Location = New System.Drawing.Point(153, 462)
        Me.mcxfo_str1_view.Name = "mcxfo_str1_view"
        Me.mcxfo_str1_view.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_str1_view.TabIndex = 261
        Me.mcxfo_str1_view.Text = ""
        Me.cmpLabel55.AutoSize = True
        Me.cmpLabel55.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel55.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel55.Location = New System.Drawing.Point(16, 464)
        Me.cmpLabel55.Name = "cmpLabel55"
        Me.cmpLabel55.Size = New System.Drawing.Size(87, 16)
        Me.cmpLabel55.SkipBackColorOverride = False
        Me.cmpLabel55.SkipFontOverride = False
        Me.cmpLabel55.SkipForeColorOverride = False
        Me.cmpLabel55.TabIndex = 259
        Me.cmpLabel55.Text = "STR1 VIEW"
        Me.cmpLabel55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmpLabel106.AutoSize = True
        Me.cmpLabel106.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel106.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel106.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel106.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel106.Location = New System.Drawing.Point(16, 488)
        Me.cmpLabel106.Name = "cmpLabel106"
        Me.cmpLabel106.Size = New System.Drawing.Size(98, 16)
        Me.cmpLabel106.SkipBackColorOverride = False
        Me.cmpLabel106.SkipFontOverride = False
        Me.cmpLabel106.SkipForeColorOverride = False
        Me.cmpLabel106.TabIndex = 260
        Me.cmpLabel106.Text = "FOLLOW TREND"
        Me.cmpLabel106.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmpPanel3.Controls.Add(Me.lvStr)
        Me.cmpPanel3.Controls.Add(Me.Splitter1)
        Me.cmpPanel3.Controls.Add(Me.cmpPanel1)
        Me.cmpPanel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmpPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpPanel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpPanel3.Location = New System.Drawing.Point(0, 0)
        Me.cmpPanel3.Name = "cmpPanel3"
        Me.cmpPanel3.Size = New System.Drawing.Size(245, 575)
        Me.cmpPanel3.SkipBackColorOverride = True
        Me.cmpPanel3.TabIndex = 7
        Me.lvStr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvStr.FullRowSelect = True
        Me.lvStr.HideSelection = False
        Me.lvStr.Location = New System.Drawing.Point(0, 0)
        Me.lvStr.MultiSelect = False
        Me.lvStr.Name = "lvStr"
        Me.lvStr.Size = New System.Drawing.Size(245, 376)
        Me.lvStr.TabIndex = 4
        Me.lvStr.View = System.Windows.Forms.View.Details
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 376)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(245, 7)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        Me.cmpPanel1.AutoScroll = True
        Me.cmpPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.cmpPanel1.Controls.Add(Me.mcxfo_open)
        Me.cmpPanel1.Controls.Add(Me.mcxfo_pivot)
        Me.cmpPanel1.Controls.Add(Me.cmpLabel18)
        Me.cmpPanel1.Controls.Add(Me.cmpLabel65)
        Me.cmpPanel1.Controls.Add(Me.MCXExpiryDate)
        Me.cmpPanel1.Controls.Add(Me.btForm)
        Me.cmpPanel1.Controls.Add(Me.AutoCompleteTextBox1)
        Me.cmpPanel1.Controls.Add(Me.cmpLabelExpiry)
        Me.cmpPanel1.Controls.Add(Me.btSelectDates)
        Me.cmpPanel1.Controls.Add(Me.cmpAuto_complete_combox2)
        Me.cmpPanel1.Controls.Add(Me.cmpTextbox1)
        Me.cmpPanel1.Controls.Add(Me.cmpLabel5)
        Me.cmpPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cmpPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpPanel1.Location = New System.Drawing.Point(0, 383)
        Me.cmpPanel1.Name = "cmpPanel1"
        Me.cmpPanel1.Size = New System.Drawing.Size(245, 192)
        Me.cmpPanel1.SkipBackColorOverride = False
        Me.cmpPanel1.TabIndex = 1
        Me.mcxfo_open.BackColor = System.Drawing.Color.White
        Me.mcxfo_open.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_open.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_open.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_open.Location = New System.Drawing.Point(72, 88)
        Me.mcxfo_open.Name = "mcxfo_open"
        Me.mcxfo_open.Size = New System.Drawing.Size(64, 20)
        Me.mcxfo_open.TabIndex = 15
        Me.mcxfo_open.Text = ""
        Me.mcxfo_open.Visible = False
        Me.mcxfo_pivot.BackColor = System.Drawing.Color.White
        Me.mcxfo_pivot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcxfo_pivot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mcxfo_pivot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mcxfo_pivot.Location = New System.Drawing.Point(88, 80)
        Me.mcxfo_pivot.Name = "mcxfo_pivot"
        Me.mcxfo_pivot.Size = New System.Drawing.Size(125, 20)
        Me.mcxfo_pivot.TabIndex = 13
        Me.mcxfo_pivot.Text = ""
        Me.cmpLabel18.AutoSize = True
        Me.cmpLabel18.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel18.Location = New System.Drawing.Point(8, 32)
        Me.cmpLabel18.Name = "cmpLabel18"
        Me.cmpLabel18.Size = New System.Drawing.Size(56, 16)
        Me.cmpLabel18.SkipBackColorOverride = False
        Me.cmpLabel18.SkipFontOverride = False
        Me.cmpLabel18.SkipForeColorOverride = False
        Me.cmpLabel18.TabIndex = 12
        Me.cmpLabel18.Text = "PIVOT"
        Me.cmpLabel18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmpLabel65.AutoSize = True
        Me.cmpLabel65.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel65.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel65.Location = New System.Drawing.Point(8, 8)
        Me.cmpLabel65.Name = "cmpLabel65"
        Me.cmpLabel65.Size = New System.Drawing.Size(77, 16)
        Me.cmpLabel65.SkipBackColorOverride = False
        Me.cmpLabel65.SkipFontOverride = False
        Me.cmpLabel65.SkipForeColorOverride = False
        Me.cmpLabel65.TabIndex = 11
        Me.cmpLabel65.Text = "CONTRACT:"
        Me.cmpLabel65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MCXExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.MCXExpiryDate.ExpiryDate = ""
        Me.MCXExpiryDate.ExpiryDates = Nothing
        Me.MCXExpiryDate.Format = Nothing
        Me.MCXExpiryDate.Location = New System.Drawing.Point(88, 56)
        Me.MCXExpiryDate.Name = "MCXExpiryDate"
        Me.MCXExpiryDate.SelectFirstExpiryDate = False
        Me.MCXExpiryDate.Size = New System.Drawing.Size(125, 24)
        Me.MCXExpiryDate.TabIndex = 8
        Me.btForm.ChangeBackGroundImageAtRunTime = False
        Me.btForm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btForm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btForm.Location = New System.Drawing.Point(124, 112)
        Me.btForm.Name = "btForm"
        Me.btForm.OverrideForeColor = False
        Me.btForm.Size = New System.Drawing.Size(68, 19)
        Me.btForm.TabIndex = 7
        Me.btForm.Text = "Run"
        Me.AutoCompleteTextBox1.ChangeBackGroundImageAtRunTime = False
        Me.AutoCompleteTextBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AutoCompleteTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.AutoCompleteTextBox1.Location = New System.Drawing.Point(52, 135)
        Me.AutoCompleteTextBox1.Name = "AutoCompleteTextBox1"
        Me.AutoCompleteTextBox1.OverrideForeColor = False
        Me.AutoCompleteTextBox1.Size = New System.Drawing.Size(141, 18)
        Me.AutoCompleteTextBox1.TabIndex = 6
        Me.AutoCompleteTextBox1.Text = "Auto Complete Date"
        Me.cmpLabelExpiry.AutoSize = True
        Me.cmpLabelExpiry.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabelExpiry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabelExpiry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabelExpiry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabelExpiry.Location = New System.Drawing.Point(8, 57)
        Me.cmpLabelExpiry.Name = "cmpLabel62"
        Me.cmpLabelExpiry.Size = New System.Drawing.Size(51, 16)
        Me.cmpLabelExpiry.SkipBackColorOverride = False
        Me.cmpLabelExpiry.SkipFontOverride = False
        Me.cmpLabelExpiry.SkipForeColorOverride = False
        Me.cmpLabelExpiry.TabIndex = 5
        Me.cmpLabelExpiry.Text = "Expiry:"
        Me.cmpLabelExpiry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSelectDates.ChangeBackGroundImageAtRunTime = False
        Me.btSelectDates.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btSelectDates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btSelectDates.Location = New System.Drawing.Point(52, 112)
        Me.btSelectDates.Name = "btSelectDates"
        Me.btSelectDates.OverrideForeColor = False
        Me.btSelectDates.Size = New System.Drawing.Size(68, 19)
        Me.btSelectDates.TabIndex = 2
        Me.btSelectDates.Text = "Bhav"
        Me.cmpAuto_complete_combox2.BackColor = System.Drawing.Color.White
        Me.cmpAuto_complete_combox2.Choices = New String(-1) {}
        Me.cmpAuto_complete_combox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpAuto_complete_combox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpAuto_complete_combox2.Location = New System.Drawing.Point(88, 6)
        Me.cmpAuto_complete_combox2.Name = "cmpAuto_complete_combox2"
        Me.cmpAuto_complete_combox2.Size = New System.Drawing.Size(125, 21)
        Me.cmpAuto_complete_combox2.TabIndex = 0
        Me.cmpTextbox1.BackColor = System.Drawing.Color.White
        Me.cmpTextbox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmpTextbox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpTextbox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpTextbox1.Location = New System.Drawing.Point(88, 32)
        Me.cmpTextbox1.Name = "cmpTextbox1"
        Me.cmpTextbox1.Size = New System.Drawing.Size(125, 20)
        Me.cmpTextbox1.TabIndex = 1
        Me.cmpTextbox1.Text = ""
        Me.cmpLabel5.AutoSize = True
        Me.cmpLabel5.BackColor = System.Drawing.SystemColors.Control
        Me.cmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpLabel5.Location = New System.Drawing.Point(8, 80)
        Me.cmpLabel5.Name = "cmpLabel5"
        Me.cmpLabel5.Size = New System.Drawing.Size(51, 16)
        Me.cmpLabel5.SkipBackColorOverride = False
        Me.cmpLabel5.SkipFontOverride = False
        Me.cmpLabel5.SkipForeColorOverride = False
        Me.cmpLabel5.TabIndex = 14
        Me.cmpLabel5.Text = "Open:"
        Me.cmpLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmpPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.cmpPanel2.Controls.Add(Me.cmpTabPage2)
        Me.cmpPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmpPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpPanel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpPanel2.Location = New System.Drawing.Point(245, 0)
        Me.cmpPanel2.Name = "cmpPanel2"
        Me.cmpPanel2.Size = New System.Drawing.Size(635, 553)
        Me.cmpPanel2.SkipBackColorOverride = False
        Me.cmpPanel2.TabIndex = 264
        Me.AcceptButton = Me.btSelectDates
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(880, 575)
        Me.Controls.Add(Me.cmpPanel2)
        Me.Controls.Add(Me.cmpPanel3)
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(888, 584)
        Me.MyText = "MCX Options"
        Me.Name = "frmContractMCXFO"
        Me.Text = "MCX Options"
        Me.Controls.SetChildIndex(Me.cmpPanel3, 0)
        Me.Controls.SetChildIndex(Me.cmpPanel2, 0)
        Me.cmpTabPage2.ResumeLayout(False)
        Me.cmpTabPage3.ResumeLayout(False)
        Me.cmpPanel3.ResumeLayout(False)
        Me.cmpPanel1.ResumeLayout(False)
        Me.cmpPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' AutoScroll is on because visible rows run past the page's 524-pixel height:
    ''' mcxfo_tiket_range_ceil sits at y 522, and the hidden range boxes reach y 664.
    ''' </summary>
    Friend WithEvents cmpTabPage3 As GUI.cmpTabPage
    ''' <summary>
    ''' Its "PIVOT" caption is cmpLabel77, two pixels lower at y 512. In the left column, each label
    ''' is matched to its box only by y position, not by name.
    ''' </summary>
    Friend WithEvents mcxfo_piv_pivot As GUI.cmpTextbox
    Friend WithEvents cmpLabel77 As GUI.cmpLabel
    ''' <summary>
    ''' This block of range boxes, like mcxfo_lot_r5_sl, starts hidden.
    ''' </summary>
    Friend WithEvents mcxfo_r5_range1 As GUI.cmpTextbox
    Friend WithEvents mcxfo_s4_range8 As GUI.cmpTextbox
    Friend WithEvents mcxfo_s5_range2 As GUI.cmpTextbox
    Friend WithEvents mcxfo_s4_range2 As GUI.cmpTextbox
    Friend WithEvents mcxfo_s3_range2 As GUI.cmpTextbox
    ''' <summary>
    ''' In the hidden grid, the S3, S4 and S5 rows sit at y 616, 640 and 664, with range1 boxes at x
    ''' 72 and range2 boxes at x 192. The R boxes and mcxfo_s4_range8 sit at x 312 and 448.
    ''' </summary>
    Friend WithEvents mcxfo_s3_range1 As GUI.cmpTextbox
    Friend WithEvents mcxfo_s4_range1 As GUI.cmpTextbox
    Friend WithEvents mcxfo_s5_range1 As GUI.cmpTextbox
    Friend WithEvents mcxfo_r3_range8 As GUI.cmpTextbox
    Friend WithEvents mcxfo_r4_range3 As GUI.cmpTextbox
    Friend WithEvents mcxfo_r3_range3 As GUI.cmpTextbox
    ''' <summary>
    ''' No Text is set, so it shows nothing at y 592 above the hidden range boxes.
    ''' </summary>
    Friend WithEvents cmpLabel108 As GUI.cmpLabel
    Friend WithEvents mcxfo_nifty_last As GUI.cmpTextbox
    Friend WithEvents mcxfo_nifty_last_label As GUI.cmpLabel
    ''' <summary>
    ''' A hidden checkbox with the text "X", not a label.
    ''' </summary>
    Friend WithEvents cmpLabel1 As GUI.cmpCheckbox
    ''' <summary>
    ''' Right-column captions go by y position, not by name: this box at y 429 sits beside "R5
    ''' OPTION", and mcxfo_r5_option_call at y 409 sits beside "R5 CAUTION".
    ''' </summary>
    Friend WithEvents mcxfo_r5_option_put As GUI.cmpTextbox
    Friend WithEvents mcxfo_r5_option_call As GUI.cmpTextbox
    Friend WithEvents cmpLabel60 As GUI.cmpLabel
    Friend WithEvents cmpLabel63 As GUI.cmpLabel
    Friend WithEvents cmpLabel62 As GUI.cmpLabel
    Friend WithEvents cmpLabel109 As GUI.cmpLabel
    Friend WithEvents cmpLabel110 As GUI.cmpLabel
    Friend WithEvents cmpLabel113 As GUI.cmpLabel
    Friend WithEvents cmpLabel114 As GUI.cmpLabel
    Friend WithEvents cmpLabel117 As GUI.cmpLabel
    Friend WithEvents cmpLabel119 As GUI.cmpLabel
    Friend WithEvents cmpLabel122 As GUI.cmpLabel
    Friend WithEvents cmpLabel124 As GUI.cmpLabel
    Friend WithEvents cmpLabel126 As GUI.cmpLabel
    Friend WithEvents cmpLabel127 As GUI.cmpLabel
    Friend WithEvents cmpLabel128 As GUI.cmpLabel
    Friend WithEvents cmpLabel129 As GUI.cmpLabel
    Friend WithEvents cmpLabel130 As GUI.cmpLabel
    Friend WithEvents cmpLabel131 As GUI.cmpLabel
    Friend WithEvents cmpLabel132 As GUI.cmpLabel
    Friend WithEvents cmpLabel133 As GUI.cmpLabel
    Friend WithEvents cmpLabel134 As GUI.cmpLabel
    ''' <summary>
    ''' Sits beside "R5 FUTURE CALL" at y 386. The boxes below it in this column likewise take the
    ''' caption at their height; for example, mcxfo_s1_option_put sits beside "S5 CAUTION".
    ''' </summary>
    Friend WithEvents mcxfo_s2_option_call As GUI.cmpTextbox
    Friend WithEvents mcxfo_s2_option_put As GUI.cmpTextbox
    Friend WithEvents mcxfo_s1_option_call As GUI.cmpTextbox
    Friend WithEvents mcxfo_s1_option_put As GUI.cmpTextbox
    Friend WithEvents mcxfo_r2_future_call As GUI.cmpTextbox
    Friend WithEvents mcxfo_r2_future_put As GUI.cmpTextbox
    Friend WithEvents mcxfo_r2_option_call_r4 As GUI.cmpTextbox
    Friend WithEvents mcxfo_r2_option_put_r3 As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_r2call_r4put_sl As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_r2option_target2 As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_s2put_sl As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_s2put_target2 As GUI.cmpTextbox
    ''' <summary>
    ''' This is the top box of the right column, at y 8, next to cmpLabel134, whose Text is empty,
    ''' so the box has no visible caption.
    ''' </summary>
    Friend WithEvents mcxfo_lot_r5_target2 As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_r4_target2 As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_r3_target2 As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_r2_target2 As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_r1_target2 As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_pivot_target2 As GUI.cmpTextbox
    Friend WithEvents cmpLabel137 As GUI.cmpLabel
    Friend WithEvents mcxfo_s2_fib_1 As GUI.cmpTextbox
    Friend WithEvents mcxfo_r2_fib_1 As GUI.cmpTextbox
    Friend WithEvents cmpLabel138 As GUI.cmpLabel
    Friend WithEvents mcxfo_lot_r5_sl As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_target3 As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_target2 As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_target1 As GUI.cmpTextbox
    Friend WithEvents cmpLabel33 As GUI.cmpLabel
    Friend WithEvents cmpLabel155 As GUI.cmpLabel
    Friend WithEvents cmpLabel156 As GUI.cmpLabel
    Friend WithEvents cmpLabel64 As GUI.cmpLabel
    ''' <summary>
    ''' Shown beside "Lot Sx4". mcxfo_lot_target1 to mcxfo_lot_target3 sit beside "Lot Range1", "Lot
    ''' Range3 PQ" and "Lot Range4", so captions and names here do not line up.
    ''' </summary>
    Friend WithEvents mcxfo_lot_range1 As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_range2 As GUI.cmpTextbox
    Friend WithEvents mcxfo_lot_range3 As GUI.cmpTextbox
    Friend WithEvents cmpLabel163 As GUI.cmpLabel
    Friend WithEvents cmpLabel164 As GUI.cmpLabel
    Friend WithEvents cmpLabel165 As GUI.cmpLabel
    Friend WithEvents mcxfo_lot_range4 As GUI.cmpTextbox
    Friend WithEvents cmpLabel169 As GUI.cmpLabel
    Friend WithEvents mcxfo_lot_r1call_r3put_sl As GUI.cmpTextbox
    Friend WithEvents cmpLabel171 As GUI.cmpLabel
    Friend WithEvents mcxfo_lot_r1option_call_r3option_put As GUI.cmpTextbox
    Friend WithEvents cmpLabel172 As GUI.cmpLabel
    Friend WithEvents mcxfo_date As GUI.cmpTextbox
    Friend WithEvents mcxfo_main_stock As GUI.cmpTextbox
    Friend WithEvents mcxfo_sub_stock As GUI.cmpTextbox
    Friend WithEvents mcxfo_writer As GUI.cmpTextbox
    Friend WithEvents mcxfo_r5_option_strike As GUI.cmpTextbox
    Friend WithEvents mcxfo_r5_future_strike As GUI.cmpTextbox
    Friend WithEvents cmpLabel3 As GUI.cmpLabel
    Friend WithEvents cmpLabel125 As GUI.cmpLabel
    Friend WithEvents cmpLabel176 As GUI.cmpLabel
    Friend WithEvents cmpLabel180 As GUI.cmpLabel
    Friend WithEvents cmpLabel105 As GUI.cmpLabel
    ''' <summary>
    ''' Its Name is "cmpLabel124", the same as cmpLabel124, so a lookup by name string can return
    ''' either label.
    ''' </summary>
    Friend WithEvents cmpLabelSupport3 As GUI.cmpLabel
    Friend WithEvents mcxfo_s3_cap As GUI.cmpTextbox
    ''' <summary>
    ''' Shares TabIndex 221 with mcxfo_s2_fib_1, and mcxfo_s3_cap shares 265 with mcxfo_nifty_last.
    ''' The values 261 and 262 are each used four times on this page, so these numbers alone do not
    ''' fix the tab order.
    ''' </summary>
    Friend WithEvents mcxfo_support3 As GUI.cmpTextbox
    Friend WithEvents cmpLabel123 As GUI.cmpLabel
    Friend WithEvents mcxfo_floor_range As GUI.cmpTextbox
    Friend WithEvents mcxfo_ceil_range As GUI.cmpTextbox
    ''' <summary>
    ''' Its Name is "cmpLabel60", the same as cmpLabel60.
    ''' </summary>
    Friend WithEvents cmpLabelCeilRange As GUI.cmpLabel
    Friend WithEvents cmpLabel150 As GUI.cmpLabel
    Friend WithEvents mcxfo_tket_range_floor As GUI.cmpTextbox
    Friend WithEvents cmpLabel157 As GUI.cmpLabel
    Friend WithEvents cmpLabel160 As GUI.cmpLabel
    Friend WithEvents mcxfo_tiket_range_ceil As GUI.cmpTextbox
    Friend WithEvents mcxfo_follow_trend As GUI.cmpTextbox
    Friend WithEvents mcxfo_str1_view As GUI.cmpTextbox
    Friend WithEvents cmpLabel55 As GUI.cmpLabel
    Friend WithEvents cmpLabel106 As GUI.cmpLabel
    ''' <summary>
    ''' Docked left. Inside it lvStr is added first and cmpPanel1 last, so cmpPanel1 docks to the
    ''' bottom first, then Splitter1, and lvStr fills what is left. Changing the add order changes
    ''' that layout.
    ''' </summary>
    Friend WithEvents cmpPanel3 As GUI.cmpPanel
    ''' <summary>
    ''' Fills the space left above Splitter1 and shows one selectable row at a time in Details view.
    ''' It keeps the selection highlighted when focus moves away; no columns are added here.
    ''' </summary>
    Friend WithEvents lvStr As System.Windows.Forms.ListView
    ''' <summary>
    ''' Docked to the bottom at 192 pixels with AutoScroll on. Splitter1 above it lets the user
    ''' trade this panel's height against lvStr.
    ''' </summary>
    Friend WithEvents cmpPanel1 As GUI.cmpPanel
    ''' <summary>
    ''' Starts hidden. The visible box beside the "Open:" label is mcxfo_pivot, and the "PIVOT"
    ''' label sits beside cmpTextbox1.
    ''' </summary>
    Friend WithEvents mcxfo_open As GUI.cmpTextbox
    Friend WithEvents mcxfo_pivot As GUI.cmpTextbox
    Friend WithEvents cmpLabel18 As GUI.cmpLabel
    ''' <summary>
    ''' Its "CONTRACT:" caption at y 8 labels cmpAuto_complete_combox2 at y 6, which is first in
    ''' this panel's tab order with TabIndex 0.
    ''' </summary>
    Friend WithEvents cmpLabel65 As GUI.cmpLabel
    ''' <summary>
    ''' Starts with ExpiryDates as Nothing, an empty ExpiryDate and CurrentDate at tick 0.
    ''' </summary>
    Friend WithEvents MCXExpiryDate As ExpiryDateControl.ExpiryDateControl
    ''' <summary>
    ''' This is the "Run" button at x 124, beside Bhav at x 52; it is not the AcceptButton.
    ''' </summary>
    Friend WithEvents btForm As GUI.cmpButton
    ''' <summary>
    ''' A button showing "Auto Complete Date". The auto-complete box is cmpAuto_complete_combox2,
    ''' whose Choices list starts empty.
    ''' </summary>
    Friend WithEvents AutoCompleteTextBox1 As GUI.cmpButton
    ''' <summary>
    ''' Its Name is "cmpLabel62", the same as cmpLabel62.
    ''' </summary>
    Friend WithEvents cmpLabelExpiry As GUI.cmpLabel
    ''' <summary>
    ''' This is the form's AcceptButton, so Enter clicks this "Bhav" button, not "Run".
    ''' </summary>
    Friend WithEvents btSelectDates As GUI.cmpButton
    Friend WithEvents cmpAuto_complete_combox2 As GUI.AutoCompleteTextBox
    ''' <summary>
    ''' Has TabIndex 1, so focus moves from the contract box to this box next.
    ''' </summary>
    Friend WithEvents cmpTextbox1 As GUI.cmpTextbox
    Friend WithEvents cmpLabel5 As GUI.cmpLabel
    ''' <summary>
    ''' Both panels are moved to child index 0 in turn, leaving this one first. cmpPanel3 therefore
    ''' takes the left edge and this panel fills the rest.
    ''' </summary>
    Friend WithEvents cmpPanel2 As GUI.cmpPanel

#End Region

End Class

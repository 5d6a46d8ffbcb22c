Option Explicit On
Imports GUI
Imports Utilities
Imports RecordSplitter.MessageRecords
Imports KeyMaps
Imports System.Math
Imports SocketConnection
Imports System.ComponentModel
Imports SocketConnection.MessageEventArgs
Imports SocketConnection.cSocket
Imports LoginBackOfficeIdControl
Imports Utilities.UtilitiesHelper

Partial Public Class frmUserDeposit
    Inherits cmpForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.btnCancel = New GUI.cmpButton(components)
        btnAccept = New GUI.cmpButton(components)
        Me.txtHidden = New GUI.cmpTextbox(components)
        Me.lblBackOffice = New GUI.cmpLabel(components)
        Me.ctlBackOffice = New LoginBackOfficeIdControl.BackOffice
        lblCaption = New GUI.cmpLabel(components)
        lblSection = New GUI.cmpLabel(components)
        Me.cmbSecond = New GUI.cmpCombobox(components)
        lblSecond = New GUI.cmpLabel(components)
        Me.lstHidden = New System.Windows.Forms.ListBox
        lblFirst = New GUI.cmpLabel(components)
        cmbFirst = New GUI.cmpCombobox(components)
        lblBottomCol1 = New GUI.cmpLabel(components)
        lblBottomCol2 = New GUI.cmpLabel(components)
        lblBottomCol4 = New GUI.cmpLabel(components)
        lblTopCol1 = New GUI.cmpLabel(components)
        lblTopCol2 = New GUI.cmpLabel(components)
        lblTopCol7 = New GUI.cmpLabel(components)
        lblTopCol8 = New GUI.cmpLabel(components)
        lblTopCol4 = New GUI.cmpLabel(components)
        lblTopCol11 = New GUI.cmpLabel(components)
        lblTopCol3 = New GUI.cmpLabel(components)
        lblBottomCol3 = New GUI.cmpLabel(components)
        lblTopCol5 = New GUI.cmpLabel(components)
        lblTopCol6 = New GUI.cmpLabel(components)
        lblTopExtra1 = New GUI.cmpLabel(components)
        lblTopCol10 = New GUI.cmpLabel(components)
        lblTopCol9 = New GUI.cmpLabel(components)
        lblTopValue1 = New GUI.cmpLabel(components)
        lblTopValue2 = New GUI.cmpLabel(components)
        lblBottomValue2 = New GUI.cmpLabel(components)
        lblBottomValue1 = New GUI.cmpLabel(components)
        lblBottomCol10 = New GUI.cmpLabel(components)
        lblBottomCol9 = New GUI.cmpLabel(components)
        lblBottomExtra1 = New GUI.cmpLabel(components)
        lblBottomCol6 = New GUI.cmpLabel(components)
        lblBottomCol5 = New GUI.cmpLabel(components)
        lblBottomCol11 = New GUI.cmpLabel(components)
        lblBottomCol8 = New GUI.cmpLabel(components)
        lblBottomCol7 = New GUI.cmpLabel(components)
        lblTopExtra2 = New GUI.cmpLabel(components)
        lblTopExtra3 = New GUI.cmpLabel(components)
        lblBottomExtra2 = New GUI.cmpLabel(components)
        lblBottomExtra3 = New GUI.cmpLabel(components)
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(373, 28)
        Me.btnCancel.Name = UiText.Values.CancelName
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(72, 19)
        Me.btnCancel.TabIndex = 53
        Me.btnCancel.Text = UiText.Values.CancelText
        '
        'btnAccept
        '
        btnAccept.ChangeBackGroundImageAtRunTime = False
        btnAccept.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        btnAccept.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        btnAccept.Location = New System.Drawing.Point(295, 28)
        btnAccept.Name = UiText.Values.AcceptName
        btnAccept.OverrideForeColor = False
        btnAccept.Size = New System.Drawing.Size(72, 19)
        btnAccept.TabIndex = 52
        btnAccept.Text = UiText.Values.AcceptText
        '
        'txtHidden
        '
        txtHidden.BackColor = System.Drawing.Color.White
        txtHidden.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtHidden.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        txtHidden.ForeColor = System.Drawing.SystemColors.ControlText
        txtHidden.Location = New System.Drawing.Point(16, 423)
        txtHidden.Name = UiText.Values.HiddenTextName
        txtHidden.Size = New System.Drawing.Size(40, 20)
        txtHidden.TabIndex = 62
        txtHidden.Visible = False
        '
        'lblBackOffice
        '
        lblBackOffice.AutoSize = True
        lblBackOffice.BackColor = System.Drawing.SystemColors.Control
        lblBackOffice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBackOffice.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        lblBackOffice.Location = New System.Drawing.Point(8, 28)
        lblBackOffice.Name = UiText.Values.BackOfficeLabelName
        lblBackOffice.Size = New System.Drawing.Size(48, 14)
        lblBackOffice.SkipBackColorOverride = False
        lblBackOffice.SkipFontOverride = True
        lblBackOffice.SkipForeColorOverride = False
        lblBackOffice.TabIndex = 17
        lblBackOffice.Text = UiText.Values.BackOfficeLabelText
        lblBackOffice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlBackOffice
        '
        ctlBackOffice.BackColor = System.Drawing.SystemColors.Control
        ctlBackOffice.CheckInstrumentFlag = False
        ctlBackOffice.CurrentDMA_Broker = Nothing
        ctlBackOffice.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        ctlBackOffice.ForeColor = System.Drawing.SystemColors.ControlText
        ctlBackOffice.Location = New System.Drawing.Point(80, 28)
        ctlBackOffice.LoginDetails = Nothing
        ctlBackOffice.Name = UiText.Values.BackOfficeName
        ctlBackOffice.SearchInstitutionalClientsOnly = False
        ctlBackOffice.ShowAccountPrefix = False
        ctlBackOffice.Size = New System.Drawing.Size(156, 19)
        ctlBackOffice.SkipOverride = False
        ctlBackOffice.TabIndex = 68
        ctlBackOffice.UserId = 0
        '
        'lblCaption
        '
        lblCaption.AutoSize = True
        lblCaption.BackColor = System.Drawing.SystemColors.Control
        lblCaption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblCaption.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblCaption.ForeColor = System.Drawing.SystemColors.ControlText
        lblCaption.Location = New System.Drawing.Point(8, 58)
        lblCaption.Name = UiText.Values.CaptionName
        lblCaption.Size = New System.Drawing.Size(104, 14)
        lblCaption.SkipBackColorOverride = False
        lblCaption.SkipFontOverride = True
        lblCaption.SkipForeColorOverride = False
        lblCaption.TabIndex = 3
        lblCaption.Text = UiText.Values.CaptionText
        '
        'lblSection
        '
        lblSection.AutoSize = True
        lblSection.BackColor = System.Drawing.SystemColors.Control
        lblSection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblSection.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblSection.ForeColor = System.Drawing.SystemColors.ControlText
        lblSection.Location = New System.Drawing.Point(8, 130)
        lblSection.Name = UiText.Values.SectionName
        lblSection.Size = New System.Drawing.Size(108, 14)
        lblSection.SkipBackColorOverride = False
        lblSection.SkipFontOverride = True
        lblSection.SkipForeColorOverride = False
        lblSection.TabIndex = 3
        lblSection.Text = UiText.Values.SectionText
        '
        'cmbSecond
        '
        cmbSecond.BackColor = System.Drawing.Color.White
        cmbSecond.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbSecond.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmbSecond.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        cmbSecond.ForeColor = System.Drawing.SystemColors.ControlText
        cmbSecond.IS_ReadOnly = False
        cmbSecond.Location = New System.Drawing.Point(200, 181)
        cmbSecond.Name = UiText.Values.SecondComboName
        cmbSecond.Size = New System.Drawing.Size(136, 22)
        cmbSecond.TabIndex = 6
        '
        'lblSecond
        '
        lblSecond.AutoSize = True
        lblSecond.BackColor = System.Drawing.SystemColors.Control
        lblSecond.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblSecond.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblSecond.ForeColor = System.Drawing.SystemColors.ControlText
        lblSecond.Location = New System.Drawing.Point(8, 184)
        lblSecond.Name = UiText.Values.SecondLabelName
        lblSecond.Size = New System.Drawing.Size(99, 14)
        lblSecond.SkipBackColorOverride = False
        lblSecond.SkipFontOverride = True
        lblSecond.SkipForeColorOverride = False
        lblSecond.TabIndex = 11
        lblSecond.Text = UiText.Values.SecondLabelText
        '
        'lstHidden
        '
        lstHidden.ItemHeight = 14
        lstHidden.Location = New System.Drawing.Point(32, 431)
        lstHidden.Name = UiText.Values.HiddenListName
        lstHidden.Size = New System.Drawing.Size(32, 4)
        lstHidden.TabIndex = 63
        lstHidden.Visible = False
        '
        'lblFirst
        '
        lblFirst.AutoSize = True
        lblFirst.BackColor = System.Drawing.SystemColors.Control
        lblFirst.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblFirst.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblFirst.ForeColor = System.Drawing.SystemColors.ControlText
        lblFirst.Location = New System.Drawing.Point(8, 157)
        lblFirst.Name = UiText.Values.FirstLabelName
        lblFirst.Size = New System.Drawing.Size(128, 14)
        lblFirst.SkipBackColorOverride = False
        lblFirst.SkipFontOverride = True
        lblFirst.SkipForeColorOverride = False
        lblFirst.TabIndex = 11
        lblFirst.Text = UiText.Values.FirstLabelText
        '
        'cmbFirst
        '
        cmbFirst.BackColor = System.Drawing.Color.White
        cmbFirst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbFirst.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmbFirst.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        cmbFirst.ForeColor = System.Drawing.SystemColors.ControlText
        cmbFirst.IS_ReadOnly = False
        cmbFirst.ItemHeight = 14
        cmbFirst.Location = New System.Drawing.Point(200, 149)
        cmbFirst.Name = UiText.Values.FirstComboName
        cmbFirst.Size = New System.Drawing.Size(136, 22)
        cmbFirst.TabIndex = 5
        '
        'lblBottomCol1
        '
        lblBottomCol1.AutoSize = True
        lblBottomCol1.BackColor = System.Drawing.SystemColors.Control
        lblBottomCol1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomCol1.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomCol1.ForeColor = System.Drawing.SystemColors.ControlText
        lblBottomCol1.Location = New System.Drawing.Point(8, 210)
        lblBottomCol1.Name = UiText.Values.BottomCol1Name
        lblBottomCol1.Size = New System.Drawing.Size(62, 14)
        lblBottomCol1.SkipBackColorOverride = False
        lblBottomCol1.SkipFontOverride = True
        lblBottomCol1.SkipForeColorOverride = False
        lblBottomCol1.TabIndex = 64
        lblBottomCol1.Text = UiText.Values.Col1Text
        '
        'lblBottomCol2
        '
        lblBottomCol2.AutoSize = True
        lblBottomCol2.BackColor = System.Drawing.SystemColors.Control
        lblBottomCol2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomCol2.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomCol2.ForeColor = System.Drawing.SystemColors.ControlText
        lblBottomCol2.Location = New System.Drawing.Point(197, 210)
        lblBottomCol2.Name = UiText.Values.BottomCol2Name
        lblBottomCol2.Size = New System.Drawing.Size(71, 14)
        lblBottomCol2.SkipBackColorOverride = False
        lblBottomCol2.SkipFontOverride = True
        lblBottomCol2.SkipForeColorOverride = False
        lblBottomCol2.TabIndex = 65
        lblBottomCol2.Text = UiText.Values.Col2Text
        '
        'lblBottomCol4
        '
        lblBottomCol4.AutoSize = True
        lblBottomCol4.BackColor = System.Drawing.SystemColors.Control
        lblBottomCol4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomCol4.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomCol4.ForeColor = System.Drawing.SystemColors.ControlText
        lblBottomCol4.Location = New System.Drawing.Point(357, 210)
        lblBottomCol4.Name = UiText.Values.BottomCol4Name
        lblBottomCol4.Size = New System.Drawing.Size(60, 14)
        lblBottomCol4.SkipBackColorOverride = False
        lblBottomCol4.SkipFontOverride = True
        lblBottomCol4.SkipForeColorOverride = False
        lblBottomCol4.TabIndex = 69
        lblBottomCol4.Text = UiText.Values.Col4Text
        '
        'lblTopCol1
        '
        lblTopCol1.AutoSize = True
        lblTopCol1.BackColor = System.Drawing.SystemColors.Control
        lblTopCol1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopCol1.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopCol1.ForeColor = System.Drawing.SystemColors.ControlText
        lblTopCol1.Location = New System.Drawing.Point(8, 79)
        lblTopCol1.Name = UiText.Values.TopCol1Name
        lblTopCol1.Size = New System.Drawing.Size(62, 14)
        lblTopCol1.SkipBackColorOverride = False
        lblTopCol1.SkipFontOverride = True
        lblTopCol1.SkipForeColorOverride = False
        lblTopCol1.TabIndex = 70
        lblTopCol1.Text = UiText.Values.Col1Text
        '
        'lblTopCol2
        '
        lblTopCol2.AutoSize = True
        lblTopCol2.BackColor = System.Drawing.SystemColors.Control
        lblTopCol2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopCol2.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopCol2.ForeColor = System.Drawing.SystemColors.ControlText
        lblTopCol2.Location = New System.Drawing.Point(197, 79)
        lblTopCol2.Name = UiText.Values.TopCol2Name
        lblTopCol2.Size = New System.Drawing.Size(71, 14)
        lblTopCol2.SkipBackColorOverride = False
        lblTopCol2.SkipFontOverride = True
        lblTopCol2.SkipForeColorOverride = False
        lblTopCol2.TabIndex = 71
        lblTopCol2.Text = UiText.Values.Col2Text
        '
        'lblTopCol7
        '
        lblTopCol7.AutoSize = True
        lblTopCol7.BackColor = System.Drawing.SystemColors.Control
        lblTopCol7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopCol7.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopCol7.ForeColor = System.Drawing.SystemColors.ControlText
        lblTopCol7.Location = New System.Drawing.Point(732, 79)
        lblTopCol7.Name = UiText.Values.TopCol7Name
        lblTopCol7.Size = New System.Drawing.Size(48, 14)
        lblTopCol7.SkipBackColorOverride = False
        lblTopCol7.SkipFontOverride = True
        lblTopCol7.SkipForeColorOverride = False
        lblTopCol7.TabIndex = 72
        lblTopCol7.Text = UiText.Values.Col7Text
        '
        'lblTopCol8
        '
        lblTopCol8.AutoSize = True
        lblTopCol8.BackColor = System.Drawing.SystemColors.Control
        lblTopCol8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopCol8.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopCol8.ForeColor = System.Drawing.SystemColors.ControlText
        lblTopCol8.Location = New System.Drawing.Point(793, 64)
        lblTopCol8.Name = UiText.Values.TopCol8Name
        lblTopCol8.Size = New System.Drawing.Size(43, 14)
        lblTopCol8.SkipBackColorOverride = False
        lblTopCol8.SkipFontOverride = True
        lblTopCol8.SkipForeColorOverride = False
        lblTopCol8.TabIndex = 73
        lblTopCol8.Text = UiText.Values.TopCol8Text
        '
        'lblTopCol4
        '
        lblTopCol4.AutoSize = True
        lblTopCol4.BackColor = System.Drawing.SystemColors.Control
        lblTopCol4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopCol4.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopCol4.ForeColor = System.Drawing.SystemColors.ControlText
        lblTopCol4.Location = New System.Drawing.Point(357, 79)
        lblTopCol4.Name = UiText.Values.TopCol4Name
        lblTopCol4.Size = New System.Drawing.Size(60, 14)
        lblTopCol4.SkipBackColorOverride = False
        lblTopCol4.SkipFontOverride = True
        lblTopCol4.SkipForeColorOverride = False
        lblTopCol4.TabIndex = 74
        lblTopCol4.Text = UiText.Values.Col4Text
        '
        'lblTopCol11
        '
        lblTopCol11.AutoSize = True
        lblTopCol11.BackColor = System.Drawing.SystemColors.Control
        lblTopCol11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopCol11.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopCol11.ForeColor = System.Drawing.SystemColors.ControlText
        lblTopCol11.Location = New System.Drawing.Point(1203, 79)
        lblTopCol11.Name = UiText.Values.TopCol11Name
        lblTopCol11.Size = New System.Drawing.Size(55, 14)
        lblTopCol11.SkipBackColorOverride = False
        lblTopCol11.SkipFontOverride = True
        lblTopCol11.SkipForeColorOverride = False
        lblTopCol11.TabIndex = 69
        lblTopCol11.Text = UiText.Values.Col11Text
        '
        'lblTopCol3
        '
        lblTopCol3.AutoSize = True
        lblTopCol3.BackColor = System.Drawing.SystemColors.Control
        lblTopCol3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopCol3.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopCol3.ForeColor = System.Drawing.SystemColors.ControlText
        lblTopCol3.Location = New System.Drawing.Point(276, 79)
        lblTopCol3.Name = UiText.Values.TopCol3Name
        lblTopCol3.Size = New System.Drawing.Size(61, 14)
        lblTopCol3.SkipBackColorOverride = False
        lblTopCol3.SkipFontOverride = True
        lblTopCol3.SkipForeColorOverride = False
        lblTopCol3.TabIndex = 70
        lblTopCol3.Text = UiText.Values.Col3Text
        '
        'lblBottomCol3
        '
        lblBottomCol3.AutoSize = True
        lblBottomCol3.BackColor = System.Drawing.SystemColors.Control
        lblBottomCol3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomCol3.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomCol3.ForeColor = System.Drawing.SystemColors.ControlText
        lblBottomCol3.Location = New System.Drawing.Point(276, 210)
        lblBottomCol3.Name = UiText.Values.BottomCol3Name
        lblBottomCol3.Size = New System.Drawing.Size(61, 14)
        lblBottomCol3.SkipBackColorOverride = False
        lblBottomCol3.SkipFontOverride = True
        lblBottomCol3.SkipForeColorOverride = False
        lblBottomCol3.TabIndex = 69
        lblBottomCol3.Text = UiText.Values.Col3Text
        '
        'lblTopCol5
        '
        lblTopCol5.AutoSize = True
        lblTopCol5.BackColor = System.Drawing.SystemColors.Control
        lblTopCol5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopCol5.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopCol5.ForeColor = System.Drawing.SystemColors.ControlText
        lblTopCol5.Location = New System.Drawing.Point(488, 78)
        lblTopCol5.Name = UiText.Values.TopCol5Name
        lblTopCol5.Size = New System.Drawing.Size(91, 14)
        lblTopCol5.SkipBackColorOverride = False
        lblTopCol5.SkipFontOverride = True
        lblTopCol5.SkipForeColorOverride = False
        lblTopCol5.TabIndex = 75
        lblTopCol5.Text = UiText.Values.Col5Text
        '
        'lblTopCol6
        '
        lblTopCol6.AutoSize = True
        lblTopCol6.BackColor = System.Drawing.SystemColors.Control
        lblTopCol6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopCol6.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopCol6.ForeColor = System.Drawing.SystemColors.ControlText
        lblTopCol6.Location = New System.Drawing.Point(645, 77)
        lblTopCol6.Name = UiText.Values.TopCol6Name
        lblTopCol6.Size = New System.Drawing.Size(79, 14)
        lblTopCol6.SkipBackColorOverride = False
        lblTopCol6.SkipFontOverride = True
        lblTopCol6.SkipForeColorOverride = False
        lblTopCol6.TabIndex = 76
        lblTopCol6.Text = UiText.Values.Col6Text
        '
        'lblTopExtra1
        '
        lblTopExtra1.AutoSize = True
        lblTopExtra1.BackColor = System.Drawing.SystemColors.Control
        lblTopExtra1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopExtra1.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopExtra1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblTopExtra1.Location = New System.Drawing.Point(890, 38)
        lblTopExtra1.Name = UiText.Values.TopExtra1Name
        lblTopExtra1.Size = New System.Drawing.Size(19, 14)
        lblTopExtra1.SkipBackColorOverride = False
        lblTopExtra1.SkipFontOverride = True
        lblTopExtra1.SkipForeColorOverride = False
        lblTopExtra1.TabIndex = 70
        lblTopExtra1.Text = UiText.Values.TopExtra1Text
        '
        'lblTopCol10
        '
        lblTopCol10.AutoSize = True
        lblTopCol10.BackColor = System.Drawing.SystemColors.Control
        lblTopCol10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopCol10.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopCol10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblTopCol10.Location = New System.Drawing.Point(1108, 80)
        lblTopCol10.Name = UiText.Values.TopCol10Name
        lblTopCol10.Size = New System.Drawing.Size(53, 14)
        lblTopCol10.SkipBackColorOverride = False
        lblTopCol10.SkipFontOverride = True
        lblTopCol10.SkipForeColorOverride = False
        lblTopCol10.TabIndex = 80
        lblTopCol10.Text = UiText.Values.Col10Text
        '
        'lblTopCol9
        '
        lblTopCol9.AutoSize = True
        lblTopCol9.BackColor = System.Drawing.SystemColors.Control
        lblTopCol9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopCol9.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopCol9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblTopCol9.Location = New System.Drawing.Point(1022, 80)
        lblTopCol9.Name = UiText.Values.TopCol9Name
        lblTopCol9.Size = New System.Drawing.Size(73, 14)
        lblTopCol9.SkipBackColorOverride = False
        lblTopCol9.SkipFontOverride = True
        lblTopCol9.SkipForeColorOverride = False
        lblTopCol9.TabIndex = 79
        lblTopCol9.Text = UiText.Values.Col9Text
        '
        'lblTopValue1
        '
        lblTopValue1.AutoSize = True
        lblTopValue1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopValue1.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopValue1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblTopValue1.Location = New System.Drawing.Point(432, 65)
        lblTopValue1.Name = UiText.Values.TopValue1Name
        lblTopValue1.Size = New System.Drawing.Size(0, 14)
        lblTopValue1.SkipBackColorOverride = False
        lblTopValue1.SkipFontOverride = False
        lblTopValue1.SkipForeColorOverride = False
        lblTopValue1.TabIndex = 83
        '
        'lblTopValue2
        '
        lblTopValue2.AutoSize = True
        lblTopValue2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopValue2.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopValue2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblTopValue2.Location = New System.Drawing.Point(591, 54)
        lblTopValue2.Name = UiText.Values.TopValue2Name
        lblTopValue2.Size = New System.Drawing.Size(0, 14)
        lblTopValue2.SkipBackColorOverride = False
        lblTopValue2.SkipFontOverride = False
        lblTopValue2.SkipForeColorOverride = False
        lblTopValue2.TabIndex = 84
        '
        'lblBottomValue2
        '
        lblBottomValue2.AutoSize = True
        lblBottomValue2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomValue2.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomValue2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblBottomValue2.Location = New System.Drawing.Point(587, 181)
        lblBottomValue2.Name = UiText.Values.BottomValue2Name
        lblBottomValue2.Size = New System.Drawing.Size(0, 14)
        lblBottomValue2.SkipBackColorOverride = False
        lblBottomValue2.SkipFontOverride = False
        lblBottomValue2.SkipForeColorOverride = False
        lblBottomValue2.TabIndex = 94
        '
        'lblBottomValue1
        '
        lblBottomValue1.AutoSize = True
        lblBottomValue1.BackColor = System.Drawing.SystemColors.Control
        lblBottomValue1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomValue1.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomValue1.ForeColor = System.Drawing.SystemColors.ControlText
        lblBottomValue1.Location = New System.Drawing.Point(432, 181)
        lblBottomValue1.Name = UiText.Values.BottomValue1Name
        lblBottomValue1.Size = New System.Drawing.Size(0, 14)
        lblBottomValue1.SkipBackColorOverride = False
        lblBottomValue1.SkipFontOverride = False
        lblBottomValue1.SkipForeColorOverride = False
        lblBottomValue1.TabIndex = 93
        '
        'lblBottomCol10
        '
        lblBottomCol10.AutoSize = True
        lblBottomCol10.BackColor = System.Drawing.SystemColors.Control
        lblBottomCol10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomCol10.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomCol10.ForeColor = System.Drawing.SystemColors.ControlText
        lblBottomCol10.Location = New System.Drawing.Point(1120, 209)
        lblBottomCol10.Name = UiText.Values.BottomCol10Name
        lblBottomCol10.Size = New System.Drawing.Size(53, 14)
        lblBottomCol10.SkipBackColorOverride = False
        lblBottomCol10.SkipFontOverride = True
        lblBottomCol10.SkipForeColorOverride = False
        lblBottomCol10.TabIndex = 92
        lblBottomCol10.Text = UiText.Values.Col10Text
        '
        'lblBottomCol9
        '
        lblBottomCol9.AutoSize = True
        lblBottomCol9.BackColor = System.Drawing.SystemColors.Control
        lblBottomCol9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomCol9.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomCol9.ForeColor = System.Drawing.SystemColors.ControlText
        lblBottomCol9.Location = New System.Drawing.Point(1022, 210)
        lblBottomCol9.Name = UiText.Values.BottomCol9Name
        lblBottomCol9.Size = New System.Drawing.Size(73, 14)
        lblBottomCol9.SkipBackColorOverride = False
        lblBottomCol9.SkipFontOverride = True
        lblBottomCol9.SkipForeColorOverride = False
        lblBottomCol9.TabIndex = 91
        lblBottomCol9.Text = UiText.Values.Col9Text
        '
        'lblBottomExtra1
        '
        lblBottomExtra1.AutoSize = True
        lblBottomExtra1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomExtra1.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomExtra1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblBottomExtra1.Location = New System.Drawing.Point(890, 167)
        lblBottomExtra1.Name = UiText.Values.BottomExtra1Name
        lblBottomExtra1.Size = New System.Drawing.Size(37, 14)
        lblBottomExtra1.SkipBackColorOverride = False
        lblBottomExtra1.SkipFontOverride = True
        lblBottomExtra1.SkipForeColorOverride = False
        lblBottomExtra1.TabIndex = 86
        lblBottomExtra1.Text = UiText.Values.BottomExtra1Text
        '
        'lblBottomCol6
        '
        lblBottomCol6.AutoSize = True
        lblBottomCol6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomCol6.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomCol6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblBottomCol6.Location = New System.Drawing.Point(645, 206)
        lblBottomCol6.Name = UiText.Values.BottomCol6Name
        lblBottomCol6.Size = New System.Drawing.Size(79, 14)
        lblBottomCol6.SkipBackColorOverride = False
        lblBottomCol6.SkipFontOverride = True
        lblBottomCol6.SkipForeColorOverride = False
        lblBottomCol6.TabIndex = 90
        lblBottomCol6.Text = UiText.Values.Col6Text
        '
        'lblBottomCol5
        '
        lblBottomCol5.AutoSize = True
        lblBottomCol5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomCol5.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomCol5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblBottomCol5.Location = New System.Drawing.Point(488, 207)
        lblBottomCol5.Name = UiText.Values.BottomCol5Name
        lblBottomCol5.Size = New System.Drawing.Size(91, 14)
        lblBottomCol5.SkipBackColorOverride = False
        lblBottomCol5.SkipFontOverride = True
        lblBottomCol5.SkipForeColorOverride = False
        lblBottomCol5.TabIndex = 89
        lblBottomCol5.Text = UiText.Values.Col5Text
        '
        'lblBottomCol11
        '
        lblBottomCol11.AutoSize = True
        lblBottomCol11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomCol11.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomCol11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblBottomCol11.Location = New System.Drawing.Point(1203, 208)
        lblBottomCol11.Name = UiText.Values.BottomCol11Name
        lblBottomCol11.Size = New System.Drawing.Size(55, 14)
        lblBottomCol11.SkipBackColorOverride = False
        lblBottomCol11.SkipFontOverride = True
        lblBottomCol11.SkipForeColorOverride = False
        lblBottomCol11.TabIndex = 85
        lblBottomCol11.Text = UiText.Values.Col11Text
        '
        'lblBottomCol8
        '
        lblBottomCol8.AutoSize = True
        lblBottomCol8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomCol8.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomCol8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblBottomCol8.Location = New System.Drawing.Point(793, 193)
        lblBottomCol8.Name = UiText.Values.BottomCol8Name
        lblBottomCol8.Size = New System.Drawing.Size(42, 14)
        lblBottomCol8.SkipBackColorOverride = False
        lblBottomCol8.SkipFontOverride = True
        lblBottomCol8.SkipForeColorOverride = False
        lblBottomCol8.TabIndex = 88
        lblBottomCol8.Text = UiText.Values.BottomCol8Text
        '
        'lblBottomCol7
        '
        lblBottomCol7.AutoSize = True
        lblBottomCol7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomCol7.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomCol7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblBottomCol7.Location = New System.Drawing.Point(732, 208)
        lblBottomCol7.Name = UiText.Values.BottomCol7Name
        lblBottomCol7.Size = New System.Drawing.Size(48, 14)
        lblBottomCol7.SkipBackColorOverride = False
        lblBottomCol7.SkipFontOverride = True
        lblBottomCol7.SkipForeColorOverride = False
        lblBottomCol7.TabIndex = 87
        lblBottomCol7.Text = UiText.Values.Col7Text
        '
        'lblTopExtra2
        '
        lblTopExtra2.AutoSize = True
        lblTopExtra2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopExtra2.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopExtra2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblTopExtra2.Location = New System.Drawing.Point(939, 38)
        lblTopExtra2.Name = UiText.Values.TopExtra2Name
        lblTopExtra2.Size = New System.Drawing.Size(19, 14)
        lblTopExtra2.SkipBackColorOverride = False
        lblTopExtra2.SkipFontOverride = True
        lblTopExtra2.SkipForeColorOverride = False
        lblTopExtra2.TabIndex = 95
        lblTopExtra2.Text = UiText.Values.TopExtraText
        '
        'lblTopExtra3
        '
        lblTopExtra3.AutoSize = True
        lblTopExtra3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblTopExtra3.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblTopExtra3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblTopExtra3.Location = New System.Drawing.Point(981, 38)
        lblTopExtra3.Name = UiText.Values.TopExtra3Name
        lblTopExtra3.Size = New System.Drawing.Size(19, 14)
        lblTopExtra3.SkipBackColorOverride = False
        lblTopExtra3.SkipFontOverride = True
        lblTopExtra3.SkipForeColorOverride = False
        lblTopExtra3.TabIndex = 96
        lblTopExtra3.Text = UiText.Values.TopExtraText
        '
        'lblBottomExtra2
        '
        lblBottomExtra2.AutoSize = True
        lblBottomExtra2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomExtra2.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomExtra2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblBottomExtra2.Location = New System.Drawing.Point(939, 162)
        lblBottomExtra2.Name = UiText.Values.BottomExtra2Name
        lblBottomExtra2.Size = New System.Drawing.Size(36, 14)
        lblBottomExtra2.SkipBackColorOverride = False
        lblBottomExtra2.SkipFontOverride = True
        lblBottomExtra2.SkipForeColorOverride = False
        lblBottomExtra2.TabIndex = 97
        lblBottomExtra2.Text = UiText.Values.BottomExtra2Text
        '
        'lblBottomExtra3
        '
        lblBottomExtra3.AutoSize = True
        lblBottomExtra3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBottomExtra3.Font = New System.Drawing.Font(UiText.Values.FontName, 8.25!)
        lblBottomExtra3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        lblBottomExtra3.Location = New System.Drawing.Point(981, 162)
        lblBottomExtra3.Name = UiText.Values.BottomExtra3Name
        lblBottomExtra3.Size = New System.Drawing.Size(37, 14)
        lblBottomExtra3.SkipBackColorOverride = False
        lblBottomExtra3.SkipFontOverride = True
        lblBottomExtra3.SkipForeColorOverride = False
        lblBottomExtra3.TabIndex = 98
        lblBottomExtra3.Text = UiText.Values.BottomExtra3Text
        '
        'frmUserDeposit
        '
        Me.AcceptButton = btnAccept
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1289, 473)
        Me.Controls.Add(lblBottomExtra3)
        Me.Controls.Add(lblBottomExtra2)
        Me.Controls.Add(lblTopExtra3)
        Me.Controls.Add(lblTopExtra2)
        Me.Controls.Add(lblBottomValue2)
        Me.Controls.Add(lblBottomValue1)
        Me.Controls.Add(lblBottomCol10)
        Me.Controls.Add(lblBottomCol9)
        Me.Controls.Add(lblBottomExtra1)
        Me.Controls.Add(lblBottomCol6)
        Me.Controls.Add(lblBottomCol5)
        Me.Controls.Add(lblBottomCol11)
        Me.Controls.Add(lblBottomCol8)
        Me.Controls.Add(lblBottomCol7)
        Me.Controls.Add(lblTopValue2)
        Me.Controls.Add(lblTopValue1)
        Me.Controls.Add(lblTopCol10)
        Me.Controls.Add(lblTopCol9)
        Me.Controls.Add(lblTopExtra1)
        Me.Controls.Add(lblTopCol6)
        Me.Controls.Add(lblTopCol5)
        Me.Controls.Add(lblBottomCol3)
        Me.Controls.Add(lblTopCol3)
        Me.Controls.Add(lblTopCol11)
        Me.Controls.Add(lblTopCol4)
        Me.Controls.Add(lblTopCol8)
        Me.Controls.Add(lblTopCol7)
        Me.Controls.Add(lblTopCol2)
        Me.Controls.Add(lblTopCol1)
        Me.Controls.Add(lblBottomCol4)
        Me.Controls.Add(lblBottomCol2)
        Me.Controls.Add(lblBottomCol1)
        Me.Controls.Add(lstHidden)
        Me.Controls.Add(lblCaption)
        Me.Controls.Add(ctlBackOffice)
        Me.Controls.Add(txtHidden)
        Me.Controls.Add(lblBackOffice)
        Me.Controls.Add(btnAccept)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(lblSection)
        Me.Controls.Add(cmbFirst)
        Me.Controls.Add(cmbSecond)
        Me.Controls.Add(lblFirst)
        Me.Controls.Add(lblSecond)
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = UiText.Values.FormText
        Me.Name = UiText.Values.FormName
        Me.Text = UiText.Values.FormText
        Me.Controls.SetChildIndex(lblSecond, 0)
        Me.Controls.SetChildIndex(lblFirst, 0)
        Me.Controls.SetChildIndex(cmbSecond, 0)
        Me.Controls.SetChildIndex(cmbFirst, 0)
        Me.Controls.SetChildIndex(lblSection, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(btnAccept, 0)
        Me.Controls.SetChildIndex(lblBackOffice, 0)
        Me.Controls.SetChildIndex(txtHidden, 0)
        Me.Controls.SetChildIndex(ctlBackOffice, 0)
        Me.Controls.SetChildIndex(lblCaption, 0)
        Me.Controls.SetChildIndex(lstHidden, 0)
        Me.Controls.SetChildIndex(lblBottomCol1, 0)
        Me.Controls.SetChildIndex(lblBottomCol2, 0)
        Me.Controls.SetChildIndex(lblBottomCol4, 0)
        Me.Controls.SetChildIndex(lblTopCol1, 0)
        Me.Controls.SetChildIndex(lblTopCol2, 0)
        Me.Controls.SetChildIndex(lblTopCol7, 0)
        Me.Controls.SetChildIndex(lblTopCol8, 0)
        Me.Controls.SetChildIndex(lblTopCol4, 0)
        Me.Controls.SetChildIndex(lblTopCol11, 0)
        Me.Controls.SetChildIndex(lblTopCol3, 0)
        Me.Controls.SetChildIndex(lblBottomCol3, 0)
        Me.Controls.SetChildIndex(lblTopCol5, 0)
        Me.Controls.SetChildIndex(lblTopCol6, 0)
        Me.Controls.SetChildIndex(lblTopExtra1, 0)
        Me.Controls.SetChildIndex(lblTopCol9, 0)
        Me.Controls.SetChildIndex(lblTopCol10, 0)
        Me.Controls.SetChildIndex(lblTopValue1, 0)
        Me.Controls.SetChildIndex(lblTopValue2, 0)
        Me.Controls.SetChildIndex(lblBottomCol7, 0)
        Me.Controls.SetChildIndex(lblBottomCol8, 0)
        Me.Controls.SetChildIndex(lblBottomCol11, 0)
        Me.Controls.SetChildIndex(lblBottomCol5, 0)
        Me.Controls.SetChildIndex(lblBottomCol6, 0)
        Me.Controls.SetChildIndex(lblBottomExtra1, 0)
        Me.Controls.SetChildIndex(lblBottomCol9, 0)
        Me.Controls.SetChildIndex(lblBottomCol10, 0)
        Me.Controls.SetChildIndex(lblBottomValue1, 0)
        Me.Controls.SetChildIndex(lblBottomValue2, 0)
        Me.Controls.SetChildIndex(lblTopExtra2, 0)
        Me.Controls.SetChildIndex(lblTopExtra3, 0)
        Me.Controls.SetChildIndex(lblBottomExtra2, 0)
        Me.Controls.SetChildIndex(lblBottomExtra3, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class

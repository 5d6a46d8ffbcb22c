' Builds the contract form's layout. The left side holds a list over a splitter and a bottom panel
' with search, audit and expiry inputs and three buttons. The right side fills the remaining width
' with a tab control whose one scrollable page holds label and textbox rows, many of them hidden.
' InitializeComponent creates every control first and suspends each container's layout. It then
' sets properties, adds each child to its parent and resumes layout in that order, so a docking
' change belongs inside that window. The closing SetChildIndex calls put pnlRef at index 0 and
' pnlContract at index 1. Docking runs from the highest index, so pnlContract takes its 245-pixel
' left strip before pnlRef fills the rest.
Imports GUI

Partial Public Class frmContract
    Inherits GUI.cmpForm


#Region "Windows Form Designer generated code "
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabControl = New GUI.cmpTabControl(components)
        Me.TabPage = New GUI.cmpTabPage(components)
        Me.txtAuthHVAC = New GUI.cmpTextbox(components)
        Me.txtChkHVACDescriptor = New GUI.cmpTextbox(components)
        Me.txtCapCity = New GUI.cmpTextbox(components)
        Me.txtCapProof = New GUI.cmpTextbox(components)
        Me.txtCapState = New GUI.cmpTextbox(components)
        Me.txtCapMarketValue = New GUI.cmpTextbox(components)
        Me.txtCapLOC = New GUI.cmpTextbox(components)
        Me.txtCapModifiedUser = New GUI.cmpTextbox(components)
        Me.txtCapClientNumber2 = New GUI.cmpTextbox(components)
        Me.txtCapClientNumber = New GUI.cmpLabel(components)
        Me.chkCapMultipleCert = New GUI.cmpCheckbox(components)
        Me.chkMergerLien = New GUI.cmpCheckbox(components)
        Me.chkUCC = New GUI.cmpCheckbox(components)
        Me.chkFreeAndClear = New GUI.cmpCheckbox(components)
        Me.txtCapRecDate = New GUI.cmpTextbox(components)
        Me.txtCapEffDate = New GUI.cmpTextbox(components)
        Me.txtCapCurrentDate = New GUI.cmpTextbox(components)
        Me.txtCapModifiedDate = New GUI.cmpTextbox(components)
        Me.txtCapExpDate = New GUI.cmpTextbox(components)
        Me.txtCapAssignmentDate = New GUI.cmpTextbox(components)
        Me.txtCapPrnInv = New GUI.cmpTextbox(components)
        Me.txtCapUpdatePurchasedDate = New GUI.cmpTextbox(components)
        Me.txtCapRelSatDate = New GUI.cmpTextbox(components)
        Me.txtCapOrigDate = New GUI.cmpTextbox(components)
        Me.rctClientAddress = New GUI.cmpTextbox(components)
        Me.rctClientAddressNotice2 = New GUI.cmpTextbox(components)
        Me.rctClientAddressNotice = New GUI.cmpTextbox(components)
        Me.rctTitleCo = New GUI.cmpTextbox(components)
        Me.rctCreditor = New GUI.cmpTextbox(components)
        Me.rctEstate = New GUI.cmpTextbox(components)
        Me.rctEstate2 = New GUI.cmpTextbox(components)
        Me.rctBenefName = New GUI.cmpTextbox(components)
        Me.rctBenefAddress = New GUI.cmpTextbox(components)
        Me.rctClient = New GUI.cmpTextbox(components)
        Me.rctBenef = New GUI.cmpTextbox(components)
        Me.txtCapIntRate = New GUI.cmpTextbox(components)
        Me.txtCapLien = New GUI.cmpTextbox(components)
        Me.txtCapDescPropInsured = New GUI.cmpTextbox(components)
        Me.txtCapLegal = New GUI.cmpTextbox(components)
        Me.txtCapType = New GUI.cmpTextbox(components)
        Me.txtCapAddress = New GUI.cmpTextbox(components)
        Me.txtCapComments = New GUI.cmpTextbox(components)
        Me.txtCapPayment = New GUI.cmpTextbox(components)
        Me.txtCapDiary = New GUI.cmpTextbox(components)
        Me.txtCapUpdateInsuredDate = New GUI.cmpTextbox(components)
        Me.rctNameInCare = New GUI.cmpTextbox(components)
        Me.txtCapZip = New GUI.cmpTextbox(components)
        Me.txtCapState2 = New GUI.cmpTextbox(components)
        Me.txtCapCounty2 = New GUI.cmpTextbox(components)
        Me.txtCapName = New GUI.cmpTextbox(components)
        Me.txtCapEmail = New GUI.cmpTextbox(components)
        Me.txtCapFax = New GUI.cmpTextbox(components)
        Me.txtCapDaytimePhone = New GUI.cmpTextbox(components)
        Me.txtCapExt = New GUI.cmpTextbox(components)
        Me.txtCapLoanType2 = New GUI.cmpTextbox(components)
        Me.rctAttorneyInfo = New GUI.cmpTextbox(components)
        Me.txtHidden1 = New GUI.cmpTextbox(components)
        Me.txtHidden2 = New GUI.cmpTextbox(components)
        Me.txtHidden3 = New GUI.cmpTextbox(components)
        Me.txtCapWhereFile = New GUI.cmpLabel(components)
        Me.txtCapAddress2 = New GUI.cmpLabel(components)
        Me.txtCapComments2 = New GUI.cmpLabel(components)
        Me.txtCapPayment2 = New GUI.cmpLabel(components)
        Me.txtCapDiary2 = New GUI.cmpLabel(components)
        Me.lblCapComments = New GUI.cmpLabel(components)
        Me.lblCapPayment = New GUI.cmpLabel(components)
        Me.lblCapDiary = New GUI.cmpLabel(components)
        Me.lblCapUpdateInsuredDate = New GUI.cmpLabel(components)
        Me.txtCapEffDate2 = New GUI.cmpLabel(components)
        Me.txtCapCurrentDate2 = New GUI.cmpLabel(components)
        Me.txtCapModifiedDate2 = New GUI.cmpLabel(components)
        Me.txtCapExpDate2 = New GUI.cmpLabel(components)
        Me.txtCapAssignmentDate2 = New GUI.cmpLabel(components)
        Me.txtCapPrnInv2 = New GUI.cmpLabel(components)
        Me.txtCapUpdatePurchasedDate2 = New GUI.cmpLabel(components)
        Me.txtCapRelSatDate2 = New GUI.cmpLabel(components)
        Me.txtCapOrigDate2 = New GUI.cmpLabel(components)
        Me.rctClientAddress2 = New GUI.cmpLabel(components)
        Me.rctClientAddressNotice22 = New GUI.cmpLabel(components)
        Me.lblClientAddressNotice2 = New GUI.cmpLabel(components)
        Me.rctTitleCo2 = New GUI.cmpLabel(components)
        Me.rctCreditor2 = New GUI.cmpLabel(components)
        Me.lblEstate2 = New GUI.cmpLabel(components)
        Me.rctEstate3 = New GUI.cmpLabel(components)
        Me.rctBenefName2 = New GUI.cmpLabel(components)
        Me.rctBenefAddress2 = New GUI.cmpLabel(components)
        Me.rctClient2 = New GUI.cmpLabel(components)
        Me.rctBenef2 = New GUI.cmpLabel(components)
        Me.txtCapDescPropInsured2 = New GUI.cmpLabel(components)
        Me.txtCapMarketValue2 = New GUI.cmpLabel(components)
        Me.txtCapLOC2 = New GUI.cmpLabel(components)
        Me.txtCapModifiedUser2 = New GUI.cmpLabel(components)
        Me.txtCapCity2 = New GUI.cmpLabel(components)
        Me.txtCapProof2 = New GUI.cmpLabel(components)
        Me.lblCapState2 = New GUI.cmpLabel(components)
        Me.rctAttorneyInfo2 = New GUI.cmpLabel(components)
        Me.txtAuthHVAC2 = New GUI.cmpLabel(components)
        Me.txtChkHVACDescriptor2 = New GUI.cmpLabel(components)
        Me.lblCapState3 = New GUI.cmpLabel(components)
        Me.lblCapProof3 = New GUI.cmpLabel(components)
        Me.txtCapWhereFile2 = New GUI.cmpLabel(components)
        Me.txtCapDaytimePhone2 = New GUI.cmpLabel(components)
        Me.txtCapCounty = New GUI.cmpLabel(components)
        Me.txtExtra1 = New GUI.cmpTextbox(components)
        Me.txtExtra2 = New GUI.cmpTextbox(components)
        Me.txtExtra3 = New GUI.cmpTextbox(components)
        Me.txtExtra4 = New GUI.cmpTextbox(components)
        Me.txtHidden4 = New GUI.cmpTextbox(components)
        Me.txtHidden5 = New GUI.cmpTextbox(components)
        Me.txtHidden6 = New GUI.cmpTextbox(components)
        Me.txtHidden7 = New GUI.cmpTextbox(components)
        Me.txtHidden8 = New GUI.cmpTextbox(components)
        Me.txtHidden9 = New GUI.cmpTextbox(components)
        Me.txtHidden10 = New GUI.cmpTextbox(components)
        Me.pnlContract = New GUI.cmpPanel(components)
        Me.lvReceivables = New System.Windows.Forms.ListView
        Me.spltPanel = New System.Windows.Forms.Splitter
        Me.pnlAdvanced = New GUI.cmpPanel(components)
        Me.txtCapProof3 = New GUI.cmpTextbox(components)
        Me.txtCapCity3 = New GUI.cmpTextbox(components)
        Me.lblAuditOnCreate = New GUI.cmpLabel(components)
        Me.lblSearchString = New GUI.cmpLabel(components)
        Me.ctrlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.cmdOK = New GUI.cmpButton(components)
        Me.cmdCancel = New GUI.cmpButton(components)
        Me.lblDate = New GUI.cmpLabel(components)
        Me.cmdLinkedContracts = New GUI.cmpButton(components)
        Me.txtSearchString = New GUI.AutoCompleteTextBox
        Me.AuditOnCreate = New GUI.cmpTextbox(components)
        Me.Label7 = New GUI.cmpLabel(components)
        Me.pnlRef = New GUI.cmpPanel(components)
        Me.tabControl.SuspendLayout()
        Me.TabPage.SuspendLayout()
        Me.pnlContract.SuspendLayout()
        Me.pnlAdvanced.SuspendLayout()
        Me.pnlRef.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabControl
        '
        Me.tabControl.Active = True
        Me.tabControl.Controls.Add(Me.TabPage)
        Me.tabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabControl.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.tabControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabControl.HotTrack = True
        Me.tabControl.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabControl.Location = New System.Drawing.Point(0, 0)
        Me.tabControl.Name = a.l.퍺()
        Me.tabControl.SelectedIndex = 0
        Me.tabControl.Size = New System.Drawing.Size(907, 399)
        Me.tabControl.TabIndex = 6
        Me.tabControl.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'TabPage
        '
        Me.TabPage.AutoScroll = True
        Me.TabPage.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage.Controls.Add(Me.txtAuthHVAC)
        Me.TabPage.Controls.Add(Me.txtChkHVACDescriptor)
        Me.TabPage.Controls.Add(Me.txtCapCity)
        Me.TabPage.Controls.Add(Me.txtCapProof)
        Me.TabPage.Controls.Add(Me.txtCapState)
        Me.TabPage.Controls.Add(Me.txtCapMarketValue)
        Me.TabPage.Controls.Add(Me.txtCapLOC)
        Me.TabPage.Controls.Add(Me.txtCapModifiedUser)
        Me.TabPage.Controls.Add(Me.txtCapClientNumber2)
        Me.TabPage.Controls.Add(Me.txtCapClientNumber)
        Me.TabPage.Controls.Add(Me.chkCapMultipleCert)
        Me.TabPage.Controls.Add(Me.chkMergerLien)
        Me.TabPage.Controls.Add(Me.chkUCC)
        Me.TabPage.Controls.Add(Me.chkFreeAndClear)
        Me.TabPage.Controls.Add(Me.txtCapRecDate)
        Me.TabPage.Controls.Add(Me.txtCapEffDate)
        Me.TabPage.Controls.Add(Me.txtCapCurrentDate)
        Me.TabPage.Controls.Add(Me.txtCapModifiedDate)
        Me.TabPage.Controls.Add(Me.txtCapExpDate)
        Me.TabPage.Controls.Add(Me.txtCapAssignmentDate)
        Me.TabPage.Controls.Add(Me.txtCapPrnInv)
        Me.TabPage.Controls.Add(Me.txtCapUpdatePurchasedDate)
        Me.TabPage.Controls.Add(Me.txtCapRelSatDate)
        Me.TabPage.Controls.Add(Me.txtCapOrigDate)
        Me.TabPage.Controls.Add(Me.rctClientAddress)
        Me.TabPage.Controls.Add(Me.rctClientAddressNotice2)
        Me.TabPage.Controls.Add(Me.rctClientAddressNotice)
        Me.TabPage.Controls.Add(Me.rctTitleCo)
        Me.TabPage.Controls.Add(Me.rctCreditor)
        Me.TabPage.Controls.Add(Me.rctEstate)
        Me.TabPage.Controls.Add(Me.rctEstate2)
        Me.TabPage.Controls.Add(Me.rctBenefName)
        Me.TabPage.Controls.Add(Me.rctBenefAddress)
        Me.TabPage.Controls.Add(Me.rctClient)
        Me.TabPage.Controls.Add(Me.rctBenef)
        Me.TabPage.Controls.Add(Me.txtCapIntRate)
        Me.TabPage.Controls.Add(Me.txtCapLien)
        Me.TabPage.Controls.Add(Me.txtCapDescPropInsured)
        Me.TabPage.Controls.Add(Me.txtCapLegal)
        Me.TabPage.Controls.Add(Me.txtCapType)
        Me.TabPage.Controls.Add(Me.txtCapAddress)
        Me.TabPage.Controls.Add(Me.txtCapComments)
        Me.TabPage.Controls.Add(Me.txtCapPayment)
        Me.TabPage.Controls.Add(Me.txtCapDiary)
        Me.TabPage.Controls.Add(Me.txtCapUpdateInsuredDate)
        Me.TabPage.Controls.Add(Me.rctNameInCare)
        Me.TabPage.Controls.Add(Me.txtCapZip)
        Me.TabPage.Controls.Add(Me.txtCapState2)
        Me.TabPage.Controls.Add(Me.txtCapCounty2)
        Me.TabPage.Controls.Add(Me.txtCapName)
        Me.TabPage.Controls.Add(Me.txtCapEmail)
        Me.TabPage.Controls.Add(Me.txtCapFax)
        Me.TabPage.Controls.Add(Me.txtCapDaytimePhone)
        Me.TabPage.Controls.Add(Me.txtCapExt)
        Me.TabPage.Controls.Add(Me.txtCapLoanType2)
        Me.TabPage.Controls.Add(Me.rctAttorneyInfo)
        Me.TabPage.Controls.Add(Me.txtHidden1)
        Me.TabPage.Controls.Add(Me.txtHidden2)
        Me.TabPage.Controls.Add(Me.txtHidden3)
        Me.TabPage.Controls.Add(Me.txtCapWhereFile)
        Me.TabPage.Controls.Add(Me.txtCapAddress2)
        Me.TabPage.Controls.Add(Me.txtCapComments2)
        Me.TabPage.Controls.Add(Me.txtCapPayment2)
        Me.TabPage.Controls.Add(Me.txtCapDiary2)
        Me.TabPage.Controls.Add(Me.lblCapComments)
        Me.TabPage.Controls.Add(Me.lblCapPayment)
        Me.TabPage.Controls.Add(Me.lblCapDiary)
        Me.TabPage.Controls.Add(Me.lblCapUpdateInsuredDate)
        Me.TabPage.Controls.Add(Me.txtCapEffDate2)
        Me.TabPage.Controls.Add(Me.txtCapCurrentDate2)
        Me.TabPage.Controls.Add(Me.txtCapModifiedDate2)
        Me.TabPage.Controls.Add(Me.txtCapExpDate2)
        Me.TabPage.Controls.Add(Me.txtCapAssignmentDate2)
        Me.TabPage.Controls.Add(Me.txtCapPrnInv2)
        Me.TabPage.Controls.Add(Me.txtCapUpdatePurchasedDate2)
        Me.TabPage.Controls.Add(Me.txtCapRelSatDate2)
        Me.TabPage.Controls.Add(Me.txtCapOrigDate2)
        Me.TabPage.Controls.Add(Me.rctClientAddress2)
        Me.TabPage.Controls.Add(Me.rctClientAddressNotice22)
        Me.TabPage.Controls.Add(Me.lblClientAddressNotice2)
        Me.TabPage.Controls.Add(Me.rctTitleCo2)
        Me.TabPage.Controls.Add(Me.rctCreditor2)
        Me.TabPage.Controls.Add(Me.lblEstate2)
        Me.TabPage.Controls.Add(Me.rctEstate3)
        Me.TabPage.Controls.Add(Me.rctBenefName2)
        Me.TabPage.Controls.Add(Me.rctBenefAddress2)
        Me.TabPage.Controls.Add(Me.rctClient2)
        Me.TabPage.Controls.Add(Me.rctBenef2)
        Me.TabPage.Controls.Add(Me.txtCapDescPropInsured2)
        Me.TabPage.Controls.Add(Me.txtCapMarketValue2)
        Me.TabPage.Controls.Add(Me.txtCapLOC2)
        Me.TabPage.Controls.Add(Me.txtCapModifiedUser2)
        Me.TabPage.Controls.Add(Me.txtCapCity2)
        Me.TabPage.Controls.Add(Me.txtCapProof2)
        Me.TabPage.Controls.Add(Me.lblCapState2)
        Me.TabPage.Controls.Add(Me.rctAttorneyInfo2)
        Me.TabPage.Controls.Add(Me.txtAuthHVAC2)
        Me.TabPage.Controls.Add(Me.txtChkHVACDescriptor2)
        Me.TabPage.Controls.Add(Me.lblCapState3)
        Me.TabPage.Controls.Add(Me.lblCapProof3)
        Me.TabPage.Controls.Add(Me.txtCapWhereFile2)
        Me.TabPage.Controls.Add(Me.txtCapDaytimePhone2)
        Me.TabPage.Controls.Add(Me.txtCapCounty)
        Me.TabPage.Controls.Add(Me.txtExtra1)
        Me.TabPage.Controls.Add(Me.txtExtra2)
        Me.TabPage.Controls.Add(Me.txtExtra3)
        Me.TabPage.Controls.Add(Me.txtExtra4)
        Me.TabPage.Controls.Add(Me.txtHidden4)
        Me.TabPage.Controls.Add(Me.txtHidden5)
        Me.TabPage.Controls.Add(Me.txtHidden6)
        Me.TabPage.Controls.Add(Me.txtHidden7)
        Me.TabPage.Controls.Add(Me.txtHidden8)
        Me.TabPage.Controls.Add(Me.txtHidden9)
        Me.TabPage.Controls.Add(Me.txtHidden10)
        Me.TabPage.Font = New System.Drawing.Font(a.l.펈(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabPage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPage.Location = New System.Drawing.Point(4, 30)
        Me.TabPage.MyText = a.l.퍩퍀()
        Me.TabPage.Name = a.l.퍩펄()
        Me.TabPage.ShowCloseButton = False
        Me.TabPage.Size = New System.Drawing.Size(899, 365)
        Me.TabPage.TabIndex = 0
        Me.TabPage.Text = a.l.퍩펐()
        '
        'txtAuthHVAC
        '
        Me.txtAuthHVAC.BackColor = System.Drawing.Color.White
        Me.txtAuthHVAC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAuthHVAC.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtAuthHVAC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAuthHVAC.Location = New System.Drawing.Point(157, 97)
        Me.txtAuthHVAC.Name = a.l.퍩펂()
        Me.txtAuthHVAC.Size = New System.Drawing.Size(125, 20)
        Me.txtAuthHVAC.TabIndex = 263
        '
        'txtChkHVACDescriptor
        '
        Me.txtChkHVACDescriptor.BackColor = System.Drawing.Color.White
        Me.txtChkHVACDescriptor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtChkHVACDescriptor.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtChkHVACDescriptor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtChkHVACDescriptor.Location = New System.Drawing.Point(456, 141)
        Me.txtChkHVACDescriptor.Name = a.l.퍩펍()
        Me.txtChkHVACDescriptor.Size = New System.Drawing.Size(125, 20)
        Me.txtChkHVACDescriptor.TabIndex = 262
        '
        'txtCapCity
        '
        Me.txtCapCity.BackColor = System.Drawing.Color.White
        Me.txtCapCity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapCity.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapCity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapCity.Location = New System.Drawing.Point(456, 186)
        Me.txtCapCity.Name = a.l.퍩퍮()
        Me.txtCapCity.Size = New System.Drawing.Size(125, 20)
        Me.txtCapCity.TabIndex = 261
        '
        'txtCapProof
        '
        Me.txtCapProof.BackColor = System.Drawing.Color.White
        Me.txtCapProof.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapProof.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapProof.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapProof.Location = New System.Drawing.Point(740, 31)
        Me.txtCapProof.Name = a.l.퍩퍳()
        Me.txtCapProof.Size = New System.Drawing.Size(125, 20)
        Me.txtCapProof.TabIndex = 260
        '
        'txtCapState
        '
        Me.txtCapState.BackColor = System.Drawing.Color.White
        Me.txtCapState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapState.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapState.Location = New System.Drawing.Point(740, 6)
        Me.txtCapState.Name = a.l.퍩팻()
        Me.txtCapState.Size = New System.Drawing.Size(125, 20)
        Me.txtCapState.TabIndex = 259
        '
        'txtCapMarketValue
        '
        Me.txtCapMarketValue.BackColor = System.Drawing.Color.White
        Me.txtCapMarketValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapMarketValue.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapMarketValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapMarketValue.Location = New System.Drawing.Point(456, 228)
        Me.txtCapMarketValue.Name = a.l.퍩퍼()
        Me.txtCapMarketValue.Size = New System.Drawing.Size(125, 20)
        Me.txtCapMarketValue.TabIndex = 258
        '
        'txtCapLOC
        '
        Me.txtCapLOC.BackColor = System.Drawing.Color.White
        Me.txtCapLOC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapLOC.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapLOC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapLOC.Location = New System.Drawing.Point(456, 251)
        Me.txtCapLOC.Name = a.l.퍩퍃()
        Me.txtCapLOC.Size = New System.Drawing.Size(125, 20)
        Me.txtCapLOC.TabIndex = 257
        '
        'txtCapModifiedUser
        '
        Me.txtCapModifiedUser.BackColor = System.Drawing.Color.White
        Me.txtCapModifiedUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapModifiedUser.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapModifiedUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapModifiedUser.Location = New System.Drawing.Point(456, 273)
        Me.txtCapModifiedUser.Name = a.l.퍩퍈()
        Me.txtCapModifiedUser.Size = New System.Drawing.Size(125, 20)
        Me.txtCapModifiedUser.TabIndex = 256
        '
        'txtCapClientNumber2
        '
        Me.txtCapClientNumber2.BackColor = System.Drawing.Color.White
        Me.txtCapClientNumber2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapClientNumber2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapClientNumber2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapClientNumber2.Location = New System.Drawing.Point(740, 98)
        Me.txtCapClientNumber2.Name = a.l.퍩팭()
        Me.txtCapClientNumber2.Size = New System.Drawing.Size(125, 20)
        Me.txtCapClientNumber2.TabIndex = 255
        '
        'txtCapClientNumber
        '
        Me.txtCapClientNumber.AutoSize = True
        Me.txtCapClientNumber.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapClientNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapClientNumber.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapClientNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapClientNumber.Location = New System.Drawing.Point(16, 395)
        Me.txtCapClientNumber.Name = a.l.퍸()
        Me.txtCapClientNumber.Size = New System.Drawing.Size(151, 13)
        Me.txtCapClientNumber.SkipBackColorOverride = False
        Me.txtCapClientNumber.SkipFontOverride = False
        Me.txtCapClientNumber.SkipForeColorOverride = False
        Me.txtCapClientNumber.TabIndex = 254
        '
        'chkCapMultipleCert
        '
        Me.chkCapMultipleCert.BackColor = System.Drawing.SystemColors.Control
        Me.chkCapMultipleCert.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCapMultipleCert.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.chkCapMultipleCert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCapMultipleCert.Location = New System.Drawing.Point(304, 8)
        Me.chkCapMultipleCert.Name = a.l.퍩팴()
        Me.chkCapMultipleCert.Size = New System.Drawing.Size(166, 18)
        Me.chkCapMultipleCert.SkipBackColorOverride = False
        Me.chkCapMultipleCert.SkipFontOverride = False
        Me.chkCapMultipleCert.SkipForeColorOverride = False
        Me.chkCapMultipleCert.TabIndex = 252
        Me.chkCapMultipleCert.Text = a.l.퍩팷()
        Me.chkCapMultipleCert.UseVisualStyleBackColor = False
        '
        'chkMergerLien
        '
        Me.chkMergerLien.BackColor = System.Drawing.SystemColors.Control
        Me.chkMergerLien.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMergerLien.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.chkMergerLien.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMergerLien.Location = New System.Drawing.Point(16, 342)
        Me.chkMergerLien.Name = a.l.퍩퍴()
        Me.chkMergerLien.Size = New System.Drawing.Size(155, 16)
        Me.chkMergerLien.SkipBackColorOverride = False
        Me.chkMergerLien.SkipFontOverride = False
        Me.chkMergerLien.SkipForeColorOverride = False
        Me.chkMergerLien.TabIndex = 251
        Me.chkMergerLien.Text = a.l.퍩퍯()
        Me.chkMergerLien.UseVisualStyleBackColor = False
        '
        'chkUCC
        '
        Me.chkUCC.BackColor = System.Drawing.SystemColors.Control
        Me.chkUCC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUCC.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.chkUCC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUCC.Location = New System.Drawing.Point(16, 297)
        Me.chkUCC.Name = a.l.퍩퍢()
        Me.chkUCC.Size = New System.Drawing.Size(155, 16)
        Me.chkUCC.SkipBackColorOverride = False
        Me.chkUCC.SkipFontOverride = False
        Me.chkUCC.SkipForeColorOverride = False
        Me.chkUCC.TabIndex = 250
        Me.chkUCC.Text = a.l.퍩팶()
        Me.chkUCC.UseVisualStyleBackColor = False
        '
        'chkFreeAndClear
        '
        Me.chkFreeAndClear.BackColor = System.Drawing.SystemColors.Control
        Me.chkFreeAndClear.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFreeAndClear.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.chkFreeAndClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFreeAndClear.Location = New System.Drawing.Point(16, 253)
        Me.chkFreeAndClear.Name = a.l.퍩퍠()
        Me.chkFreeAndClear.Size = New System.Drawing.Size(155, 16)
        Me.chkFreeAndClear.SkipBackColorOverride = False
        Me.chkFreeAndClear.SkipFontOverride = False
        Me.chkFreeAndClear.SkipForeColorOverride = False
        Me.chkFreeAndClear.TabIndex = 249
        Me.chkFreeAndClear.Text = a.l.퍩퍉()
        Me.chkFreeAndClear.UseVisualStyleBackColor = False
        '
        'txtCapRecDate
        '
        Me.txtCapRecDate.BackColor = System.Drawing.Color.White
        Me.txtCapRecDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapRecDate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapRecDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapRecDate.Location = New System.Drawing.Point(304, 565)
        Me.txtCapRecDate.Name = a.l.퍩퍓()
        Me.txtCapRecDate.Size = New System.Drawing.Size(56, 20)
        Me.txtCapRecDate.TabIndex = 190
        Me.txtCapRecDate.Visible = False
        '
        'txtCapEffDate
        '
        Me.txtCapEffDate.BackColor = System.Drawing.Color.White
        Me.txtCapEffDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapEffDate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapEffDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapEffDate.Location = New System.Drawing.Point(304, 461)
        Me.txtCapEffDate.Name = a.l.퍩퍚()
        Me.txtCapEffDate.Size = New System.Drawing.Size(56, 20)
        Me.txtCapEffDate.TabIndex = 191
        Me.txtCapEffDate.Visible = False
        '
        'txtCapCurrentDate
        '
        Me.txtCapCurrentDate.BackColor = System.Drawing.Color.White
        Me.txtCapCurrentDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapCurrentDate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapCurrentDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapCurrentDate.Location = New System.Drawing.Point(304, 587)
        Me.txtCapCurrentDate.Name = a.l.퍩퍍()
        Me.txtCapCurrentDate.Size = New System.Drawing.Size(56, 20)
        Me.txtCapCurrentDate.TabIndex = 192
        Me.txtCapCurrentDate.Visible = False
        '
        'txtCapModifiedDate
        '
        Me.txtCapModifiedDate.BackColor = System.Drawing.Color.White
        Me.txtCapModifiedDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapModifiedDate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapModifiedDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapModifiedDate.Location = New System.Drawing.Point(157, 8)
        Me.txtCapModifiedDate.Name = a.l.퍩펔()
        Me.txtCapModifiedDate.Size = New System.Drawing.Size(125, 20)
        Me.txtCapModifiedDate.TabIndex = 193
        '
        'txtCapExpDate
        '
        Me.txtCapExpDate.BackColor = System.Drawing.Color.White
        Me.txtCapExpDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapExpDate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapExpDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapExpDate.Location = New System.Drawing.Point(157, 30)
        Me.txtCapExpDate.Name = a.l.퍩팺()
        Me.txtCapExpDate.Size = New System.Drawing.Size(125, 20)
        Me.txtCapExpDate.TabIndex = 194
        '
        'txtCapAssignmentDate
        '
        Me.txtCapAssignmentDate.BackColor = System.Drawing.Color.White
        Me.txtCapAssignmentDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapAssignmentDate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapAssignmentDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapAssignmentDate.Location = New System.Drawing.Point(157, 52)
        Me.txtCapAssignmentDate.Name = a.l.퍩퍨()
        Me.txtCapAssignmentDate.Size = New System.Drawing.Size(125, 20)
        Me.txtCapAssignmentDate.TabIndex = 195
        '
        'txtCapPrnInv
        '
        Me.txtCapPrnInv.BackColor = System.Drawing.Color.White
        Me.txtCapPrnInv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapPrnInv.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapPrnInv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapPrnInv.Location = New System.Drawing.Point(157, 74)
        Me.txtCapPrnInv.Name = a.l.퍩퍁()
        Me.txtCapPrnInv.Size = New System.Drawing.Size(125, 20)
        Me.txtCapPrnInv.TabIndex = 196
        '
        'txtCapUpdatePurchasedDate
        '
        Me.txtCapUpdatePurchasedDate.BackColor = System.Drawing.Color.White
        Me.txtCapUpdatePurchasedDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapUpdatePurchasedDate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapUpdatePurchasedDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapUpdatePurchasedDate.Location = New System.Drawing.Point(157, 119)
        Me.txtCapUpdatePurchasedDate.Name = a.l.퍩퍥()
        Me.txtCapUpdatePurchasedDate.Size = New System.Drawing.Size(125, 20)
        Me.txtCapUpdatePurchasedDate.TabIndex = 197
        '
        'txtCapRelSatDate
        '
        Me.txtCapRelSatDate.BackColor = System.Drawing.Color.White
        Me.txtCapRelSatDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapRelSatDate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapRelSatDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapRelSatDate.Location = New System.Drawing.Point(157, 141)
        Me.txtCapRelSatDate.Name = a.l.퍩퍗()
        Me.txtCapRelSatDate.Size = New System.Drawing.Size(125, 20)
        Me.txtCapRelSatDate.TabIndex = 198
        '
        'txtCapOrigDate
        '
        Me.txtCapOrigDate.BackColor = System.Drawing.Color.White
        Me.txtCapOrigDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapOrigDate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapOrigDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapOrigDate.Location = New System.Drawing.Point(157, 163)
        Me.txtCapOrigDate.Name = a.l.퍩퍟()
        Me.txtCapOrigDate.Size = New System.Drawing.Size(125, 20)
        Me.txtCapOrigDate.TabIndex = 199
        '
        'rctClientAddress
        '
        Me.rctClientAddress.BackColor = System.Drawing.Color.White
        Me.rctClientAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctClientAddress.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctClientAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctClientAddress.Location = New System.Drawing.Point(157, 186)
        Me.rctClientAddress.Name = a.l.퍩팵()
        Me.rctClientAddress.Size = New System.Drawing.Size(125, 20)
        Me.rctClientAddress.TabIndex = 200
        '
        'rctClientAddressNotice2
        '
        Me.rctClientAddressNotice2.BackColor = System.Drawing.Color.White
        Me.rctClientAddressNotice2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctClientAddressNotice2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctClientAddressNotice2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctClientAddressNotice2.Location = New System.Drawing.Point(157, 208)
        Me.rctClientAddressNotice2.Name = a.l.퍩퍽()
        Me.rctClientAddressNotice2.Size = New System.Drawing.Size(125, 20)
        Me.rctClientAddressNotice2.TabIndex = 201
        '
        'rctClientAddressNotice
        '
        Me.rctClientAddressNotice.BackColor = System.Drawing.Color.White
        Me.rctClientAddressNotice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctClientAddressNotice.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctClientAddressNotice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctClientAddressNotice.Location = New System.Drawing.Point(456, 340)
        Me.rctClientAddressNotice.Name = a.l.퍩퍌()
        Me.rctClientAddressNotice.Size = New System.Drawing.Size(125, 20)
        Me.rctClientAddressNotice.TabIndex = 202
        '
        'rctTitleCo
        '
        Me.rctTitleCo.BackColor = System.Drawing.Color.White
        Me.rctTitleCo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctTitleCo.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctTitleCo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctTitleCo.Location = New System.Drawing.Point(456, 362)
        Me.rctTitleCo.Name = a.l.퍩펇()
        Me.rctTitleCo.Size = New System.Drawing.Size(125, 20)
        Me.rctTitleCo.TabIndex = 203
        '
        'rctCreditor
        '
        Me.rctCreditor.BackColor = System.Drawing.Color.White
        Me.rctCreditor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctCreditor.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctCreditor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctCreditor.Location = New System.Drawing.Point(157, 230)
        Me.rctCreditor.Name = a.l.퍩펜()
        Me.rctCreditor.Size = New System.Drawing.Size(125, 20)
        Me.rctCreditor.TabIndex = 204
        '
        'rctEstate
        '
        Me.rctEstate.BackColor = System.Drawing.Color.White
        Me.rctEstate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctEstate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctEstate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctEstate.Location = New System.Drawing.Point(157, 275)
        Me.rctEstate.Name = a.l.퍩퍡()
        Me.rctEstate.Size = New System.Drawing.Size(125, 20)
        Me.rctEstate.TabIndex = 205
        '
        'rctEstate2
        '
        Me.rctEstate2.BackColor = System.Drawing.Color.White
        Me.rctEstate2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctEstate2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctEstate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctEstate2.Location = New System.Drawing.Point(157, 319)
        Me.rctEstate2.Name = a.l.퍩퍜()
        Me.rctEstate2.Size = New System.Drawing.Size(125, 20)
        Me.rctEstate2.TabIndex = 206
        '
        'rctBenefName
        '
        Me.rctBenefName.BackColor = System.Drawing.Color.White
        Me.rctBenefName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctBenefName.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctBenefName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctBenefName.Location = New System.Drawing.Point(157, 364)
        Me.rctBenefName.Name = a.l.퍩퍻()
        Me.rctBenefName.Size = New System.Drawing.Size(125, 20)
        Me.rctBenefName.TabIndex = 207
        '
        'rctBenefAddress
        '
        Me.rctBenefAddress.BackColor = System.Drawing.Color.White
        Me.rctBenefAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctBenefAddress.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctBenefAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctBenefAddress.Location = New System.Drawing.Point(456, 28)
        Me.rctBenefAddress.Name = a.l.퍩퍐()
        Me.rctBenefAddress.Size = New System.Drawing.Size(125, 20)
        Me.rctBenefAddress.TabIndex = 208
        '
        'rctClient
        '
        Me.rctClient.BackColor = System.Drawing.Color.White
        Me.rctClient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctClient.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctClient.Location = New System.Drawing.Point(456, 117)
        Me.rctClient.Name = a.l.퍩퍒()
        Me.rctClient.Size = New System.Drawing.Size(125, 20)
        Me.rctClient.TabIndex = 209
        '
        'rctBenef
        '
        Me.rctBenef.BackColor = System.Drawing.Color.White
        Me.rctBenef.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctBenef.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctBenef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctBenef.Location = New System.Drawing.Point(740, 75)
        Me.rctBenef.Name = a.l.퍩퍶()
        Me.rctBenef.Size = New System.Drawing.Size(125, 20)
        Me.rctBenef.TabIndex = 210
        '
        'txtCapIntRate
        '
        Me.txtCapIntRate.BackColor = System.Drawing.Color.White
        Me.txtCapIntRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapIntRate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapIntRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapIntRate.Location = New System.Drawing.Point(456, 50)
        Me.txtCapIntRate.Name = a.l.퍩퍝()
        Me.txtCapIntRate.Size = New System.Drawing.Size(125, 20)
        Me.txtCapIntRate.TabIndex = 211
        '
        'txtCapLien
        '
        Me.txtCapLien.BackColor = System.Drawing.Color.White
        Me.txtCapLien.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapLien.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapLien.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapLien.Location = New System.Drawing.Point(456, 72)
        Me.txtCapLien.Name = a.l.퍬펈()
        Me.txtCapLien.Size = New System.Drawing.Size(125, 20)
        Me.txtCapLien.TabIndex = 212
        '
        'txtCapDescPropInsured
        '
        Me.txtCapDescPropInsured.BackColor = System.Drawing.Color.White
        Me.txtCapDescPropInsured.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapDescPropInsured.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapDescPropInsured.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapDescPropInsured.Location = New System.Drawing.Point(456, 95)
        Me.txtCapDescPropInsured.Name = a.l.퍬퍺()
        Me.txtCapDescPropInsured.Size = New System.Drawing.Size(125, 20)
        Me.txtCapDescPropInsured.TabIndex = 213
        '
        'txtCapLegal
        '
        Me.txtCapLegal.BackColor = System.Drawing.Color.White
        Me.txtCapLegal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapLegal.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapLegal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapLegal.Location = New System.Drawing.Point(456, 295)
        Me.txtCapLegal.Name = a.l.퍬퍔()
        Me.txtCapLegal.Size = New System.Drawing.Size(125, 20)
        Me.txtCapLegal.TabIndex = 214
        '
        'txtCapType
        '
        Me.txtCapType.BackColor = System.Drawing.Color.White
        Me.txtCapType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapType.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapType.Location = New System.Drawing.Point(456, 317)
        Me.txtCapType.Name = a.l.퍬펖()
        Me.txtCapType.Size = New System.Drawing.Size(125, 20)
        Me.txtCapType.TabIndex = 215
        '
        'txtCapAddress
        '
        Me.txtCapAddress.BackColor = System.Drawing.Color.White
        Me.txtCapAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapAddress.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapAddress.Location = New System.Drawing.Point(740, 53)
        Me.txtCapAddress.Name = a.l.퍬퍩()
        Me.txtCapAddress.Size = New System.Drawing.Size(125, 20)
        Me.txtCapAddress.TabIndex = 216
        '
        'txtCapComments
        '
        Me.txtCapComments.BackColor = System.Drawing.Color.White
        Me.txtCapComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapComments.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapComments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapComments.Location = New System.Drawing.Point(740, 164)
        Me.txtCapComments.Name = a.l.퍬퍬()
        Me.txtCapComments.Size = New System.Drawing.Size(125, 20)
        Me.txtCapComments.TabIndex = 217
        '
        'txtCapPayment
        '
        Me.txtCapPayment.BackColor = System.Drawing.Color.White
        Me.txtCapPayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapPayment.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapPayment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapPayment.Location = New System.Drawing.Point(740, 187)
        Me.txtCapPayment.Name = a.l.퍬펅()
        Me.txtCapPayment.Size = New System.Drawing.Size(125, 20)
        Me.txtCapPayment.TabIndex = 218
        '
        'txtCapDiary
        '
        Me.txtCapDiary.BackColor = System.Drawing.Color.White
        Me.txtCapDiary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapDiary.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapDiary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapDiary.Location = New System.Drawing.Point(740, 209)
        Me.txtCapDiary.Name = a.l.퍬펠()
        Me.txtCapDiary.Size = New System.Drawing.Size(125, 20)
        Me.txtCapDiary.TabIndex = 219
        '
        'txtCapUpdateInsuredDate
        '
        Me.txtCapUpdateInsuredDate.BackColor = System.Drawing.Color.White
        Me.txtCapUpdateInsuredDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapUpdateInsuredDate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapUpdateInsuredDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapUpdateInsuredDate.Location = New System.Drawing.Point(740, 231)
        Me.txtCapUpdateInsuredDate.Name = a.l.퍬팹()
        Me.txtCapUpdateInsuredDate.Size = New System.Drawing.Size(125, 20)
        Me.txtCapUpdateInsuredDate.TabIndex = 220
        '
        'rctNameInCare
        '
        Me.rctNameInCare.BackColor = System.Drawing.Color.White
        Me.rctNameInCare.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctNameInCare.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctNameInCare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctNameInCare.Location = New System.Drawing.Point(504, 468)
        Me.rctNameInCare.Name = a.l.퍬팬()
        Me.rctNameInCare.Size = New System.Drawing.Size(125, 20)
        Me.rctNameInCare.TabIndex = 221
        Me.rctNameInCare.Visible = False
        '
        'txtCapZip
        '
        Me.txtCapZip.BackColor = System.Drawing.Color.White
        Me.txtCapZip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapZip.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapZip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapZip.Location = New System.Drawing.Point(504, 498)
        Me.txtCapZip.Name = a.l.퍬퍰()
        Me.txtCapZip.Size = New System.Drawing.Size(125, 20)
        Me.txtCapZip.TabIndex = 222
        Me.txtCapZip.Visible = False
        '
        'txtCapState2
        '
        Me.txtCapState2.BackColor = System.Drawing.Color.White
        Me.txtCapState2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapState2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapState2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapState2.Location = New System.Drawing.Point(504, 535)
        Me.txtCapState2.Name = a.l.퍬퍖()
        Me.txtCapState2.Size = New System.Drawing.Size(125, 20)
        Me.txtCapState2.TabIndex = 223
        Me.txtCapState2.Visible = False
        '
        'txtCapCounty2
        '
        Me.txtCapCounty2.BackColor = System.Drawing.Color.White
        Me.txtCapCounty2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapCounty2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapCounty2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapCounty2.Location = New System.Drawing.Point(304, 483)
        Me.txtCapCounty2.Name = a.l.퍬퍎()
        Me.txtCapCounty2.Size = New System.Drawing.Size(56, 20)
        Me.txtCapCounty2.TabIndex = 224
        Me.txtCapCounty2.Visible = False
        '
        'txtCapName
        '
        Me.txtCapName.BackColor = System.Drawing.Color.White
        Me.txtCapName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapName.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapName.Location = New System.Drawing.Point(232, 461)
        Me.txtCapName.Name = a.l.퍬퍿()
        Me.txtCapName.Size = New System.Drawing.Size(64, 20)
        Me.txtCapName.TabIndex = 225
        Me.txtCapName.Visible = False
        '
        'txtCapEmail
        '
        Me.txtCapEmail.BackColor = System.Drawing.Color.White
        Me.txtCapEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapEmail.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapEmail.Location = New System.Drawing.Point(232, 565)
        Me.txtCapEmail.Name = a.l.퍬퍪()
        Me.txtCapEmail.Size = New System.Drawing.Size(64, 20)
        Me.txtCapEmail.TabIndex = 226
        Me.txtCapEmail.Visible = False
        '
        'txtCapFax
        '
        Me.txtCapFax.BackColor = System.Drawing.Color.White
        Me.txtCapFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapFax.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapFax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapFax.Location = New System.Drawing.Point(232, 587)
        Me.txtCapFax.Name = a.l.퍬팱()
        Me.txtCapFax.Size = New System.Drawing.Size(64, 20)
        Me.txtCapFax.TabIndex = 227
        Me.txtCapFax.Visible = False
        '
        'txtCapDaytimePhone
        '
        Me.txtCapDaytimePhone.BackColor = System.Drawing.Color.White
        Me.txtCapDaytimePhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapDaytimePhone.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapDaytimePhone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapDaytimePhone.Location = New System.Drawing.Point(232, 617)
        Me.txtCapDaytimePhone.Name = a.l.퍬퍤()
        Me.txtCapDaytimePhone.Size = New System.Drawing.Size(64, 20)
        Me.txtCapDaytimePhone.TabIndex = 228
        Me.txtCapDaytimePhone.Visible = False
        '
        'txtCapExt
        '
        Me.txtCapExt.BackColor = System.Drawing.Color.White
        Me.txtCapExt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapExt.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapExt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapExt.Location = New System.Drawing.Point(304, 617)
        Me.txtCapExt.Name = a.l.퍬팿()
        Me.txtCapExt.Size = New System.Drawing.Size(56, 20)
        Me.txtCapExt.TabIndex = 229
        Me.txtCapExt.Visible = False
        '
        'txtCapLoanType2
        '
        Me.txtCapLoanType2.BackColor = System.Drawing.Color.White
        Me.txtCapLoanType2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapLoanType2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapLoanType2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapLoanType2.Location = New System.Drawing.Point(672, 475)
        Me.txtCapLoanType2.Name = a.l.퍬퍲()
        Me.txtCapLoanType2.Size = New System.Drawing.Size(48, 20)
        Me.txtCapLoanType2.TabIndex = 230
        Me.txtCapLoanType2.Visible = False
        '
        'rctAttorneyInfo
        '
        Me.rctAttorneyInfo.BackColor = System.Drawing.Color.White
        Me.rctAttorneyInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rctAttorneyInfo.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctAttorneyInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctAttorneyInfo.Location = New System.Drawing.Point(672, 505)
        Me.rctAttorneyInfo.Name = a.l.퍬퍂()
        Me.rctAttorneyInfo.Size = New System.Drawing.Size(48, 20)
        Me.rctAttorneyInfo.TabIndex = 231
        Me.rctAttorneyInfo.Visible = False
        '
        'txtHidden1
        '
        Me.txtHidden1.BackColor = System.Drawing.Color.White
        Me.txtHidden1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHidden1.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtHidden1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHidden1.Location = New System.Drawing.Point(672, 527)
        Me.txtHidden1.Name = a.l.퍬퍄()
        Me.txtHidden1.Size = New System.Drawing.Size(48, 20)
        Me.txtHidden1.TabIndex = 232
        Me.txtHidden1.Visible = False
        '
        'txtHidden2
        '
        Me.txtHidden2.BackColor = System.Drawing.Color.White
        Me.txtHidden2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHidden2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtHidden2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHidden2.Location = New System.Drawing.Point(672, 550)
        Me.txtHidden2.Name = a.l.퍬퍭()
        Me.txtHidden2.Size = New System.Drawing.Size(48, 20)
        Me.txtHidden2.TabIndex = 233
        Me.txtHidden2.Visible = False
        '
        'txtHidden3
        '
        Me.txtHidden3.BackColor = System.Drawing.Color.White
        Me.txtHidden3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHidden3.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtHidden3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHidden3.Location = New System.Drawing.Point(232, 483)
        Me.txtHidden3.Name = a.l.퍬퍅()
        Me.txtHidden3.Size = New System.Drawing.Size(64, 20)
        Me.txtHidden3.TabIndex = 234
        Me.txtHidden3.Visible = False
        '
        'txtCapWhereFile
        '
        Me.txtCapWhereFile.AutoSize = True
        Me.txtCapWhereFile.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapWhereFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapWhereFile.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapWhereFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapWhereFile.Location = New System.Drawing.Point(16, 8)
        Me.txtCapWhereFile.Name = a.l.퍬펗()
        Me.txtCapWhereFile.Size = New System.Drawing.Size(45, 13)
        Me.txtCapWhereFile.SkipBackColorOverride = False
        Me.txtCapWhereFile.SkipFontOverride = False
        Me.txtCapWhereFile.SkipForeColorOverride = False
        Me.txtCapWhereFile.TabIndex = 145
        Me.txtCapWhereFile.Text = a.l.퍃()
        '
        'txtCapAddress2
        '
        Me.txtCapAddress2.AutoSize = True
        Me.txtCapAddress2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapAddress2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapAddress2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapAddress2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapAddress2.Location = New System.Drawing.Point(16, 30)
        Me.txtCapAddress2.Name = a.l.퍬팩()
        Me.txtCapAddress2.Size = New System.Drawing.Size(90, 13)
        Me.txtCapAddress2.SkipBackColorOverride = False
        Me.txtCapAddress2.SkipFontOverride = False
        Me.txtCapAddress2.SkipForeColorOverride = False
        Me.txtCapAddress2.TabIndex = 146
        Me.txtCapAddress2.Text = a.l.퍬펟()
        '
        'txtCapComments2
        '
        Me.txtCapComments2.AutoSize = True
        Me.txtCapComments2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapComments2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapComments2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapComments2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapComments2.Location = New System.Drawing.Point(16, 52)
        Me.txtCapComments2.Name = a.l.퍬펕()
        Me.txtCapComments2.Size = New System.Drawing.Size(47, 13)
        Me.txtCapComments2.SkipBackColorOverride = False
        Me.txtCapComments2.SkipFontOverride = False
        Me.txtCapComments2.SkipForeColorOverride = False
        Me.txtCapComments2.TabIndex = 147
        Me.txtCapComments2.Text = a.l.퍬퍸()
        '
        'txtCapPayment2
        '
        Me.txtCapPayment2.AutoSize = True
        Me.txtCapPayment2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapPayment2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapPayment2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapPayment2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapPayment2.Location = New System.Drawing.Point(16, 74)
        Me.txtCapPayment2.Name = a.l.퍬퍾()
        Me.txtCapPayment2.Size = New System.Drawing.Size(42, 13)
        Me.txtCapPayment2.SkipBackColorOverride = False
        Me.txtCapPayment2.SkipFontOverride = False
        Me.txtCapPayment2.SkipForeColorOverride = False
        Me.txtCapPayment2.TabIndex = 148
        Me.txtCapPayment2.Text = a.l.퍬펌()
        '
        'txtCapDiary2
        '
        Me.txtCapDiary2.AutoSize = True
        Me.txtCapDiary2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapDiary2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapDiary2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapDiary2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapDiary2.Location = New System.Drawing.Point(16, 97)
        Me.txtCapDiary2.Name = a.l.퍬팳()
        Me.txtCapDiary2.Size = New System.Drawing.Size(65, 13)
        Me.txtCapDiary2.SkipBackColorOverride = False
        Me.txtCapDiary2.SkipFontOverride = False
        Me.txtCapDiary2.SkipForeColorOverride = False
        Me.txtCapDiary2.TabIndex = 149
        Me.txtCapDiary2.Text = a.l.퍯()
        '
        'lblCapComments
        '
        Me.lblCapComments.AutoSize = True
        Me.lblCapComments.BackColor = System.Drawing.SystemColors.Control
        Me.lblCapComments.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCapComments.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.lblCapComments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCapComments.Location = New System.Drawing.Point(16, 119)
        Me.lblCapComments.Name = a.l.퍬퍣()
        Me.lblCapComments.Size = New System.Drawing.Size(65, 13)
        Me.lblCapComments.SkipBackColorOverride = False
        Me.lblCapComments.SkipFontOverride = False
        Me.lblCapComments.SkipForeColorOverride = False
        Me.lblCapComments.TabIndex = 150
        Me.lblCapComments.Text = a.l.팶()
        '
        'lblCapPayment
        '
        Me.lblCapPayment.AutoSize = True
        Me.lblCapPayment.BackColor = System.Drawing.SystemColors.Control
        Me.lblCapPayment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCapPayment.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.lblCapPayment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCapPayment.Location = New System.Drawing.Point(16, 141)
        Me.lblCapPayment.Name = a.l.퍬퍧()
        Me.lblCapPayment.Size = New System.Drawing.Size(68, 13)
        Me.lblCapPayment.SkipBackColorOverride = False
        Me.lblCapPayment.SkipFontOverride = False
        Me.lblCapPayment.SkipForeColorOverride = False
        Me.lblCapPayment.TabIndex = 151
        Me.lblCapPayment.Text = a.l.퍉()
        '
        'lblCapDiary
        '
        Me.lblCapDiary.AutoSize = True
        Me.lblCapDiary.BackColor = System.Drawing.SystemColors.Control
        Me.lblCapDiary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCapDiary.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.lblCapDiary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCapDiary.Location = New System.Drawing.Point(16, 163)
        Me.lblCapDiary.Name = a.l.퍬펆()
        Me.lblCapDiary.Size = New System.Drawing.Size(57, 13)
        Me.lblCapDiary.SkipBackColorOverride = False
        Me.lblCapDiary.SkipFontOverride = False
        Me.lblCapDiary.SkipForeColorOverride = False
        Me.lblCapDiary.TabIndex = 152
        Me.lblCapDiary.Text = a.l.퍬펙()
        '
        'lblCapUpdateInsuredDate
        '
        Me.lblCapUpdateInsuredDate.AutoSize = True
        Me.lblCapUpdateInsuredDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblCapUpdateInsuredDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCapUpdateInsuredDate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.lblCapUpdateInsuredDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCapUpdateInsuredDate.Location = New System.Drawing.Point(16, 186)
        Me.lblCapUpdateInsuredDate.Name = a.l.퍬펎()
        Me.lblCapUpdateInsuredDate.Size = New System.Drawing.Size(99, 13)
        Me.lblCapUpdateInsuredDate.SkipBackColorOverride = False
        Me.lblCapUpdateInsuredDate.SkipFontOverride = False
        Me.lblCapUpdateInsuredDate.SkipForeColorOverride = False
        Me.lblCapUpdateInsuredDate.TabIndex = 153
        Me.lblCapUpdateInsuredDate.Text = a.l.퍬퍊()
        '
        'txtCapEffDate2
        '
        Me.txtCapEffDate2.AutoSize = True
        Me.txtCapEffDate2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapEffDate2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapEffDate2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapEffDate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapEffDate2.Location = New System.Drawing.Point(16, 208)
        Me.txtCapEffDate2.Name = a.l.퍬퍛()
        Me.txtCapEffDate2.Size = New System.Drawing.Size(80, 13)
        Me.txtCapEffDate2.SkipBackColorOverride = False
        Me.txtCapEffDate2.SkipFontOverride = False
        Me.txtCapEffDate2.SkipForeColorOverride = False
        Me.txtCapEffDate2.TabIndex = 154
        Me.txtCapEffDate2.Text = a.l.퍬팮()
        '
        'txtCapCurrentDate2
        '
        Me.txtCapCurrentDate2.AutoSize = True
        Me.txtCapCurrentDate2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapCurrentDate2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapCurrentDate2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapCurrentDate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapCurrentDate2.Location = New System.Drawing.Point(304, 343)
        Me.txtCapCurrentDate2.Name = a.l.퍬펤()
        Me.txtCapCurrentDate2.Size = New System.Drawing.Size(96, 13)
        Me.txtCapCurrentDate2.SkipBackColorOverride = False
        Me.txtCapCurrentDate2.SkipFontOverride = False
        Me.txtCapCurrentDate2.SkipForeColorOverride = False
        Me.txtCapCurrentDate2.TabIndex = 155
        Me.txtCapCurrentDate2.Text = a.l.퍬퍆()
        '
        'txtCapModifiedDate2
        '
        Me.txtCapModifiedDate2.AutoSize = True
        Me.txtCapModifiedDate2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapModifiedDate2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapModifiedDate2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapModifiedDate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapModifiedDate2.Location = New System.Drawing.Point(304, 365)
        Me.txtCapModifiedDate2.Name = a.l.퍬펣()
        Me.txtCapModifiedDate2.Size = New System.Drawing.Size(88, 13)
        Me.txtCapModifiedDate2.SkipBackColorOverride = False
        Me.txtCapModifiedDate2.SkipFontOverride = False
        Me.txtCapModifiedDate2.SkipForeColorOverride = False
        Me.txtCapModifiedDate2.TabIndex = 156
        Me.txtCapModifiedDate2.Text = a.l.퍬퍑()
        '
        'txtCapExpDate2
        '
        Me.txtCapExpDate2.AutoSize = True
        Me.txtCapExpDate2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapExpDate2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapExpDate2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapExpDate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapExpDate2.Location = New System.Drawing.Point(16, 230)
        Me.txtCapExpDate2.Name = a.l.퍬펁()
        Me.txtCapExpDate2.Size = New System.Drawing.Size(75, 13)
        Me.txtCapExpDate2.SkipBackColorOverride = False
        Me.txtCapExpDate2.SkipFontOverride = False
        Me.txtCapExpDate2.SkipForeColorOverride = False
        Me.txtCapExpDate2.TabIndex = 157
        Me.txtCapExpDate2.Text = a.l.퍬패()
        '
        'txtCapAssignmentDate2
        '
        Me.txtCapAssignmentDate2.AutoSize = True
        Me.txtCapAssignmentDate2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapAssignmentDate2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapAssignmentDate2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapAssignmentDate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapAssignmentDate2.Location = New System.Drawing.Point(16, 275)
        Me.txtCapAssignmentDate2.Name = a.l.퍬퍏()
        Me.txtCapAssignmentDate2.Size = New System.Drawing.Size(123, 13)
        Me.txtCapAssignmentDate2.SkipBackColorOverride = False
        Me.txtCapAssignmentDate2.SkipFontOverride = False
        Me.txtCapAssignmentDate2.SkipForeColorOverride = False
        Me.txtCapAssignmentDate2.TabIndex = 158
        Me.txtCapAssignmentDate2.Text = a.l.퍬팧()
        '
        'txtCapPrnInv2
        '
        Me.txtCapPrnInv2.AutoSize = True
        Me.txtCapPrnInv2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapPrnInv2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapPrnInv2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapPrnInv2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapPrnInv2.Location = New System.Drawing.Point(16, 324)
        Me.txtCapPrnInv2.Name = a.l.퍬펉()
        Me.txtCapPrnInv2.Size = New System.Drawing.Size(85, 13)
        Me.txtCapPrnInv2.SkipBackColorOverride = False
        Me.txtCapPrnInv2.SkipFontOverride = False
        Me.txtCapPrnInv2.SkipForeColorOverride = False
        Me.txtCapPrnInv2.TabIndex = 159
        Me.txtCapPrnInv2.Text = a.l.퍬펋()
        '
        'txtCapUpdatePurchasedDate2
        '
        Me.txtCapUpdatePurchasedDate2.AutoSize = True
        Me.txtCapUpdatePurchasedDate2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapUpdatePurchasedDate2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapUpdatePurchasedDate2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapUpdatePurchasedDate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapUpdatePurchasedDate2.Location = New System.Drawing.Point(16, 369)
        Me.txtCapUpdatePurchasedDate2.Name = a.l.퍬퍘()
        Me.txtCapUpdatePurchasedDate2.Size = New System.Drawing.Size(69, 13)
        Me.txtCapUpdatePurchasedDate2.SkipBackColorOverride = False
        Me.txtCapUpdatePurchasedDate2.SkipFontOverride = False
        Me.txtCapUpdatePurchasedDate2.SkipForeColorOverride = False
        Me.txtCapUpdatePurchasedDate2.TabIndex = 160
        Me.txtCapUpdatePurchasedDate2.Text = a.l.퍬팪()
        '
        'txtCapRelSatDate2
        '
        Me.txtCapRelSatDate2.AutoSize = True
        Me.txtCapRelSatDate2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapRelSatDate2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapRelSatDate2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapRelSatDate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapRelSatDate2.Location = New System.Drawing.Point(304, 31)
        Me.txtCapRelSatDate2.Name = a.l.퍬펀()
        Me.txtCapRelSatDate2.Size = New System.Drawing.Size(83, 13)
        Me.txtCapRelSatDate2.SkipBackColorOverride = False
        Me.txtCapRelSatDate2.SkipFontOverride = False
        Me.txtCapRelSatDate2.SkipForeColorOverride = False
        Me.txtCapRelSatDate2.TabIndex = 161
        Me.txtCapRelSatDate2.Text = a.l.퍬펊()
        '
        'txtCapOrigDate2
        '
        Me.txtCapOrigDate2.AutoSize = True
        Me.txtCapOrigDate2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapOrigDate2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapOrigDate2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapOrigDate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapOrigDate2.Location = New System.Drawing.Point(304, 120)
        Me.txtCapOrigDate2.Name = a.l.퍬펓()
        Me.txtCapOrigDate2.Size = New System.Drawing.Size(65, 13)
        Me.txtCapOrigDate2.SkipBackColorOverride = False
        Me.txtCapOrigDate2.SkipFontOverride = False
        Me.txtCapOrigDate2.SkipForeColorOverride = False
        Me.txtCapOrigDate2.TabIndex = 162
        Me.txtCapOrigDate2.Text = a.l.퍬퍋()
        '
        'rctClientAddress2
        '
        Me.rctClientAddress2.AutoSize = True
        Me.rctClientAddress2.BackColor = System.Drawing.SystemColors.Control
        Me.rctClientAddress2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rctClientAddress2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctClientAddress2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctClientAddress2.Location = New System.Drawing.Point(304, 142)
        Me.rctClientAddress2.Name = a.l.퍬퍷()
        Me.rctClientAddress2.Size = New System.Drawing.Size(90, 13)
        Me.rctClientAddress2.SkipBackColorOverride = False
        Me.rctClientAddress2.SkipFontOverride = False
        Me.rctClientAddress2.SkipForeColorOverride = False
        Me.rctClientAddress2.TabIndex = 163
        Me.rctClientAddress2.Text = a.l.퍬팽()
        '
        'rctClientAddressNotice22
        '
        Me.rctClientAddressNotice22.AutoSize = True
        Me.rctClientAddressNotice22.BackColor = System.Drawing.SystemColors.Control
        Me.rctClientAddressNotice22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rctClientAddressNotice22.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctClientAddressNotice22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctClientAddressNotice22.Location = New System.Drawing.Point(604, 76)
        Me.rctClientAddressNotice22.Name = a.l.퍬펛()
        Me.rctClientAddressNotice22.Size = New System.Drawing.Size(93, 13)
        Me.rctClientAddressNotice22.SkipBackColorOverride = False
        Me.rctClientAddressNotice22.SkipFontOverride = False
        Me.rctClientAddressNotice22.SkipForeColorOverride = False
        Me.rctClientAddressNotice22.TabIndex = 164
        Me.rctClientAddressNotice22.Text = a.l.퍬퍦()
        '
        'lblClientAddressNotice2
        '
        Me.lblClientAddressNotice2.AutoSize = True
        Me.lblClientAddressNotice2.BackColor = System.Drawing.SystemColors.Control
        Me.lblClientAddressNotice2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientAddressNotice2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.lblClientAddressNotice2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientAddressNotice2.Location = New System.Drawing.Point(304, 164)
        Me.lblClientAddressNotice2.Name = a.l.퍬퍵()
        Me.lblClientAddressNotice2.Size = New System.Drawing.Size(105, 13)
        Me.lblClientAddressNotice2.SkipBackColorOverride = False
        Me.lblClientAddressNotice2.SkipFontOverride = False
        Me.lblClientAddressNotice2.SkipForeColorOverride = False
        Me.lblClientAddressNotice2.TabIndex = 165
        Me.lblClientAddressNotice2.Text = a.l.퍬펏()
        '
        'rctTitleCo2
        '
        Me.rctTitleCo2.AutoSize = True
        Me.rctTitleCo2.BackColor = System.Drawing.SystemColors.Control
        Me.rctTitleCo2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rctTitleCo2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctTitleCo2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctTitleCo2.Location = New System.Drawing.Point(304, 53)
        Me.rctTitleCo2.Name = a.l.퍬퍙()
        Me.rctTitleCo2.Size = New System.Drawing.Size(102, 13)
        Me.rctTitleCo2.SkipBackColorOverride = False
        Me.rctTitleCo2.SkipFontOverride = False
        Me.rctTitleCo2.SkipForeColorOverride = False
        Me.rctTitleCo2.TabIndex = 166
        Me.rctTitleCo2.Text = a.l.퍬팾()
        '
        'rctCreditor2
        '
        Me.rctCreditor2.AutoSize = True
        Me.rctCreditor2.BackColor = System.Drawing.SystemColors.Control
        Me.rctCreditor2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rctCreditor2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctCreditor2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctCreditor2.Location = New System.Drawing.Point(304, 75)
        Me.rctCreditor2.Name = a.l.퍬펚()
        Me.rctCreditor2.Size = New System.Drawing.Size(58, 13)
        Me.rctCreditor2.SkipBackColorOverride = False
        Me.rctCreditor2.SkipFontOverride = False
        Me.rctCreditor2.SkipForeColorOverride = False
        Me.rctCreditor2.TabIndex = 167
        Me.rctCreditor2.Text = a.l.퍬펢()
        '
        'lblEstate2
        '
        Me.lblEstate2.AutoSize = True
        Me.lblEstate2.BackColor = System.Drawing.SystemColors.Control
        Me.lblEstate2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEstate2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.lblEstate2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstate2.Location = New System.Drawing.Point(304, 98)
        Me.lblEstate2.Name = a.l.퍬펑()
        Me.lblEstate2.Size = New System.Drawing.Size(41, 13)
        Me.lblEstate2.SkipBackColorOverride = False
        Me.lblEstate2.SkipFontOverride = False
        Me.lblEstate2.SkipForeColorOverride = False
        Me.lblEstate2.TabIndex = 168
        Me.lblEstate2.Text = a.l.퍬퍕()
        '
        'rctEstate3
        '
        Me.rctEstate3.AutoSize = True
        Me.rctEstate3.BackColor = System.Drawing.SystemColors.Control
        Me.rctEstate3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rctEstate3.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctEstate3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctEstate3.Location = New System.Drawing.Point(604, 99)
        Me.rctEstate3.Name = a.l.퍬페()
        Me.rctEstate3.Size = New System.Drawing.Size(70, 13)
        Me.rctEstate3.SkipBackColorOverride = False
        Me.rctEstate3.SkipFontOverride = False
        Me.rctEstate3.SkipForeColorOverride = False
        Me.rctEstate3.TabIndex = 169
        Me.rctEstate3.Text = a.l.퍬펝()
        '
        'rctBenefName2
        '
        Me.rctBenefName2.AutoSize = True
        Me.rctBenefName2.BackColor = System.Drawing.SystemColors.Control
        Me.rctBenefName2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rctBenefName2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctBenefName2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctBenefName2.Location = New System.Drawing.Point(304, 276)
        Me.rctBenefName2.Name = a.l.퍬팲()
        Me.rctBenefName2.Size = New System.Drawing.Size(85, 13)
        Me.rctBenefName2.SkipBackColorOverride = False
        Me.rctBenefName2.SkipFontOverride = False
        Me.rctBenefName2.SkipForeColorOverride = False
        Me.rctBenefName2.TabIndex = 170
        Me.rctBenefName2.Text = a.l.퍬퍞()
        '
        'rctBenefAddress2
        '
        Me.rctBenefAddress2.AutoSize = True
        Me.rctBenefAddress2.BackColor = System.Drawing.SystemColors.Control
        Me.rctBenefAddress2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rctBenefAddress2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctBenefAddress2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctBenefAddress2.Location = New System.Drawing.Point(304, 254)
        Me.rctBenefAddress2.Name = a.l.퍬퍱()
        Me.rctBenefAddress2.Size = New System.Drawing.Size(101, 13)
        Me.rctBenefAddress2.SkipBackColorOverride = False
        Me.rctBenefAddress2.SkipFontOverride = False
        Me.rctBenefAddress2.SkipForeColorOverride = False
        Me.rctBenefAddress2.TabIndex = 171
        Me.rctBenefAddress2.Text = a.l.퍬팦()
        '
        'rctClient2
        '
        Me.rctClient2.AutoSize = True
        Me.rctClient2.BackColor = System.Drawing.SystemColors.Control
        Me.rctClient2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rctClient2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctClient2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctClient2.Location = New System.Drawing.Point(304, 231)
        Me.rctClient2.Name = a.l.퍬퍇()
        Me.rctClient2.Size = New System.Drawing.Size(75, 13)
        Me.rctClient2.SkipBackColorOverride = False
        Me.rctClient2.SkipFontOverride = False
        Me.rctClient2.SkipForeColorOverride = False
        Me.rctClient2.TabIndex = 172
        Me.rctClient2.Text = a.l.퍬퍹()
        '
        'rctBenef2
        '
        Me.rctBenef2.AutoSize = True
        Me.rctBenef2.BackColor = System.Drawing.SystemColors.Control
        Me.rctBenef2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rctBenef2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctBenef2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctBenef2.Location = New System.Drawing.Point(304, 298)
        Me.rctBenef2.Name = a.l.퍬팼()
        Me.rctBenef2.Size = New System.Drawing.Size(96, 13)
        Me.rctBenef2.SkipBackColorOverride = False
        Me.rctBenef2.SkipFontOverride = False
        Me.rctBenef2.SkipForeColorOverride = False
        Me.rctBenef2.TabIndex = 173
        Me.rctBenef2.Text = a.l.퍬팫()
        '
        'txtCapDescPropInsured2
        '
        Me.txtCapDescPropInsured2.AutoSize = True
        Me.txtCapDescPropInsured2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapDescPropInsured2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapDescPropInsured2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapDescPropInsured2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapDescPropInsured2.Location = New System.Drawing.Point(304, 320)
        Me.txtCapDescPropInsured2.Name = a.l.퍬팰()
        Me.txtCapDescPropInsured2.Size = New System.Drawing.Size(98, 13)
        Me.txtCapDescPropInsured2.SkipBackColorOverride = False
        Me.txtCapDescPropInsured2.SkipFontOverride = False
        Me.txtCapDescPropInsured2.SkipForeColorOverride = False
        Me.txtCapDescPropInsured2.TabIndex = 174
        Me.txtCapDescPropInsured2.Text = a.l.퍬펡()
        '
        'txtCapMarketValue2
        '
        Me.txtCapMarketValue2.AutoSize = True
        Me.txtCapMarketValue2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapMarketValue2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapMarketValue2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapMarketValue2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapMarketValue2.Location = New System.Drawing.Point(604, 9)
        Me.txtCapMarketValue2.Name = a.l.퍬퍫()
        Me.txtCapMarketValue2.Size = New System.Drawing.Size(111, 13)
        Me.txtCapMarketValue2.SkipBackColorOverride = False
        Me.txtCapMarketValue2.SkipFontOverride = False
        Me.txtCapMarketValue2.SkipForeColorOverride = False
        Me.txtCapMarketValue2.TabIndex = 176
        Me.txtCapMarketValue2.Text = a.l.퍬펥()
        '
        'txtCapLOC2
        '
        Me.txtCapLOC2.AutoSize = True
        Me.txtCapLOC2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapLOC2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapLOC2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapLOC2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapLOC2.Location = New System.Drawing.Point(604, 32)
        Me.txtCapLOC2.Name = a.l.퍬팸()
        Me.txtCapLOC2.Size = New System.Drawing.Size(108, 13)
        Me.txtCapLOC2.SkipBackColorOverride = False
        Me.txtCapLOC2.SkipFontOverride = False
        Me.txtCapLOC2.SkipForeColorOverride = False
        Me.txtCapLOC2.TabIndex = 177
        Me.txtCapLOC2.Text = a.l.퍬펒()
        '
        'txtCapModifiedUser2
        '
        Me.txtCapModifiedUser2.AutoSize = True
        Me.txtCapModifiedUser2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapModifiedUser2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapModifiedUser2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapModifiedUser2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapModifiedUser2.Location = New System.Drawing.Point(604, 54)
        Me.txtCapModifiedUser2.Name = a.l.퍬펞()
        Me.txtCapModifiedUser2.Size = New System.Drawing.Size(97, 13)
        Me.txtCapModifiedUser2.SkipBackColorOverride = False
        Me.txtCapModifiedUser2.SkipFontOverride = False
        Me.txtCapModifiedUser2.SkipForeColorOverride = False
        Me.txtCapModifiedUser2.TabIndex = 178
        Me.txtCapModifiedUser2.Text = a.l.퍬펃()
        '
        'txtCapCity2
        '
        Me.txtCapCity2.AutoSize = True
        Me.txtCapCity2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapCity2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapCity2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapCity2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapCity2.Location = New System.Drawing.Point(304, 187)
        Me.txtCapCity2.Name = a.l.퍬팯()
        Me.txtCapCity2.Size = New System.Drawing.Size(119, 13)
        Me.txtCapCity2.SkipBackColorOverride = False
        Me.txtCapCity2.SkipFontOverride = False
        Me.txtCapCity2.SkipForeColorOverride = False
        Me.txtCapCity2.TabIndex = 179
        Me.txtCapCity2.Text = a.l.퍬퍀()
        '
        'txtCapProof2
        '
        Me.txtCapProof2.AutoSize = True
        Me.txtCapProof2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapProof2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapProof2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapProof2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapProof2.Location = New System.Drawing.Point(304, 209)
        Me.txtCapProof2.Name = a.l.퍬펄()
        Me.txtCapProof2.Size = New System.Drawing.Size(116, 13)
        Me.txtCapProof2.SkipBackColorOverride = False
        Me.txtCapProof2.SkipFontOverride = False
        Me.txtCapProof2.SkipForeColorOverride = False
        Me.txtCapProof2.TabIndex = 180
        Me.txtCapProof2.Text = a.l.퍬펐()
        '
        'lblCapState2
        '
        Me.lblCapState2.AutoSize = True
        Me.lblCapState2.BackColor = System.Drawing.SystemColors.Control
        Me.lblCapState2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCapState2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.lblCapState2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCapState2.Location = New System.Drawing.Point(604, 121)
        Me.lblCapState2.Name = a.l.퍬펂()
        Me.lblCapState2.Size = New System.Drawing.Size(99, 13)
        Me.lblCapState2.SkipBackColorOverride = False
        Me.lblCapState2.SkipFontOverride = False
        Me.lblCapState2.SkipForeColorOverride = False
        Me.lblCapState2.TabIndex = 181
        Me.lblCapState2.Text = a.l.퍬펍()
        '
        'rctAttorneyInfo2
        '
        Me.rctAttorneyInfo2.AutoSize = True
        Me.rctAttorneyInfo2.BackColor = System.Drawing.SystemColors.Control
        Me.rctAttorneyInfo2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rctAttorneyInfo2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.rctAttorneyInfo2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rctAttorneyInfo2.Location = New System.Drawing.Point(604, 143)
        Me.rctAttorneyInfo2.Name = a.l.퍬퍮()
        Me.rctAttorneyInfo2.Size = New System.Drawing.Size(96, 13)
        Me.rctAttorneyInfo2.SkipBackColorOverride = False
        Me.rctAttorneyInfo2.SkipFontOverride = False
        Me.rctAttorneyInfo2.SkipForeColorOverride = False
        Me.rctAttorneyInfo2.TabIndex = 182
        Me.rctAttorneyInfo2.Text = a.l.퍬퍳()
        '
        'txtAuthHVAC2
        '
        Me.txtAuthHVAC2.AutoSize = True
        Me.txtAuthHVAC2.BackColor = System.Drawing.SystemColors.Control
        Me.txtAuthHVAC2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtAuthHVAC2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtAuthHVAC2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAuthHVAC2.Location = New System.Drawing.Point(604, 165)
        Me.txtAuthHVAC2.Name = a.l.퍬팻()
        Me.txtAuthHVAC2.Size = New System.Drawing.Size(64, 13)
        Me.txtAuthHVAC2.SkipBackColorOverride = False
        Me.txtAuthHVAC2.SkipFontOverride = False
        Me.txtAuthHVAC2.SkipForeColorOverride = False
        Me.txtAuthHVAC2.TabIndex = 183
        Me.txtAuthHVAC2.Text = a.l.퍬퍼()
        '
        'txtChkHVACDescriptor2
        '
        Me.txtChkHVACDescriptor2.AutoSize = True
        Me.txtChkHVACDescriptor2.BackColor = System.Drawing.SystemColors.Control
        Me.txtChkHVACDescriptor2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtChkHVACDescriptor2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtChkHVACDescriptor2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtChkHVACDescriptor2.Location = New System.Drawing.Point(604, 188)
        Me.txtChkHVACDescriptor2.Name = a.l.퍬퍃()
        Me.txtChkHVACDescriptor2.Size = New System.Drawing.Size(88, 13)
        Me.txtChkHVACDescriptor2.SkipBackColorOverride = False
        Me.txtChkHVACDescriptor2.SkipFontOverride = False
        Me.txtChkHVACDescriptor2.SkipForeColorOverride = False
        Me.txtChkHVACDescriptor2.TabIndex = 184
        Me.txtChkHVACDescriptor2.Text = a.l.퍬퍈()
        '
        'lblCapState3
        '
        Me.lblCapState3.AutoSize = True
        Me.lblCapState3.BackColor = System.Drawing.SystemColors.Control
        Me.lblCapState3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCapState3.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.lblCapState3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCapState3.Location = New System.Drawing.Point(604, 210)
        Me.lblCapState3.Name = a.l.퍬팭()
        Me.lblCapState3.Size = New System.Drawing.Size(67, 13)
        Me.lblCapState3.SkipBackColorOverride = False
        Me.lblCapState3.SkipFontOverride = False
        Me.lblCapState3.SkipForeColorOverride = False
        Me.lblCapState3.TabIndex = 185
        Me.lblCapState3.Text = a.l.퍬팴()
        '
        'lblCapProof3
        '
        Me.lblCapProof3.AutoSize = True
        Me.lblCapProof3.BackColor = System.Drawing.SystemColors.Control
        Me.lblCapProof3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCapProof3.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.lblCapProof3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCapProof3.Location = New System.Drawing.Point(604, 232)
        Me.lblCapProof3.Name = a.l.퍬팷()
        Me.lblCapProof3.Size = New System.Drawing.Size(74, 13)
        Me.lblCapProof3.SkipBackColorOverride = False
        Me.lblCapProof3.SkipFontOverride = False
        Me.lblCapProof3.SkipForeColorOverride = False
        Me.lblCapProof3.TabIndex = 186
        Me.lblCapProof3.Text = a.l.퍩퍂()
        '
        'txtCapWhereFile2
        '
        Me.txtCapWhereFile2.AutoSize = True
        Me.txtCapWhereFile2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapWhereFile2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapWhereFile2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapWhereFile2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapWhereFile2.Location = New System.Drawing.Point(376, 468)
        Me.txtCapWhereFile2.Name = a.l.퍬퍴()
        Me.txtCapWhereFile2.Size = New System.Drawing.Size(80, 13)
        Me.txtCapWhereFile2.SkipBackColorOverride = False
        Me.txtCapWhereFile2.SkipFontOverride = False
        Me.txtCapWhereFile2.SkipForeColorOverride = False
        Me.txtCapWhereFile2.TabIndex = 187
        Me.txtCapWhereFile2.Text = a.l.퍬퍯()
        Me.txtCapWhereFile2.Visible = False
        '
        'txtCapDaytimePhone2
        '
        Me.txtCapDaytimePhone2.AutoSize = True
        Me.txtCapDaytimePhone2.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapDaytimePhone2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapDaytimePhone2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapDaytimePhone2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapDaytimePhone2.Location = New System.Drawing.Point(376, 498)
        Me.txtCapDaytimePhone2.Name = a.l.퍬퍢()
        Me.txtCapDaytimePhone2.Size = New System.Drawing.Size(83, 13)
        Me.txtCapDaytimePhone2.SkipBackColorOverride = False
        Me.txtCapDaytimePhone2.SkipFontOverride = False
        Me.txtCapDaytimePhone2.SkipForeColorOverride = False
        Me.txtCapDaytimePhone2.TabIndex = 188
        Me.txtCapDaytimePhone2.Text = a.l.퍬팶()
        Me.txtCapDaytimePhone2.Visible = False
        '
        'txtCapCounty
        '
        Me.txtCapCounty.AutoSize = True
        Me.txtCapCounty.BackColor = System.Drawing.SystemColors.Control
        Me.txtCapCounty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCapCounty.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapCounty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapCounty.Location = New System.Drawing.Point(376, 542)
        Me.txtCapCounty.Name = a.l.퍬퍠()
        Me.txtCapCounty.Size = New System.Drawing.Size(53, 13)
        Me.txtCapCounty.SkipBackColorOverride = False
        Me.txtCapCounty.SkipFontOverride = False
        Me.txtCapCounty.SkipForeColorOverride = False
        Me.txtCapCounty.TabIndex = 189
        Me.txtCapCounty.Text = a.l.퍬퍉()
        Me.txtCapCounty.Visible = False
        '
        'txtExtra1
        '
        Me.txtExtra1.BackColor = System.Drawing.Color.White
        Me.txtExtra1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExtra1.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtExtra1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExtra1.Location = New System.Drawing.Point(456, 206)
        Me.txtExtra1.Name = a.l.퍬퍓()
        Me.txtExtra1.Size = New System.Drawing.Size(125, 20)
        Me.txtExtra1.TabIndex = 261
        '
        'txtExtra2
        '
        Me.txtExtra2.BackColor = System.Drawing.Color.White
        Me.txtExtra2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExtra2.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtExtra2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExtra2.Location = New System.Drawing.Point(740, 120)
        Me.txtExtra2.Name = a.l.퍬퍚()
        Me.txtExtra2.Size = New System.Drawing.Size(125, 20)
        Me.txtExtra2.TabIndex = 261
        '
        'txtExtra3
        '
        Me.txtExtra3.BackColor = System.Drawing.Color.White
        Me.txtExtra3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExtra3.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtExtra3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExtra3.Location = New System.Drawing.Point(740, 142)
        Me.txtExtra3.Name = a.l.퍬퍍()
        Me.txtExtra3.Size = New System.Drawing.Size(125, 20)
        Me.txtExtra3.TabIndex = 261
        '
        'txtExtra4
        '
        Me.txtExtra4.BackColor = System.Drawing.Color.White
        Me.txtExtra4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExtra4.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtExtra4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExtra4.Location = New System.Drawing.Point(456, 161)
        Me.txtExtra4.Name = a.l.퍬펔()
        Me.txtExtra4.Size = New System.Drawing.Size(125, 20)
        Me.txtExtra4.TabIndex = 262
        '
        'txtHidden4
        '
        Me.txtHidden4.BackColor = System.Drawing.Color.White
        Me.txtHidden4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHidden4.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtHidden4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHidden4.Location = New System.Drawing.Point(376, 587)
        Me.txtHidden4.Name = a.l.퍬팺()
        Me.txtHidden4.Size = New System.Drawing.Size(48, 20)
        Me.txtHidden4.TabIndex = 226
        Me.txtHidden4.Visible = False
        '
        'txtHidden5
        '
        Me.txtHidden5.BackColor = System.Drawing.Color.White
        Me.txtHidden5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHidden5.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtHidden5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHidden5.Location = New System.Drawing.Point(432, 617)
        Me.txtHidden5.Name = a.l.퍬퍨()
        Me.txtHidden5.Size = New System.Drawing.Size(48, 20)
        Me.txtHidden5.TabIndex = 190
        Me.txtHidden5.Visible = False
        '
        'txtHidden6
        '
        Me.txtHidden6.BackColor = System.Drawing.Color.White
        Me.txtHidden6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHidden6.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtHidden6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHidden6.Location = New System.Drawing.Point(376, 617)
        Me.txtHidden6.Name = a.l.퍬퍁()
        Me.txtHidden6.Size = New System.Drawing.Size(48, 20)
        Me.txtHidden6.TabIndex = 227
        Me.txtHidden6.Visible = False
        '
        'txtHidden7
        '
        Me.txtHidden7.BackColor = System.Drawing.Color.White
        Me.txtHidden7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHidden7.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtHidden7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHidden7.Location = New System.Drawing.Point(376, 639)
        Me.txtHidden7.Name = a.l.퍬퍥()
        Me.txtHidden7.Size = New System.Drawing.Size(48, 20)
        Me.txtHidden7.TabIndex = 228
        Me.txtHidden7.Visible = False
        '
        'txtHidden8
        '
        Me.txtHidden8.BackColor = System.Drawing.Color.White
        Me.txtHidden8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHidden8.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtHidden8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHidden8.Location = New System.Drawing.Point(432, 565)
        Me.txtHidden8.Name = a.l.퍬퍗()
        Me.txtHidden8.Size = New System.Drawing.Size(48, 20)
        Me.txtHidden8.TabIndex = 191
        Me.txtHidden8.Visible = False
        '
        'txtHidden9
        '
        Me.txtHidden9.BackColor = System.Drawing.Color.White
        Me.txtHidden9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHidden9.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtHidden9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHidden9.Location = New System.Drawing.Point(432, 639)
        Me.txtHidden9.Name = a.l.퍬퍟()
        Me.txtHidden9.Size = New System.Drawing.Size(48, 20)
        Me.txtHidden9.TabIndex = 192
        Me.txtHidden9.Visible = False
        '
        'txtHidden10
        '
        Me.txtHidden10.BackColor = System.Drawing.Color.White
        Me.txtHidden10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHidden10.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtHidden10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtHidden10.Location = New System.Drawing.Point(376, 565)
        Me.txtHidden10.Name = a.l.퍬팵()
        Me.txtHidden10.Size = New System.Drawing.Size(48, 20)
        Me.txtHidden10.TabIndex = 234
        Me.txtHidden10.Visible = False
        '
        'pnlContract
        '
        Me.pnlContract.AutoScroll = True
        Me.pnlContract.Controls.Add(Me.lvReceivables)
        Me.pnlContract.Controls.Add(Me.spltPanel)
        Me.pnlContract.Controls.Add(Me.pnlAdvanced)
        Me.pnlContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlContract.Font = New System.Drawing.Font(a.l.펈(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlContract.Location = New System.Drawing.Point(0, 0)
        Me.pnlContract.Name = a.l.퍝()
        Me.pnlContract.Size = New System.Drawing.Size(245, 416)
        Me.pnlContract.SkipBackColorOverride = True
        Me.pnlContract.SkipForeColorOverride = False
        Me.pnlContract.TabIndex = 1
        '
        'lvReceivables
        '
        Me.lvReceivables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvReceivables.FullRowSelect = True
        Me.lvReceivables.HideSelection = False
        Me.lvReceivables.Location = New System.Drawing.Point(0, 0)
        Me.lvReceivables.MultiSelect = False
        Me.lvReceivables.Name = a.l.퍺펈()
        Me.lvReceivables.Size = New System.Drawing.Size(245, 216)
        Me.lvReceivables.TabIndex = 4
        Me.lvReceivables.UseCompatibleStateImageBehavior = False
        Me.lvReceivables.View = System.Windows.Forms.View.Details
        '
        'spltPanel
        '
        Me.spltPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spltPanel.Location = New System.Drawing.Point(0, 216)
        Me.spltPanel.Name = a.l.퍺퍺()
        Me.spltPanel.Size = New System.Drawing.Size(245, 7)
        Me.spltPanel.TabIndex = 2
        Me.spltPanel.TabStop = False
        '
        'pnlAdvanced
        '
        Me.pnlAdvanced.AutoScroll = True
        Me.pnlAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAdvanced.Controls.Add(Me.txtCapProof3)
        Me.pnlAdvanced.Controls.Add(Me.txtCapCity3)
        Me.pnlAdvanced.Controls.Add(Me.lblAuditOnCreate)
        Me.pnlAdvanced.Controls.Add(Me.lblSearchString)
        Me.pnlAdvanced.Controls.Add(Me.ctrlExpiryDate)
        Me.pnlAdvanced.Controls.Add(Me.cmdOK)
        Me.pnlAdvanced.Controls.Add(Me.cmdCancel)
        Me.pnlAdvanced.Controls.Add(Me.lblDate)
        Me.pnlAdvanced.Controls.Add(Me.cmdLinkedContracts)
        Me.pnlAdvanced.Controls.Add(Me.txtSearchString)
        Me.pnlAdvanced.Controls.Add(Me.AuditOnCreate)
        Me.pnlAdvanced.Controls.Add(Me.Label7)
        Me.pnlAdvanced.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAdvanced.Font = New System.Drawing.Font(a.l.펈(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAdvanced.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAdvanced.Location = New System.Drawing.Point(0, 223)
        Me.pnlAdvanced.Name = a.l.퍺퍔()
        Me.pnlAdvanced.Size = New System.Drawing.Size(245, 193)
        Me.pnlAdvanced.SkipBackColorOverride = False
        Me.pnlAdvanced.SkipForeColorOverride = False
        Me.pnlAdvanced.TabIndex = 1
        '
        'txtCapProof3
        '
        Me.txtCapProof3.BackColor = System.Drawing.Color.White
        Me.txtCapProof3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapProof3.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapProof3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapProof3.Location = New System.Drawing.Point(65, 80)
        Me.txtCapProof3.Name = a.l.퍺펖()
        Me.txtCapProof3.Size = New System.Drawing.Size(64, 20)
        Me.txtCapProof3.TabIndex = 15
        Me.txtCapProof3.Visible = False
        '
        'txtCapCity3
        '
        Me.txtCapCity3.BackColor = System.Drawing.Color.White
        Me.txtCapCity3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCapCity3.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtCapCity3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCapCity3.Location = New System.Drawing.Point(64, 80)
        Me.txtCapCity3.Name = a.l.퍺퍩()
        Me.txtCapCity3.Size = New System.Drawing.Size(125, 20)
        Me.txtCapCity3.TabIndex = 13
        '
        'lblAuditOnCreate
        '
        Me.lblAuditOnCreate.AutoSize = True
        Me.lblAuditOnCreate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAuditOnCreate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.lblAuditOnCreate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuditOnCreate.Location = New System.Drawing.Point(8, 32)
        Me.lblAuditOnCreate.Name = a.l.퍺퍬()
        Me.lblAuditOnCreate.Size = New System.Drawing.Size(55, 13)
        Me.lblAuditOnCreate.SkipBackColorOverride = False
        Me.lblAuditOnCreate.SkipFontOverride = False
        Me.lblAuditOnCreate.SkipForeColorOverride = False
        Me.lblAuditOnCreate.TabIndex = 12
        Me.lblAuditOnCreate.Text = a.l.퍺펅()
        Me.lblAuditOnCreate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSearchString
        '
        Me.lblSearchString.AutoSize = True
        Me.lblSearchString.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSearchString.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.lblSearchString.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearchString.Location = New System.Drawing.Point(8, 8)
        Me.lblSearchString.Name = a.l.퍺펠()
        Me.lblSearchString.Size = New System.Drawing.Size(41, 13)
        Me.lblSearchString.SkipBackColorOverride = False
        Me.lblSearchString.SkipFontOverride = False
        Me.lblSearchString.SkipForeColorOverride = False
        Me.lblSearchString.TabIndex = 11
        Me.lblSearchString.Text = a.l.퍔펃()
        Me.lblSearchString.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctrlExpiryDate
        '
        Me.ctrlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctrlExpiryDate.ExpiryDate = a.l.퍺팬()
        Me.ctrlExpiryDate.ExpiryDates = Nothing
        Me.ctrlExpiryDate.Format = Nothing
        Me.ctrlExpiryDate.Location = New System.Drawing.Point(64, 56)
        Me.ctrlExpiryDate.Name = a.l.퍺퍰()
        Me.ctrlExpiryDate.SelectFirstExpiryDate = False
        Me.ctrlExpiryDate.Size = New System.Drawing.Size(120, 24)
        Me.ctrlExpiryDate.TabIndex = 8
        '
        'cmdOK
        '
        Me.cmdOK.ChangeBackGroundImageAtRunTime = False
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOK.Font = New System.Drawing.Font(a.l.펈(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdOK.ForeColor = System.Drawing.Color.White
        Me.cmdOK.Location = New System.Drawing.Point(127, 112)
        Me.cmdOK.Name = a.l.퍺퍖()
        Me.cmdOK.OverrideForeColor = False
        Me.cmdOK.Size = New System.Drawing.Size(68, 19)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = a.l.퍺퍎()
        '
        'cmdCancel
        '
        Me.cmdCancel.ChangeBackGroundImageAtRunTime = False
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Font = New System.Drawing.Font(a.l.펈(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.ForeColor = System.Drawing.Color.White
        Me.cmdCancel.Location = New System.Drawing.Point(51, 135)
        Me.cmdCancel.Name = a.l.퍺퍿()
        Me.cmdCancel.OverrideForeColor = False
        Me.cmdCancel.Size = New System.Drawing.Size(142, 18)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = a.l.퍺퍪()
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDate.Location = New System.Drawing.Point(8, 60)
        Me.lblDate.Name = a.l.퍺팱()
        Me.lblDate.Size = New System.Drawing.Size(51, 13)
        Me.lblDate.SkipBackColorOverride = False
        Me.lblDate.SkipFontOverride = False
        Me.lblDate.SkipForeColorOverride = False
        Me.lblDate.TabIndex = 5
        Me.lblDate.Text = a.l.퍺퍤()
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdLinkedContracts
        '
        Me.cmdLinkedContracts.ChangeBackGroundImageAtRunTime = False
        Me.cmdLinkedContracts.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLinkedContracts.Font = New System.Drawing.Font(a.l.펈(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdLinkedContracts.ForeColor = System.Drawing.Color.White
        Me.cmdLinkedContracts.Location = New System.Drawing.Point(50, 112)
        Me.cmdLinkedContracts.Name = a.l.퍺팿()
        Me.cmdLinkedContracts.OverrideForeColor = False
        Me.cmdLinkedContracts.Size = New System.Drawing.Size(68, 19)
        Me.cmdLinkedContracts.TabIndex = 2
        Me.cmdLinkedContracts.Text = a.l.퍺퍲()
        '
        'txtSearchString
        '
        Me.txtSearchString.BackColor = System.Drawing.Color.White
        Me.txtSearchString.Choices = New String(-1) {}
        Me.txtSearchString.ChoiceswithBlank = New String(-1) {}
        Me.txtSearchString.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSearchString.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.txtSearchString.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSearchString.Location = New System.Drawing.Point(64, 6)
        Me.txtSearchString.Name = a.l.퍺퍂()
        Me.txtSearchString.Size = New System.Drawing.Size(125, 21)
        Me.txtSearchString.TabIndex = 0
        '
        'AuditOnCreate
        '
        Me.AuditOnCreate.BackColor = System.Drawing.Color.White
        Me.AuditOnCreate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AuditOnCreate.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.AuditOnCreate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AuditOnCreate.Location = New System.Drawing.Point(64, 32)
        Me.AuditOnCreate.Name = a.l.퍺퍄()
        Me.AuditOnCreate.Size = New System.Drawing.Size(125, 20)
        Me.AuditOnCreate.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font(a.l.펈(), 8.25!)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 80)
        Me.Label7.Name = a.l.퍺퍭()
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.SkipBackColorOverride = False
        Me.Label7.SkipFontOverride = False
        Me.Label7.SkipForeColorOverride = False
        Me.Label7.TabIndex = 14
        Me.Label7.Text = a.l.퍺퍅()
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlRef
        '
        Me.pnlRef.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRef.Controls.Add(Me.tabControl)
        Me.pnlRef.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRef.Font = New System.Drawing.Font(a.l.펈(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRef.Location = New System.Drawing.Point(245, 0)
        Me.pnlRef.Name = a.l.퍺펗()
        Me.pnlRef.Size = New System.Drawing.Size(579, 416)
        Me.pnlRef.SkipBackColorOverride = False
        Me.pnlRef.SkipForeColorOverride = False
        Me.pnlRef.TabIndex = 4
        '
        'frmContract
        '
        Me.AcceptButton = Me.cmdLinkedContracts
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(824, 438)
        Me.Controls.Add(Me.pnlRef)
        Me.Controls.Add(Me.pnlContract)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MyText = a.l.퍬퍽()
        Me.Name = a.l.퍬퍌()
        Me.Text = a.l.퍬퍽()
        Me.Controls.SetChildIndex(Me.pnlContract, 0)
        Me.Controls.SetChildIndex(Me.pnlRef, 0)
        Me.tabControl.ResumeLayout(False)
        Me.TabPage.ResumeLayout(False)
        Me.TabPage.PerformLayout()
        Me.pnlContract.ResumeLayout(False)
        Me.pnlAdvanced.ResumeLayout(False)
        Me.pnlAdvanced.PerformLayout()
        Me.pnlRef.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    ''' <summary>
    ''' Fills pnlRef with owner-drawn fixed tabs 26 pixels tall and holds only TabPage.
    ''' </summary>
    Friend WithEvents tabControl As GUI.cmpTabControl
    ''' <summary>
    ''' Visible children reach y=395 (txtCapClientNumber) on a page 365 pixels tall, so AutoScroll
    ''' must stay on or the bottom rows are cut off.
    ''' </summary>
    Friend WithEvents TabPage As GUI.cmpTabPage
    Friend WithEvents txtAuthHVAC As GUI.cmpTextbox
    Friend WithEvents txtChkHVACDescriptor As GUI.cmpTextbox
    Friend WithEvents txtCapCity As GUI.cmpTextbox
    Friend WithEvents txtCapProof As GUI.cmpTextbox
    Friend WithEvents txtCapState As GUI.cmpTextbox
    Friend WithEvents txtCapMarketValue As GUI.cmpTextbox
    Friend WithEvents txtCapLOC As GUI.cmpTextbox
    Friend WithEvents txtCapModifiedUser As GUI.cmpTextbox
    Friend WithEvents txtCapClientNumber2 As GUI.cmpTextbox
    ''' <summary>
    ''' This is a cmpLabel despite its txt prefix, so it shows text and takes no input.
    ''' </summary>
    Friend WithEvents txtCapClientNumber As GUI.cmpLabel
    Friend WithEvents chkCapMultipleCert As GUI.cmpCheckbox
    Friend WithEvents chkMergerLien As GUI.cmpCheckbox
    Friend WithEvents chkUCC As GUI.cmpCheckbox
    Friend WithEvents chkFreeAndClear As GUI.cmpCheckbox
    Friend WithEvents txtCapRecDate As GUI.cmpTextbox
    Friend WithEvents txtCapEffDate As GUI.cmpTextbox
    Friend WithEvents txtCapCurrentDate As GUI.cmpTextbox
    Friend WithEvents txtCapModifiedDate As GUI.cmpTextbox
    Friend WithEvents txtCapExpDate As GUI.cmpTextbox
    Friend WithEvents txtCapAssignmentDate As GUI.cmpTextbox
    Friend WithEvents txtCapPrnInv As GUI.cmpTextbox
    Friend WithEvents txtCapUpdatePurchasedDate As GUI.cmpTextbox
    Friend WithEvents txtCapRelSatDate As GUI.cmpTextbox
    Friend WithEvents txtCapOrigDate As GUI.cmpTextbox
    Friend WithEvents rctClientAddress As GUI.cmpTextbox
    Friend WithEvents rctClientAddressNotice2 As GUI.cmpTextbox
    Friend WithEvents rctClientAddressNotice As GUI.cmpTextbox
    Friend WithEvents rctTitleCo As GUI.cmpTextbox
    Friend WithEvents rctCreditor As GUI.cmpTextbox
    Friend WithEvents rctEstate As GUI.cmpTextbox
    Friend WithEvents rctEstate2 As GUI.cmpTextbox
    Friend WithEvents rctBenefName As GUI.cmpTextbox
    Friend WithEvents rctBenefAddress As GUI.cmpTextbox
    Friend WithEvents rctClient As GUI.cmpTextbox
    Friend WithEvents rctBenef As GUI.cmpTextbox
    Friend WithEvents txtCapIntRate As GUI.cmpTextbox
    Friend WithEvents txtCapLien As GUI.cmpTextbox
    Friend WithEvents txtCapDescPropInsured As GUI.cmpTextbox
    Friend WithEvents txtCapLegal As GUI.cmpTextbox
    Friend WithEvents txtCapType As GUI.cmpTextbox
    Friend WithEvents txtCapAddress As GUI.cmpTextbox
    Friend WithEvents txtCapComments As GUI.cmpTextbox
    Friend WithEvents txtCapPayment As GUI.cmpTextbox
    Friend WithEvents txtCapDiary As GUI.cmpTextbox
    Friend WithEvents txtCapUpdateInsuredDate As GUI.cmpTextbox
    Friend WithEvents rctNameInCare As GUI.cmpTextbox
    Friend WithEvents txtCapZip As GUI.cmpTextbox
    Friend WithEvents txtCapState2 As GUI.cmpTextbox
    Friend WithEvents txtCapCounty2 As GUI.cmpTextbox
    Friend WithEvents txtCapName As GUI.cmpTextbox
    Friend WithEvents txtCapEmail As GUI.cmpTextbox
    Friend WithEvents txtCapFax As GUI.cmpTextbox
    Friend WithEvents txtCapDaytimePhone As GUI.cmpTextbox
    Friend WithEvents txtCapExt As GUI.cmpTextbox
    Friend WithEvents txtCapLoanType2 As GUI.cmpTextbox
    Friend WithEvents rctAttorneyInfo As GUI.cmpTextbox
    Friend WithEvents txtHidden1 As GUI.cmpTextbox
    Friend WithEvents txtHidden2 As GUI.cmpTextbox
    Friend WithEvents txtHidden3 As GUI.cmpTextbox
    ''' <summary>
    ''' Names of these labels do not match the row they sit in. For example, txtCapAddress2 at
    ''' (16,30) lines up with txtCapExpDate at (157,30). Use Location, not the name, to find a row's
    ''' caption.
    ''' </summary>
    Friend WithEvents txtCapWhereFile As GUI.cmpLabel
    Friend WithEvents txtCapAddress2 As GUI.cmpLabel
    Friend WithEvents txtCapComments2 As GUI.cmpLabel
    Friend WithEvents txtCapPayment2 As GUI.cmpLabel
    Friend WithEvents txtCapDiary2 As GUI.cmpLabel
    Friend WithEvents lblCapComments As GUI.cmpLabel
    Friend WithEvents lblCapPayment As GUI.cmpLabel
    Friend WithEvents lblCapDiary As GUI.cmpLabel
    Friend WithEvents lblCapUpdateInsuredDate As GUI.cmpLabel
    Friend WithEvents txtCapEffDate2 As GUI.cmpLabel
    Friend WithEvents txtCapCurrentDate2 As GUI.cmpLabel
    Friend WithEvents txtCapModifiedDate2 As GUI.cmpLabel
    Friend WithEvents txtCapExpDate2 As GUI.cmpLabel
    Friend WithEvents txtCapAssignmentDate2 As GUI.cmpLabel
    Friend WithEvents txtCapPrnInv2 As GUI.cmpLabel
    Friend WithEvents txtCapUpdatePurchasedDate2 As GUI.cmpLabel
    Friend WithEvents txtCapRelSatDate2 As GUI.cmpLabel
    Friend WithEvents txtCapOrigDate2 As GUI.cmpLabel
    Friend WithEvents rctClientAddress2 As GUI.cmpLabel
    Friend WithEvents rctClientAddressNotice22 As GUI.cmpLabel
    Friend WithEvents lblClientAddressNotice2 As GUI.cmpLabel
    Friend WithEvents rctTitleCo2 As GUI.cmpLabel
    Friend WithEvents rctCreditor2 As GUI.cmpLabel
    Friend WithEvents lblEstate2 As GUI.cmpLabel
    Friend WithEvents rctEstate3 As GUI.cmpLabel
    Friend WithEvents rctBenefName2 As GUI.cmpLabel
    Friend WithEvents rctBenefAddress2 As GUI.cmpLabel
    Friend WithEvents rctClient2 As GUI.cmpLabel
    Friend WithEvents rctBenef2 As GUI.cmpLabel
    Friend WithEvents txtCapDescPropInsured2 As GUI.cmpLabel
    Friend WithEvents txtCapMarketValue2 As GUI.cmpLabel
    Friend WithEvents txtCapLOC2 As GUI.cmpLabel
    Friend WithEvents txtCapModifiedUser2 As GUI.cmpLabel
    Friend WithEvents txtCapCity2 As GUI.cmpLabel
    Friend WithEvents txtCapProof2 As GUI.cmpLabel
    Friend WithEvents lblCapState2 As GUI.cmpLabel
    Friend WithEvents rctAttorneyInfo2 As GUI.cmpLabel
    Friend WithEvents txtAuthHVAC2 As GUI.cmpLabel
    Friend WithEvents txtChkHVACDescriptor2 As GUI.cmpLabel
    Friend WithEvents lblCapState3 As GUI.cmpLabel
    Friend WithEvents lblCapProof3 As GUI.cmpLabel
    Friend WithEvents txtCapWhereFile2 As GUI.cmpLabel
    Friend WithEvents txtCapDaytimePhone2 As GUI.cmpLabel
    Friend WithEvents txtCapCounty As GUI.cmpLabel
    ''' <summary>
    ''' txtExtra1 to txtExtra3 share TabIndex 261 with txtCapCity, and txtExtra4 shares 262 with
    ''' txtChkHVACDescriptor. Among equal indexes, tab order falls back to child order.
    ''' </summary>
    Friend WithEvents txtExtra1 As GUI.cmpTextbox
    Friend WithEvents txtExtra2 As GUI.cmpTextbox
    Friend WithEvents txtExtra3 As GUI.cmpTextbox
    Friend WithEvents txtExtra4 As GUI.cmpTextbox
    ''' <summary>
    ''' txtHidden4 to txtHidden10 are invisible and placed below the page's visible area, so they
    ''' only hold values and the user never sees them.
    ''' </summary>
    Friend WithEvents txtHidden4 As GUI.cmpTextbox
    Friend WithEvents txtHidden5 As GUI.cmpTextbox
    Friend WithEvents txtHidden6 As GUI.cmpTextbox
    Friend WithEvents txtHidden7 As GUI.cmpTextbox
    Friend WithEvents txtHidden8 As GUI.cmpTextbox
    Friend WithEvents txtHidden9 As GUI.cmpTextbox
    Friend WithEvents txtHidden10 As GUI.cmpTextbox
    Friend WithEvents pnlContract As GUI.cmpPanel
    ''' <summary>
    ''' The list fills what is left of pnlContract in Details view with single full-row selection.
    ''' It gets its columns elsewhere.
    ''' </summary>
    Friend WithEvents lvReceivables As System.Windows.Forms.ListView
    ''' <summary>
    ''' pnlAdvanced was added after the splitter, so it docks to the bottom first. The splitter
    ''' docks just above it, and dragging the splitter resizes pnlAdvanced.
    ''' </summary>
    Friend WithEvents spltPanel As System.Windows.Forms.Splitter
    Friend WithEvents pnlAdvanced As GUI.cmpPanel
    ''' <summary>
    ''' This field sits almost exactly on txtCapCity3 at (64,80) and stays hidden, so only
    ''' txtCapCity3 is seen there.
    ''' </summary>
    Friend WithEvents txtCapProof3 As GUI.cmpTextbox
    Friend WithEvents txtCapCity3 As GUI.cmpTextbox
    Friend WithEvents lblAuditOnCreate As GUI.cmpLabel
    Friend WithEvents lblSearchString As GUI.cmpLabel
    ''' <summary>
    ''' The designer starts this control with CurrentDate set to DateTime.MinValue and null date
    ''' lists, so real values must be set before use.
    ''' </summary>
    Friend WithEvents ctrlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents cmdOK As GUI.cmpButton
    Friend WithEvents cmdCancel As GUI.cmpButton
    Friend WithEvents lblDate As GUI.cmpLabel
    ''' <summary>
    ''' This button is the form's AcceptButton, so Enter triggers it, not cmdOK. KeyPreview also
    ''' lets the form see keys before its controls do.
    ''' </summary>
    Friend WithEvents cmdLinkedContracts As GUI.cmpButton
    ''' <summary>
    ''' Starts with zero-length Choices and ChoiceswithBlank arrays, so it offers no suggestions
    ''' until they are filled.
    ''' </summary>
    Friend WithEvents txtSearchString As GUI.AutoCompleteTextBox
    Friend WithEvents AuditOnCreate As GUI.cmpTextbox
    Friend WithEvents Label7 As GUI.cmpLabel
    Friend WithEvents pnlRef As GUI.cmpPanel

End Class

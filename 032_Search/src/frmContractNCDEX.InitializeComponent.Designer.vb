Partial Public Class frmContractNCDEX
	Inherits GUI.cmpForm
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.tabControl = New GUI.cmpTabControl(Me.components)
		Me.t1 = New GUI.cmpTabPage(Me.components)
		Me.txtStockCsvFile = New GUI.cmpTextbox(Me.components)
		Me.txtWatchFolder = New GUI.cmpTextbox(Me.components)
		Me.txtFilterW = New GUI.cmpTextbox(Me.components)
		Me.txtFilterG = New GUI.cmpTextbox(Me.components)
		Me.txtFilterR = New GUI.cmpTextbox(Me.components)
		Me.cmpLabel24 = New GUI.cmpLabel(Me.components)
		Me.txtNotes = New GUI.cmpTextbox(Me.components)
		Me.cmpLabel22 = New GUI.cmpLabel(Me.components)
		Me.txtRepeat = New GUI.cmpTextbox(Me.components)
		Me.cmpLabel21 = New GUI.cmpLabel(Me.components)
		Me.txtLTPGTE = New GUI.cmpTextbox(Me.components)
		Me.cmpLabel20 = New GUI.cmpLabel(Me.components)
		Me.txtSizeT = New GUI.cmpTextbox(Me.components)
		Me.cmpLabel19 = New GUI.cmpLabel(Me.components)
		Me.txtSizeS = New GUI.cmpTextbox(Me.components)
		Me.cmpLabel18 = New GUI.cmpLabel(Me.components)
		Me.txtSizeR = New GUI.cmpTextbox(Me.components)
		Me.cmpLabel17 = New GUI.cmpLabel(Me.components)
		Me.txtVolumeTh = New GUI.cmpTextbox(Me.components)
		Me.cmpLabel16 = New GUI.cmpLabel(Me.components)
		Me.txtSetting302 = New GUI.cmpTextbox(Me.components)
		Me.lblSetting301 = New GUI.cmpLabel(Me.components)
		Me.txtSetting300 = New GUI.cmpTextbox(Me.components)
		Me.lblSetting299 = New GUI.cmpLabel(Me.components)
		Me.chkAutoSearch = New GUI.cmpCheckbox(Me.components)
		Me.chkMarketMakingIdea = New GUI.cmpCheckbox(Me.components)
		Me.chkOutputIdeaToAudio = New GUI.cmpCheckbox(Me.components)
		Me.chkReadIdeasFromClipboard = New GUI.cmpCheckbox(Me.components)
		Me.chkSaveOutputIdea = New GUI.cmpCheckbox(Me.components)
		Me.cmpLabel23 = New GUI.cmpLabel(Me.components)
		Me.cmpLabel15 = New GUI.cmpLabel(Me.components)
		Me.cmpLabel14 = New GUI.cmpLabel(Me.components)
		Me.cmpLabel13 = New GUI.cmpLabel(Me.components)
		Me.cmpLabel12 = New GUI.cmpLabel(Me.components)
		Me.cmpLabel11 = New GUI.cmpLabel(Me.components)
		Me.cmpLabel10 = New GUI.cmpLabel(Me.components)
		Me.cmpLabel9 = New GUI.cmpLabel(Me.components)
		Me.cmpLabel8 = New GUI.cmpLabel(Me.components)
		Me.cmpLabel7 = New GUI.cmpLabel(Me.components)
		Me.txtExpiryDateAction = New GUI.cmpTextbox(Me.components)
		Me.txtCloseAdj = New GUI.cmpTextbox(Me.components)
		Me.txtPerChange = New GUI.cmpTextbox(Me.components)
		Me.txtPer = New GUI.cmpTextbox(Me.components)
		Me.txtBuySell = New GUI.cmpTextbox(Me.components)
		Me.txtLTPEsTime = New GUI.cmpTextbox(Me.components)
		Me.txtAsk = New GUI.cmpTextbox(Me.components)
		Me.txtBid = New GUI.cmpTextbox(Me.components)
		Me.txtLTPExpi = New GUI.cmpTextbox(Me.components)
		Me.txtLTPCond = New GUI.cmpTextbox(Me.components)
		Me.txtValueLTP = New GUI.cmpTextbox(Me.components)
		Me.txtKeyLTP = New GUI.cmpTextbox(Me.components)
		Me.txtValuse = New GUI.cmpTextbox(Me.components)
		Me.txtKey = New GUI.cmpTextbox(Me.components)
		Me.txtFDate = New GUI.cmpTextbox(Me.components)
		Me.txtFYearMon = New GUI.cmpTextbox(Me.components)
		Me.txtFYear = New GUI.cmpTextbox(Me.components)
		Me.txtExpiryDate = New GUI.cmpTextbox(Me.components)
		Me.txtStrikePrice = New GUI.cmpTextbox(Me.components)
		Me.cmpLabel6 = New GUI.cmpLabel(Me.components)
		Me.chkAddtoExcel = New GUI.cmpCheckbox(Me.components)
		Me.chkSkipSaveBook = New GUI.cmpCheckbox(Me.components)
		Me.chkSkipAddToBook = New GUI.cmpCheckbox(Me.components)
		Me.chkSkipFirstBook = New GUI.cmpCheckbox(Me.components)
		Me.txtExpiryDatePE = New GUI.cmpTextbox(Me.components)
		Me.txtRuleReturnDaysFromTodayPE = New GUI.cmpTextbox(Me.components)
		Me.txtIsRuleReturnDaysFromToday = New GUI.cmpTextbox(Me.components)
		Me.txtAPIKey = New GUI.cmpTextbox(Me.components)
		Me.txtPreMarketOHLC = New GUI.cmpTextbox(Me.components)
		Me.txtThresholdOHLC = New GUI.cmpTextbox(Me.components)
		Me.txtIPTS13_ClientId = New GUI.cmpTextbox(Me.components)
		Me.txtPrevDayCurrDayOHLC = New GUI.cmpTextbox(Me.components)
		Me.txtContractExpiryMY = New GUI.cmpTextbox(Me.components)
		Me.txtContractExpiryM = New GUI.cmpTextbox(Me.components)
		Me.txtContractExpiryY = New GUI.cmpTextbox(Me.components)
		Me.txtContractExpiry = New GUI.cmpTextbox(Me.components)
		Me.txtAccountingDB = New GUI.cmpTextbox(Me.components)
		Me.txtContractName = New GUI.cmpTextbox(Me.components)
		Me.txtValueLTQ = New GUI.cmpTextbox(Me.components)
		Me.txtValuseLTP = New GUI.cmpTextbox(Me.components)
		Me.txtStrikePattern = New GUI.cmpTextbox(Me.components)
		Me.txtExpiryPattern = New GUI.cmpTextbox(Me.components)
		Me.txtInstrument_Pattern = New GUI.cmpTextbox(Me.components)
		Me.txtBankersNiftyFilterW = New GUI.cmpTextbox(Me.components)
		Me.txtPERangeGreen = New GUI.cmpTextbox(Me.components)
		Me.txtTradeThisToOthers = New GUI.cmpTextbox(Me.components)
		Me.txtSendMessageToAllOns = New GUI.cmpTextbox(Me.components)
		Me.txtFilterWWithoutGMT = New GUI.cmpTextbox(Me.components)
		Me.txtTradeMeToOthers = New GUI.cmpTextbox(Me.components)
		Me.txtSPOT = New GUI.cmpTextbox(Me.components)
		Me.txtTradeThisWithOrderInMyAcToOthers = New GUI.cmpTextbox(Me.components)
		Me.txtMessageWithaMistake = New GUI.cmpTextbox(Me.components)
		Me.txtTradeNowToOtherAcbyOwnOrder = New GUI.cmpTextbox(Me.components)
		Me.txtTradeThisNowToDPM = New GUI.cmpTextbox(Me.components)
		Me.txtIDVOrDIndex = New GUI.cmpTextbox(Me.components)
		Me.txtBitmapFilePath = New GUI.cmpTextbox(Me.components)
		Me.txtIsUseLogIndexPartOfBitmap = New GUI.cmpTextbox(Me.components)
		Me.txtIstatus = New GUI.cmpTextbox(Me.components)
		Me.txtRule = New GUI.cmpTextbox(Me.components)
		Me.txtDefaultSearch = New GUI.cmpTextbox(Me.components)
		Me.txtMarket = New GUI.cmpTextbox(Me.components)
		Me.txtRuleReturnDaysFromToday = New GUI.cmpTextbox(Me.components)
		Me.txtContractExpiryMY2 = New GUI.cmpTextbox(Me.components)
		Me.txtHourBeginAtFormat = New GUI.cmpTextbox(Me.components)
		Me.txtMinuteBeginAtFormat = New GUI.cmpTextbox(Me.components)
		Me.txtSecondBeginAtFormat = New GUI.cmpTextbox(Me.components)
		Me.txtMilliSecondBeginAtFormat = New GUI.cmpTextbox(Me.components)
		Me.txtSearchThis = New GUI.cmpTextbox(Me.components)
		Me.lblContractAPIKey = New GUI.cmpLabel(Me.components)
		Me.lblCookie = New GUI.cmpLabel(Me.components)
		Me.lblUN = New GUI.cmpLabel(Me.components)
		Me.lblIDV = New GUI.cmpLabel(Me.components)
		Me.lblSP13R = New GUI.cmpLabel(Me.components)
		Me.lblS = New GUI.cmpLabel(Me.components)
		Me.lblSPOT = New GUI.cmpLabel(Me.components)
		Me.lblExpiry = New GUI.cmpLabel(Me.components)
		Me.lblExpiryM = New GUI.cmpLabel(Me.components)
		Me.lblExpiryY = New GUI.cmpLabel(Me.components)
		Me.lblAD = New GUI.cmpLabel(Me.components)
		Me.lblCN = New GUI.cmpLabel(Me.components)
		Me.lblCP = New GUI.cmpLabel(Me.components)
		Me.lblContractExpiryMY2 = New GUI.cmpLabel(Me.components)
		Me.lblContractExpiryM2 = New GUI.cmpLabel(Me.components)
		Me.lblPerChange = New GUI.cmpLabel(Me.components)
		Me.lblPE = New GUI.cmpLabel(Me.components)
		Me.lblWatchFolder = New GUI.cmpLabel(Me.components)
		Me.lblAPIP = New GUI.cmpLabel(Me.components)
		Me.lblPerChangeF = New GUI.cmpLabel(Me.components)
		Me.lblLTPESimulator = New GUI.cmpLabel(Me.components)
		Me.lblPerChangerF = New GUI.cmpLabel(Me.components)
		Me.lblStockCsvFile = New GUI.cmpLabel(Me.components)
		Me.lblKeyRef = New GUI.cmpLabel(Me.components)
		Me.lblLTPEsL = New GUI.cmpLabel(Me.components)
		Me.lblAS = New GUI.cmpLabel(Me.components)
		Me.lblAPID = New GUI.cmpLabel(Me.components)
		Me.lblWFF = New GUI.cmpLabel(Me.components)
		Me.lblExpiryPE = New GUI.cmpLabel(Me.components)
		Me.lblIsRuleReturnDaysFromToday = New GUI.cmpLabel(Me.components)
		Me.lblFilterPerChangeF = New GUI.cmpLabel(Me.components)
		Me.lblLimitChartPerChange = New GUI.cmpLabel(Me.components)
		Me.lblEE = New GUI.cmpLabel(Me.components)
		Me.lblFilterPERange = New GUI.cmpLabel(Me.components)
		Me.lblTradeThisIdeaToTMC = New GUI.cmpLabel(Me.components)
		Me.lblTradeThisNowOnOtherACFutOpts = New GUI.cmpLabel(Me.components)
		Me.lblTradeThisNowToDPM = New GUI.cmpLabel(Me.components)
		Me.lblTradeThisNowReverse = New GUI.cmpLabel(Me.components)
		Me.lblMessagewithaMistake = New GUI.cmpLabel(Me.components)
		Me.lblLastTradeAt = New GUI.cmpLabel(Me.components)
		Me.lblPlaySound = New GUI.cmpLabel(Me.components)
		Me.cmpLabel4 = New GUI.cmpLabel(Me.components)
		Me.lblBitmapFilePath = New GUI.cmpLabel(Me.components)
		Me.cmpLabel2 = New GUI.cmpLabel(Me.components)
		Me.txtOutputQualifierListDeliveryQualifiedOrderItem = New GUI.cmpTextbox(Me.components)
		Me.txtHourBeginAt = New GUI.cmpTextbox(Me.components)
		Me.txtMinuteBeginAt = New GUI.cmpTextbox(Me.components)
		Me.txtHidden227 = New GUI.cmpTextbox(Me.components)
		Me.txtHidden228 = New GUI.cmpTextbox(Me.components)
		Me.txtSecondBeginAt = New GUI.cmpTextbox(Me.components)
		Me.txtHidden192 = New GUI.cmpTextbox(Me.components)
		Me.txtMilliSecondBeginAt = New GUI.cmpTextbox(Me.components)
		Me.panelR = New GUI.cmpPanel(Me.components)
		Me.lvRAP = New System.Windows.Forms.ListView()
		Me.sp1 = New System.Windows.Forms.Splitter()
		Me.panelButtons = New GUI.cmpPanel(Me.components)
		Me.txtD = New GUI.cmpTextbox(Me.components)
		Me.txtKeyName = New GUI.cmpTextbox(Me.components)
		Me.lblD = New GUI.cmpLabel(Me.components)
		Me.lblKeyName = New GUI.cmpLabel(Me.components)
		Me.dtpExpiryDate = New ExpiryDateControl.ExpiryDateControl()
		Me.btnAction = New GUI.cmpButton(Me.components)
		Me.cmpButton2 = New GUI.cmpButton(Me.components)
		Me.txtInstrumentX = New GUI.cmpLabel(Me.components)
		Me.cmpButton1 = New GUI.cmpButton(Me.components)
		Me.txtNearestStrikePricedKeyControl = New GUI.AutoCompleteTextBox()
		Me.txtSearch = New GUI.cmpTextbox(Me.components)
		Me.lblSearch = New GUI.cmpLabel(Me.components)
		Me.panelButtonsTop = New GUI.cmpPanel(Me.components)
		Me.tabControl.SuspendLayout
		Me.t1.SuspendLayout
		Me.panelR.SuspendLayout
		Me.panelButtons.SuspendLayout
		Me.panelButtonsTop.SuspendLayout
		Me.SuspendLayout
		'
		'tabControl
		'
		Me.tabControl.Controls.Add(Me.t1)
		Me.tabControl.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tabControl.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.tabControl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabControl.Location = New System.Drawing.Point(0, 0)
		Me.tabControl.Name = "tabControl"
		Me.tabControl.SelectedIndex = 0
		Me.tabControl.Size = New System.Drawing.Size(723, 558)
		Me.tabControl.TabIndex = 6
		'
		't1
		'
		Me.t1.AutoScroll = true
		Me.t1.BackColor = System.Drawing.SystemColors.Control
		Me.t1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.t1.Controls.Add(Me.txtStockCsvFile)
		Me.t1.Controls.Add(Me.txtWatchFolder)
		Me.t1.Controls.Add(Me.txtFilterW)
		Me.t1.Controls.Add(Me.txtFilterG)
		Me.t1.Controls.Add(Me.txtFilterR)
		Me.t1.Controls.Add(Me.cmpLabel24)
		Me.t1.Controls.Add(Me.txtNotes)
		Me.t1.Controls.Add(Me.cmpLabel22)
		Me.t1.Controls.Add(Me.txtRepeat)
		Me.t1.Controls.Add(Me.cmpLabel21)
		Me.t1.Controls.Add(Me.txtLTPGTE)
		Me.t1.Controls.Add(Me.cmpLabel20)
		Me.t1.Controls.Add(Me.txtSizeT)
		Me.t1.Controls.Add(Me.cmpLabel19)
		Me.t1.Controls.Add(Me.txtSizeS)
		Me.t1.Controls.Add(Me.cmpLabel18)
		Me.t1.Controls.Add(Me.txtSizeR)
		Me.t1.Controls.Add(Me.cmpLabel17)
		Me.t1.Controls.Add(Me.txtVolumeTh)
		Me.t1.Controls.Add(Me.cmpLabel16)
		Me.t1.Controls.Add(Me.txtSetting302)
		Me.t1.Controls.Add(Me.lblSetting301)
		Me.t1.Controls.Add(Me.txtSetting300)
		Me.t1.Controls.Add(Me.lblSetting299)
		Me.t1.Controls.Add(Me.chkAutoSearch)
		Me.t1.Controls.Add(Me.chkMarketMakingIdea)
		Me.t1.Controls.Add(Me.chkOutputIdeaToAudio)
		Me.t1.Controls.Add(Me.chkReadIdeasFromClipboard)
		Me.t1.Controls.Add(Me.chkSaveOutputIdea)
		Me.t1.Controls.Add(Me.cmpLabel23)
		Me.t1.Controls.Add(Me.cmpLabel15)
		Me.t1.Controls.Add(Me.cmpLabel14)
		Me.t1.Controls.Add(Me.cmpLabel13)
		Me.t1.Controls.Add(Me.cmpLabel12)
		Me.t1.Controls.Add(Me.cmpLabel11)
		Me.t1.Controls.Add(Me.cmpLabel10)
		Me.t1.Controls.Add(Me.cmpLabel9)
		Me.t1.Controls.Add(Me.cmpLabel8)
		Me.t1.Controls.Add(Me.cmpLabel7)
		Me.t1.Controls.Add(Me.txtExpiryDateAction)
		Me.t1.Controls.Add(Me.txtCloseAdj)
		Me.t1.Controls.Add(Me.txtPerChange)
		Me.t1.Controls.Add(Me.txtPer)
		Me.t1.Controls.Add(Me.txtBuySell)
		Me.t1.Controls.Add(Me.txtLTPEsTime)
		Me.t1.Controls.Add(Me.txtAsk)
		Me.t1.Controls.Add(Me.txtBid)
		Me.t1.Controls.Add(Me.txtLTPExpi)
		Me.t1.Controls.Add(Me.txtLTPCond)
		Me.t1.Controls.Add(Me.txtValueLTP)
		Me.t1.Controls.Add(Me.txtKeyLTP)
		Me.t1.Controls.Add(Me.txtValuse)
		Me.t1.Controls.Add(Me.txtKey)
		Me.t1.Controls.Add(Me.txtFDate)
		Me.t1.Controls.Add(Me.txtFYearMon)
		Me.t1.Controls.Add(Me.txtFYear)
		Me.t1.Controls.Add(Me.txtExpiryDate)
		Me.t1.Controls.Add(Me.txtStrikePrice)
		Me.t1.Controls.Add(Me.cmpLabel6)
		Me.t1.Controls.Add(Me.chkAddtoExcel)
		Me.t1.Controls.Add(Me.chkSkipSaveBook)
		Me.t1.Controls.Add(Me.chkSkipAddToBook)
		Me.t1.Controls.Add(Me.chkSkipFirstBook)
		Me.t1.Controls.Add(Me.txtExpiryDatePE)
		Me.t1.Controls.Add(Me.txtRuleReturnDaysFromTodayPE)
		Me.t1.Controls.Add(Me.txtIsRuleReturnDaysFromToday)
		Me.t1.Controls.Add(Me.txtAPIKey)
		Me.t1.Controls.Add(Me.txtPreMarketOHLC)
		Me.t1.Controls.Add(Me.txtThresholdOHLC)
		Me.t1.Controls.Add(Me.txtIPTS13_ClientId)
		Me.t1.Controls.Add(Me.txtPrevDayCurrDayOHLC)
		Me.t1.Controls.Add(Me.txtContractExpiryMY)
		Me.t1.Controls.Add(Me.txtContractExpiryM)
		Me.t1.Controls.Add(Me.txtContractExpiryY)
		Me.t1.Controls.Add(Me.txtContractExpiry)
		Me.t1.Controls.Add(Me.txtAccountingDB)
		Me.t1.Controls.Add(Me.txtContractName)
		Me.t1.Controls.Add(Me.txtValueLTQ)
		Me.t1.Controls.Add(Me.txtValuseLTP)
		Me.t1.Controls.Add(Me.txtStrikePattern)
		Me.t1.Controls.Add(Me.txtExpiryPattern)
		Me.t1.Controls.Add(Me.txtInstrument_Pattern)
		Me.t1.Controls.Add(Me.txtBankersNiftyFilterW)
		Me.t1.Controls.Add(Me.txtPERangeGreen)
		Me.t1.Controls.Add(Me.txtTradeThisToOthers)
		Me.t1.Controls.Add(Me.txtSendMessageToAllOns)
		Me.t1.Controls.Add(Me.txtFilterWWithoutGMT)
		Me.t1.Controls.Add(Me.txtTradeMeToOthers)
		Me.t1.Controls.Add(Me.txtSPOT)
		Me.t1.Controls.Add(Me.txtTradeThisWithOrderInMyAcToOthers)
		Me.t1.Controls.Add(Me.txtMessageWithaMistake)
		Me.t1.Controls.Add(Me.txtTradeNowToOtherAcbyOwnOrder)
		Me.t1.Controls.Add(Me.txtTradeThisNowToDPM)
		Me.t1.Controls.Add(Me.txtIDVOrDIndex)
		Me.t1.Controls.Add(Me.txtBitmapFilePath)
		Me.t1.Controls.Add(Me.txtIsUseLogIndexPartOfBitmap)
		Me.t1.Controls.Add(Me.txtIstatus)
		Me.t1.Controls.Add(Me.txtRule)
		Me.t1.Controls.Add(Me.txtDefaultSearch)
		Me.t1.Controls.Add(Me.txtMarket)
		Me.t1.Controls.Add(Me.txtRuleReturnDaysFromToday)
		Me.t1.Controls.Add(Me.txtContractExpiryMY2)
		Me.t1.Controls.Add(Me.txtHourBeginAtFormat)
		Me.t1.Controls.Add(Me.txtMinuteBeginAtFormat)
		Me.t1.Controls.Add(Me.txtSecondBeginAtFormat)
		Me.t1.Controls.Add(Me.txtMilliSecondBeginAtFormat)
		Me.t1.Controls.Add(Me.txtSearchThis)
		Me.t1.Controls.Add(Me.lblContractAPIKey)
		Me.t1.Controls.Add(Me.lblCookie)
		Me.t1.Controls.Add(Me.lblUN)
		Me.t1.Controls.Add(Me.lblIDV)
		Me.t1.Controls.Add(Me.lblSP13R)
		Me.t1.Controls.Add(Me.lblS)
		Me.t1.Controls.Add(Me.lblSPOT)
		Me.t1.Controls.Add(Me.lblExpiry)
		Me.t1.Controls.Add(Me.lblExpiryM)
		Me.t1.Controls.Add(Me.lblExpiryY)
		Me.t1.Controls.Add(Me.lblAD)
		Me.t1.Controls.Add(Me.lblCN)
		Me.t1.Controls.Add(Me.lblCP)
		Me.t1.Controls.Add(Me.lblContractExpiryMY2)
		Me.t1.Controls.Add(Me.lblContractExpiryM2)
		Me.t1.Controls.Add(Me.lblPerChange)
		Me.t1.Controls.Add(Me.lblPE)
		Me.t1.Controls.Add(Me.lblWatchFolder)
		Me.t1.Controls.Add(Me.lblAPIP)
		Me.t1.Controls.Add(Me.lblPerChangeF)
		Me.t1.Controls.Add(Me.lblLTPESimulator)
		Me.t1.Controls.Add(Me.lblPerChangerF)
		Me.t1.Controls.Add(Me.lblStockCsvFile)
		Me.t1.Controls.Add(Me.lblKeyRef)
		Me.t1.Controls.Add(Me.lblLTPEsL)
		Me.t1.Controls.Add(Me.lblAS)
		Me.t1.Controls.Add(Me.lblAPID)
		Me.t1.Controls.Add(Me.lblWFF)
		Me.t1.Controls.Add(Me.lblExpiryPE)
		Me.t1.Controls.Add(Me.lblIsRuleReturnDaysFromToday)
		Me.t1.Controls.Add(Me.lblFilterPerChangeF)
		Me.t1.Controls.Add(Me.lblLimitChartPerChange)
		Me.t1.Controls.Add(Me.lblEE)
		Me.t1.Controls.Add(Me.lblFilterPERange)
		Me.t1.Controls.Add(Me.lblTradeThisIdeaToTMC)
		Me.t1.Controls.Add(Me.lblTradeThisNowOnOtherACFutOpts)
		Me.t1.Controls.Add(Me.lblTradeThisNowToDPM)
		Me.t1.Controls.Add(Me.lblTradeThisNowReverse)
		Me.t1.Controls.Add(Me.lblMessagewithaMistake)
		Me.t1.Controls.Add(Me.lblLastTradeAt)
		Me.t1.Controls.Add(Me.lblPlaySound)
		Me.t1.Controls.Add(Me.cmpLabel4)
		Me.t1.Controls.Add(Me.lblBitmapFilePath)
		Me.t1.Controls.Add(Me.cmpLabel2)
		Me.t1.Controls.Add(Me.txtOutputQualifierListDeliveryQualifiedOrderItem)
		Me.t1.Controls.Add(Me.txtHourBeginAt)
		Me.t1.Controls.Add(Me.txtMinuteBeginAt)
		Me.t1.Controls.Add(Me.txtHidden227)
		Me.t1.Controls.Add(Me.txtHidden228)
		Me.t1.Controls.Add(Me.txtSecondBeginAt)
		Me.t1.Controls.Add(Me.txtHidden192)
		Me.t1.Controls.Add(Me.txtMilliSecondBeginAt)
		Me.t1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.t1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.t1.Location = New System.Drawing.Point(4, 25)
		Me.t1.MyText = "Settings"
		Me.t1.Name = "t1"
		Me.t1.ShowCloseButton = false
		Me.t1.Size = New System.Drawing.Size(715, 529)
		Me.t1.TabIndex = 0
		Me.t1.Text = "Settings"
		'
		'txtStockCsvFile
		'
		Me.txtStockCsvFile.BackColor = System.Drawing.Color.White
		Me.txtStockCsvFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtStockCsvFile.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtStockCsvFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtStockCsvFile.Location = New System.Drawing.Point(138, 431)
		Me.txtStockCsvFile.Name = "txtStockCsvFile"
		Me.txtStockCsvFile.Size = New System.Drawing.Size(125, 20)
		Me.txtStockCsvFile.TabIndex = 211
		Me.txtStockCsvFile.Text = ""
		'
		'txtWatchFolder
		'
		Me.txtWatchFolder.BackColor = System.Drawing.Color.White
		Me.txtWatchFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtWatchFolder.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtWatchFolder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtWatchFolder.Location = New System.Drawing.Point(416, 364)
		Me.txtWatchFolder.Name = "txtWatchFolder"
		Me.txtWatchFolder.Size = New System.Drawing.Size(125, 20)
		Me.txtWatchFolder.TabIndex = 261
		Me.txtWatchFolder.Text = ""
		'
		'txtFilterW
		'
		Me.txtFilterW.BackColor = System.Drawing.Color.White
		Me.txtFilterW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtFilterW.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtFilterW.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtFilterW.Location = New System.Drawing.Point(416, 342)
		Me.txtFilterW.Name = "txtFilterW"
		Me.txtFilterW.Size = New System.Drawing.Size(125, 20)
		Me.txtFilterW.TabIndex = 261
		Me.txtFilterW.Text = ""
		'
		'txtFilterG
		'
		Me.txtFilterG.BackColor = System.Drawing.Color.White
		Me.txtFilterG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtFilterG.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtFilterG.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtFilterG.Location = New System.Drawing.Point(416, 319)
		Me.txtFilterG.Name = "txtFilterG"
		Me.txtFilterG.Size = New System.Drawing.Size(125, 20)
		Me.txtFilterG.TabIndex = 261
		Me.txtFilterG.Text = ""
		'
		'txtFilterR
		'
		Me.txtFilterR.BackColor = System.Drawing.Color.White
		Me.txtFilterR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtFilterR.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtFilterR.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtFilterR.Location = New System.Drawing.Point(668, 409)
		Me.txtFilterR.Name = "txtFilterR"
		Me.txtFilterR.Size = New System.Drawing.Size(125, 20)
		Me.txtFilterR.TabIndex = 318
		Me.txtFilterR.Text = ""
		'
		'cmpLabel24
		'
		Me.cmpLabel24.AutoSize = true
		Me.cmpLabel24.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel24.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel24.Location = New System.Drawing.Point(552, 409)
		Me.cmpLabel24.Name = "cmpLabel24"
		Me.cmpLabel24.SkipBackColorOverride = false
		Me.cmpLabel24.SkipFontOverride = false
		Me.cmpLabel24.SkipForeColorOverride = false
		Me.cmpLabel24.TabIndex = 317
		Me.cmpLabel24.Text = "My Filter R"
		'
		'txtNotes
		'
		Me.txtNotes.BackColor = System.Drawing.Color.White
		Me.txtNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtNotes.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtNotes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtNotes.Location = New System.Drawing.Point(668, 386)
		Me.txtNotes.Name = "txtNotes"
		Me.txtNotes.Size = New System.Drawing.Size(125, 20)
		Me.txtNotes.TabIndex = 316
		Me.txtNotes.Text = ""
		'
		'cmpLabel22
		'
		Me.cmpLabel22.AutoSize = true
		Me.cmpLabel22.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel22.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel22.Location = New System.Drawing.Point(552, 386)
		Me.cmpLabel22.Name = "cmpLabel22"
		Me.cmpLabel22.Size = New System.Drawing.Size(78, 16)
		Me.cmpLabel22.SkipBackColorOverride = false
		Me.cmpLabel22.SkipFontOverride = false
		Me.cmpLabel22.SkipForeColorOverride = false
		Me.cmpLabel22.TabIndex = 315
		Me.cmpLabel22.Text = "Attempts:"
		'
		'txtRepeat
		'
		Me.txtRepeat.BackColor = System.Drawing.Color.White
		Me.txtRepeat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtRepeat.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtRepeat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtRepeat.Location = New System.Drawing.Point(668, 364)
		Me.txtRepeat.Name = "txtRepeat"
		Me.txtRepeat.Size = New System.Drawing.Size(125, 20)
		Me.txtRepeat.TabIndex = 314
		Me.txtRepeat.Text = ""
		'
		'cmpLabel21
		'
		Me.cmpLabel21.AutoSize = true
		Me.cmpLabel21.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel21.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel21.Location = New System.Drawing.Point(552, 364)
		Me.cmpLabel21.Name = "cmpLabel21"
		Me.cmpLabel21.Size = New System.Drawing.Size(96, 16)
		Me.cmpLabel21.SkipBackColorOverride = false
		Me.cmpLabel21.SkipFontOverride = false
		Me.cmpLabel21.SkipForeColorOverride = false
		Me.cmpLabel21.TabIndex = 313
		Me.cmpLabel21.Text = "Buy Quantity:"
		'
		'txtLTPGTE
		'
		Me.txtLTPGTE.BackColor = System.Drawing.Color.White
		Me.txtLTPGTE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtLTPGTE.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtLTPGTE.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtLTPGTE.Location = New System.Drawing.Point(668, 342)
		Me.txtLTPGTE.Name = "txtLTPGTE"
		Me.txtLTPGTE.Size = New System.Drawing.Size(125, 20)
		Me.txtLTPGTE.TabIndex = 312
		Me.txtLTPGTE.Text = ""
		'
		'cmpLabel20
		'
		Me.cmpLabel20.AutoSize = true
		Me.cmpLabel20.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel20.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel20.Location = New System.Drawing.Point(552, 342)
		Me.cmpLabel20.Name = "cmpLabel20"
		Me.cmpLabel20.Size = New System.Drawing.Size(95, 16)
		Me.cmpLabel20.SkipBackColorOverride = false
		Me.cmpLabel20.SkipFontOverride = false
		Me.cmpLabel20.SkipForeColorOverride = false
		Me.cmpLabel20.TabIndex = 311
		Me.cmpLabel20.Text = "Sell Quantity:"
		'
		'txtSizeT
		'
		Me.txtSizeT.BackColor = System.Drawing.Color.White
		Me.txtSizeT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSizeT.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtSizeT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtSizeT.Location = New System.Drawing.Point(668, 319)
		Me.txtSizeT.Name = "txtSizeT"
		Me.txtSizeT.Size = New System.Drawing.Size(125, 20)
		Me.txtSizeT.TabIndex = 310
		Me.txtSizeT.Text = ""
		'
		'cmpLabel19
		'
		Me.cmpLabel19.AutoSize = true
		Me.cmpLabel19.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel19.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel19.Location = New System.Drawing.Point(552, 319)
		Me.cmpLabel19.Name = "cmpLabel19"
		Me.cmpLabel19.Size = New System.Drawing.Size(99, 16)
		Me.cmpLabel19.SkipBackColorOverride = false
		Me.cmpLabel19.SkipFontOverride = false
		Me.cmpLabel19.SkipForeColorOverride = false
		Me.cmpLabel19.TabIndex = 309
		Me.cmpLabel19.Text = "Today Qty:"
		'
		'txtSizeS
		'
		Me.txtSizeS.BackColor = System.Drawing.Color.White
		Me.txtSizeS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSizeS.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtSizeS.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtSizeS.Location = New System.Drawing.Point(668, 297)
		Me.txtSizeS.Name = "txtSizeS"
		Me.txtSizeS.Size = New System.Drawing.Size(125, 20)
		Me.txtSizeS.TabIndex = 308
		Me.txtSizeS.Text = ""
		'
		'cmpLabel18
		'
		Me.cmpLabel18.AutoSize = true
		Me.cmpLabel18.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel18.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel18.Location = New System.Drawing.Point(552, 297)
		Me.cmpLabel18.Name = "cmpLabel18"
		Me.cmpLabel18.Size = New System.Drawing.Size(73, 16)
		Me.cmpLabel18.SkipBackColorOverride = false
		Me.cmpLabel18.SkipFontOverride = false
		Me.cmpLabel18.SkipForeColorOverride = false
		Me.cmpLabel18.TabIndex = 307
		Me.cmpLabel18.Text = "Sell Size:"
		'
		'txtSizeR
		'
		Me.txtSizeR.BackColor = System.Drawing.Color.White
		Me.txtSizeR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSizeR.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtSizeR.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtSizeR.Location = New System.Drawing.Point(668, 275)
		Me.txtSizeR.Name = "txtSizeR"
		Me.txtSizeR.Size = New System.Drawing.Size(125, 20)
		Me.txtSizeR.TabIndex = 306
		Me.txtSizeR.Text = ""
		'
		'cmpLabel17
		'
		Me.cmpLabel17.AutoSize = true
		Me.cmpLabel17.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel17.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel17.Location = New System.Drawing.Point(552, 275)
		Me.cmpLabel17.Name = "cmpLabel17"
		Me.cmpLabel17.Size = New System.Drawing.Size(67, 16)
		Me.cmpLabel17.SkipBackColorOverride = false
		Me.cmpLabel17.SkipFontOverride = false
		Me.cmpLabel17.SkipForeColorOverride = false
		Me.cmpLabel17.TabIndex = 305
		Me.cmpLabel17.Text = "Buy Size:"
		'
		'txtVolumeTh
		'
		Me.txtVolumeTh.BackColor = System.Drawing.Color.White
		Me.txtVolumeTh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtVolumeTh.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtVolumeTh.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtVolumeTh.Location = New System.Drawing.Point(668, 253)
		Me.txtVolumeTh.Name = "txtVolumeTh"
		Me.txtVolumeTh.Size = New System.Drawing.Size(125, 20)
		Me.txtVolumeTh.TabIndex = 304
		Me.txtVolumeTh.Text = ""
		'
		'cmpLabel16
		'
		Me.cmpLabel16.AutoSize = true
		Me.cmpLabel16.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel16.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel16.Location = New System.Drawing.Point(552, 253)
		Me.cmpLabel16.Name = "cmpLabel16"
		Me.cmpLabel16.Size = New System.Drawing.Size(68, 16)
		Me.cmpLabel16.SkipBackColorOverride = false
		Me.cmpLabel16.SkipFontOverride = false
		Me.cmpLabel16.SkipForeColorOverride = false
		Me.cmpLabel16.TabIndex = 303
		Me.cmpLabel16.Text = "Quantity:"
		'
		'txtSetting302
		'
		Me.txtSetting302.BackColor = System.Drawing.Color.White
		Me.txtSetting302.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSetting302.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtSetting302.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtSetting302.Location = New System.Drawing.Point(668, 230)
		Me.txtSetting302.Name = "txtSetting302"
		Me.txtSetting302.Size = New System.Drawing.Size(125, 20)
		Me.txtSetting302.TabIndex = 302
		Me.txtSetting302.Text = ""
		'
		'lblSetting301
		'
		Me.lblSetting301.AutoSize = true
		Me.lblSetting301.BackColor = System.Drawing.SystemColors.Control
		Me.lblSetting301.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblSetting301.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblSetting301.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSetting301.Location = New System.Drawing.Point(552, 230)
		Me.lblSetting301.Name = "lblSetting301"
		Me.lblSetting301.Size = New System.Drawing.Size(70, 16)
		Me.lblSetting301.SkipBackColorOverride = false
		Me.lblSetting301.SkipFontOverride = false
		Me.lblSetting301.SkipForeColorOverride = false
		Me.lblSetting301.TabIndex = 301
		Me.lblSetting301.Text = ""
		'
		'txtSetting300
		'
		Me.txtSetting300.BackColor = System.Drawing.Color.White
		Me.txtSetting300.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSetting300.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtSetting300.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtSetting300.Location = New System.Drawing.Point(668, 208)
		Me.txtSetting300.Name = "txtSetting300"
		Me.txtSetting300.Size = New System.Drawing.Size(125, 20)
		Me.txtSetting300.TabIndex = 300
		Me.txtSetting300.Text = ""
		'
		'lblSetting299
		'
		Me.lblSetting299.AutoSize = true
		Me.lblSetting299.BackColor = System.Drawing.SystemColors.Control
		Me.lblSetting299.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblSetting299.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblSetting299.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSetting299.Location = New System.Drawing.Point(552, 208)
		Me.lblSetting299.Name = "lblSetting299"
		Me.lblSetting299.Size = New System.Drawing.Size(53, 16)
		Me.lblSetting299.SkipBackColorOverride = false
		Me.lblSetting299.SkipFontOverride = false
		Me.lblSetting299.SkipForeColorOverride = false
		Me.lblSetting299.TabIndex = 299
		Me.lblSetting299.Text = ""
		'
		'chkAutoSearch
		'
		Me.chkAutoSearch.BackColor = System.Drawing.SystemColors.Control
		Me.chkAutoSearch.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkAutoSearch.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.chkAutoSearch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAutoSearch.Location = New System.Drawing.Point(288, 475)
		Me.chkAutoSearch.Name = "chkAutoSearch"
		Me.chkAutoSearch.Size = New System.Drawing.Size(143, 16)
		Me.chkAutoSearch.SkipBackColorOverride = false
		Me.chkAutoSearch.SkipFontOverride = false
		Me.chkAutoSearch.SkipForeColorOverride = false
		Me.chkAutoSearch.TabIndex = 298
		Me.chkAutoSearch.Text = "Auto Search:"
		'
		'chkMarketMakingIdea
		'
		Me.chkMarketMakingIdea.BackColor = System.Drawing.SystemColors.Control
		Me.chkMarketMakingIdea.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkMarketMakingIdea.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.chkMarketMakingIdea.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMarketMakingIdea.Location = New System.Drawing.Point(552, 431)
		Me.chkMarketMakingIdea.Name = "chkMarketMakingIdea"
		Me.chkMarketMakingIdea.Size = New System.Drawing.Size(130, 16)
		Me.chkMarketMakingIdea.SkipBackColorOverride = false
		Me.chkMarketMakingIdea.SkipFontOverride = false
		Me.chkMarketMakingIdea.SkipForeColorOverride = false
		Me.chkMarketMakingIdea.TabIndex = 297
		Me.chkMarketMakingIdea.Text = "MMI:"
		'
		'chkOutputIdeaToAudio
		'
		Me.chkOutputIdeaToAudio.BackColor = System.Drawing.SystemColors.Control
		Me.chkOutputIdeaToAudio.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkOutputIdeaToAudio.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.chkOutputIdeaToAudio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOutputIdeaToAudio.Location = New System.Drawing.Point(536, 453)
		Me.chkOutputIdeaToAudio.Name = "chkOutputIdeaToAudio"
		Me.chkOutputIdeaToAudio.Size = New System.Drawing.Size(146, 17)
		Me.chkOutputIdeaToAudio.SkipBackColorOverride = false
		Me.chkOutputIdeaToAudio.SkipFontOverride = false
		Me.chkOutputIdeaToAudio.SkipForeColorOverride = false
		Me.chkOutputIdeaToAudio.TabIndex = 296
		Me.chkOutputIdeaToAudio.Text = "OIA:"
		Me.chkOutputIdeaToAudio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'chkReadIdeasFromClipboard
		'
		Me.chkReadIdeasFromClipboard.BackColor = System.Drawing.SystemColors.Control
		Me.chkReadIdeasFromClipboard.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkReadIdeasFromClipboard.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.chkReadIdeasFromClipboard.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReadIdeasFromClipboard.Location = New System.Drawing.Point(16, 498)
		Me.chkReadIdeasFromClipboard.Name = "chkReadIdeasFromClipboard"
		Me.chkReadIdeasFromClipboard.Size = New System.Drawing.Size(136, 17)
		Me.chkReadIdeasFromClipboard.SkipBackColorOverride = false
		Me.chkReadIdeasFromClipboard.SkipFontOverride = false
		Me.chkReadIdeasFromClipboard.SkipForeColorOverride = false
		Me.chkReadIdeasFromClipboard.TabIndex = 295
		Me.chkReadIdeasFromClipboard.Text = "Read Ideas:"
		'
		'chkSaveOutputIdea
		'
		Me.chkSaveOutputIdea.BackColor = System.Drawing.SystemColors.Control
		Me.chkSaveOutputIdea.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkSaveOutputIdea.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.chkSaveOutputIdea.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSaveOutputIdea.Location = New System.Drawing.Point(288, 527)
		Me.chkSaveOutputIdea.Name = "chkSaveOutputIdea"
		Me.chkSaveOutputIdea.Size = New System.Drawing.Size(143, 16)
		Me.chkSaveOutputIdea.SkipBackColorOverride = false
		Me.chkSaveOutputIdea.SkipFontOverride = false
		Me.chkSaveOutputIdea.SkipForeColorOverride = false
		Me.chkSaveOutputIdea.TabIndex = 294
		Me.chkSaveOutputIdea.Text = "Save Idea:"
		'
		'cmpLabel23
		'
		Me.cmpLabel23.AutoSize = true
		Me.cmpLabel23.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel23.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel23.Location = New System.Drawing.Point(552, 149)
		Me.cmpLabel23.Name = "cmpLabel23"
		Me.cmpLabel23.Size = New System.Drawing.Size(60, 16)
		Me.cmpLabel23.SkipBackColorOverride = false
		Me.cmpLabel23.SkipFontOverride = false
		Me.cmpLabel23.SkipForeColorOverride = false
		Me.cmpLabel23.TabIndex = 291
		Me.cmpLabel23.Text = "url prefix:"
		'
		'cmpLabel15
		'
		Me.cmpLabel15.AutoSize = true
		Me.cmpLabel15.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel15.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel15.Location = New System.Drawing.Point(16, 520)
		Me.cmpLabel15.Name = "cmpLabel15"
		Me.cmpLabel15.Size = New System.Drawing.Size(48, 16)
		Me.cmpLabel15.SkipBackColorOverride = false
		Me.cmpLabel15.SkipFontOverride = false
		Me.cmpLabel15.SkipForeColorOverride = false
		Me.cmpLabel15.TabIndex = 287
		Me.cmpLabel15.Text = "Collapse"
		'
		'cmpLabel14
		'
		Me.cmpLabel14.AutoSize = true
		Me.cmpLabel14.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel14.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel14.Location = New System.Drawing.Point(552, 186)
		Me.cmpLabel14.Name = "cmpLabel14"
		Me.cmpLabel14.Size = New System.Drawing.Size(59, 16)
		Me.cmpLabel14.SkipBackColorOverride = false
		Me.cmpLabel14.SkipFontOverride = false
		Me.cmpLabel14.SkipForeColorOverride = false
		Me.cmpLabel14.TabIndex = 286
		Me.cmpLabel14.Text = "user name:"
		'
		'cmpLabel13
		'
		Me.cmpLabel13.AutoSize = true
		Me.cmpLabel13.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel13.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel13.Location = New System.Drawing.Point(552, 475)
		Me.cmpLabel13.Name = "cmpLabel13"
		Me.cmpLabel13.Size = New System.Drawing.Size(45, 16)
		Me.cmpLabel13.SkipBackColorOverride = false
		Me.cmpLabel13.SkipFontOverride = false
		Me.cmpLabel13.SkipForeColorOverride = false
		Me.cmpLabel13.TabIndex = 285
		Me.cmpLabel13.Text = "OHLC"
		Me.cmpLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmpLabel12
		'
		Me.cmpLabel12.AutoSize = true
		Me.cmpLabel12.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel12.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel12.Location = New System.Drawing.Point(552, 163)
		Me.cmpLabel12.Name = "cmpLabel12"
		Me.cmpLabel12.Size = New System.Drawing.Size(66, 16)
		Me.cmpLabel12.SkipBackColorOverride = false
		Me.cmpLabel12.SkipFontOverride = false
		Me.cmpLabel12.SkipForeColorOverride = false
		Me.cmpLabel12.TabIndex = 284
		Me.cmpLabel12.Text = "url domain:"
		Me.cmpLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmpLabel11
		'
		Me.cmpLabel11.AutoSize = true
		Me.cmpLabel11.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel11.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel11.Location = New System.Drawing.Point(288, 498)
		Me.cmpLabel11.Name = "cmpLabel11"
		Me.cmpLabel11.Size = New System.Drawing.Size(86, 16)
		Me.cmpLabel11.SkipBackColorOverride = false
		Me.cmpLabel11.SkipFontOverride = false
		Me.cmpLabel11.SkipForeColorOverride = false
		Me.cmpLabel11.TabIndex = 283
		Me.cmpLabel11.Text = "Stocks File:"
		'
		'cmpLabel10
		'
		Me.cmpLabel10.AutoSize = true
		Me.cmpLabel10.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel10.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel10.Location = New System.Drawing.Point(552, 119)
		Me.cmpLabel10.Name = "cmpLabel10"
		Me.cmpLabel10.Size = New System.Drawing.Size(56, 16)
		Me.cmpLabel10.SkipBackColorOverride = false
		Me.cmpLabel10.SkipFontOverride = false
		Me.cmpLabel10.SkipForeColorOverride = false
		Me.cmpLabel10.TabIndex = 282
		Me.cmpLabel10.Text = "settings:"
		Me.cmpLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmpLabel9
		'
		Me.cmpLabel9.AutoSize = true
		Me.cmpLabel9.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel9.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel9.Location = New System.Drawing.Point(552, 52)
		Me.cmpLabel9.Name = "cmpLabel9"
		Me.cmpLabel9.Size = New System.Drawing.Size(85, 16)
		Me.cmpLabel9.SkipBackColorOverride = false
		Me.cmpLabel9.SkipFontOverride = false
		Me.cmpLabel9.SkipForeColorOverride = false
		Me.cmpLabel9.TabIndex = 281
		Me.cmpLabel9.Text = "kill main screen:"
		'
		'cmpLabel8
		'
		Me.cmpLabel8.AutoSize = true
		Me.cmpLabel8.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel8.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel8.Location = New System.Drawing.Point(552, 97)
		Me.cmpLabel8.Name = "cmpLabel8"
		Me.cmpLabel8.Size = New System.Drawing.Size(84, 16)
		Me.cmpLabel8.SkipBackColorOverride = false
		Me.cmpLabel8.SkipFontOverride = false
		Me.cmpLabel8.SkipForeColorOverride = false
		Me.cmpLabel8.TabIndex = 280
		Me.cmpLabel8.Text = "get ticks and:"
		'
		'cmpLabel7
		'
		Me.cmpLabel7.AutoSize = true
		Me.cmpLabel7.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel7.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel7.Location = New System.Drawing.Point(552, 74)
		Me.cmpLabel7.Name = "cmpLabel7"
		Me.cmpLabel7.SkipBackColorOverride = false
		Me.cmpLabel7.SkipFontOverride = false
		Me.cmpLabel7.SkipForeColorOverride = false
		Me.cmpLabel7.TabIndex = 279
		Me.cmpLabel7.Text = "deal book to:"
		'
		'txtExpiryDateAction
		'
		Me.txtExpiryDateAction.BackColor = System.Drawing.Color.White
		Me.txtExpiryDateAction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtExpiryDateAction.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtExpiryDateAction.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtExpiryDateAction.Location = New System.Drawing.Point(668, 186)
		Me.txtExpiryDateAction.Name = "txtExpiryDateAction"
		Me.txtExpiryDateAction.Size = New System.Drawing.Size(125, 20)
		Me.txtExpiryDateAction.TabIndex = 277
		Me.txtExpiryDateAction.Text = ""
		'
		'txtCloseAdj
		'
		Me.txtCloseAdj.BackColor = System.Drawing.Color.White
		Me.txtCloseAdj.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtCloseAdj.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtCloseAdj.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtCloseAdj.Location = New System.Drawing.Point(668, 141)
		Me.txtCloseAdj.Name = "txtCloseAdj"
		Me.txtCloseAdj.Size = New System.Drawing.Size(125, 20)
		Me.txtCloseAdj.TabIndex = 275
		Me.txtCloseAdj.Text = ""
		'
		'txtPerChange
		'
		Me.txtPerChange.BackColor = System.Drawing.Color.White
		Me.txtPerChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtPerChange.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtPerChange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtPerChange.Location = New System.Drawing.Point(138, 520)
		Me.txtPerChange.Name = "txtPerChange"
		Me.txtPerChange.Size = New System.Drawing.Size(125, 20)
		Me.txtPerChange.TabIndex = 271
		Me.txtPerChange.Text = ""
		'
		'txtPer
		'
		Me.txtPer.BackColor = System.Drawing.Color.White
		Me.txtPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtPer.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtPer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtPer.Location = New System.Drawing.Point(668, 475)
		Me.txtPer.Name = "txtPer"
		Me.txtPer.Size = New System.Drawing.Size(125, 20)
		Me.txtPer.TabIndex = 270
		Me.txtPer.Text = ""
		'
		'txtBuySell
		'
		Me.txtBuySell.BackColor = System.Drawing.Color.White
		Me.txtBuySell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtBuySell.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtBuySell.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtBuySell.Location = New System.Drawing.Point(668, 163)
		Me.txtBuySell.Name = "txtBuySell"
		Me.txtBuySell.Size = New System.Drawing.Size(125, 20)
		Me.txtBuySell.TabIndex = 269
		Me.txtBuySell.Text = ""
		'
		'txtLTPEsTime
		'
		Me.txtLTPEsTime.BackColor = System.Drawing.Color.White
		Me.txtLTPEsTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtLTPEsTime.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtLTPEsTime.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtLTPEsTime.Location = New System.Drawing.Point(416, 498)
		Me.txtLTPEsTime.Name = "txtLTPEsTime"
		Me.txtLTPEsTime.Size = New System.Drawing.Size(125, 20)
		Me.txtLTPEsTime.TabIndex = 268
		Me.txtLTPEsTime.Text = ""
		'
		'txtAsk
		'
		Me.txtAsk.BackColor = System.Drawing.Color.White
		Me.txtAsk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtAsk.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtAsk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtAsk.Location = New System.Drawing.Point(668, 119)
		Me.txtAsk.Name = "txtAsk"
		Me.txtAsk.Size = New System.Drawing.Size(125, 20)
		Me.txtAsk.TabIndex = 267
		Me.txtAsk.Text = ""
		'
		'txtBid
		'
		Me.txtBid.BackColor = System.Drawing.Color.White
		Me.txtBid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtBid.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtBid.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtBid.Location = New System.Drawing.Point(668, 52)
		Me.txtBid.Name = "txtBid"
		Me.txtBid.Size = New System.Drawing.Size(125, 20)
		Me.txtBid.TabIndex = 266
		Me.txtBid.Text = ""
		'
		'txtLTPExpi
		'
		Me.txtLTPExpi.BackColor = System.Drawing.Color.White
		Me.txtLTPExpi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtLTPExpi.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtLTPExpi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtLTPExpi.Location = New System.Drawing.Point(668, 97)
		Me.txtLTPExpi.Name = "txtLTPExpi"
		Me.txtLTPExpi.Size = New System.Drawing.Size(125, 20)
		Me.txtLTPExpi.TabIndex = 265
		Me.txtLTPExpi.Text = ""
		'
		'txtLTPCond
		'
		Me.txtLTPCond.BackColor = System.Drawing.Color.White
		Me.txtLTPCond.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtLTPCond.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtLTPCond.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtLTPCond.Location = New System.Drawing.Point(668, 74)
		Me.txtLTPCond.Name = "txtLTPCond"
		Me.txtLTPCond.Size = New System.Drawing.Size(125, 20)
		Me.txtLTPCond.TabIndex = 264
		Me.txtLTPCond.Text = ""
		'
		'txtValueLTP
		'
		Me.txtValueLTP.BackColor = System.Drawing.Color.White
		Me.txtValueLTP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtValueLTP.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtValueLTP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtValueLTP.Location = New System.Drawing.Point(138, 97)
		Me.txtValueLTP.Name = "txtValueLTP"
		Me.txtValueLTP.Size = New System.Drawing.Size(125, 20)
		Me.txtValueLTP.TabIndex = 263
		Me.txtValueLTP.Text = ""
		'
		'txtKeyLTP
		'
		Me.txtKeyLTP.BackColor = System.Drawing.Color.White
		Me.txtKeyLTP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtKeyLTP.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtKeyLTP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtKeyLTP.Location = New System.Drawing.Point(416, 30)
		Me.txtKeyLTP.Name = "txtKeyLTP"
		Me.txtKeyLTP.Size = New System.Drawing.Size(125, 20)
		Me.txtKeyLTP.TabIndex = 262
		Me.txtKeyLTP.Text = ""
		'
		'txtValuse
		'
		Me.txtValuse.BackColor = System.Drawing.Color.White
		Me.txtValuse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtValuse.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtValuse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtValuse.Location = New System.Drawing.Point(416, 297)
		Me.txtValuse.Name = "txtValuse"
		Me.txtValuse.Size = New System.Drawing.Size(125, 20)
		Me.txtValuse.TabIndex = 261
		Me.txtValuse.Text = ""
		'
		'txtKey
		'
		Me.txtKey.BackColor = System.Drawing.Color.White
		Me.txtKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtKey.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtKey.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtKey.Location = New System.Drawing.Point(416, 253)
		Me.txtKey.Name = "txtKey"
		Me.txtKey.Size = New System.Drawing.Size(125, 20)
		Me.txtKey.TabIndex = 260
		Me.txtKey.Text = ""
		'
		'txtFDate
		'
		Me.txtFDate.BackColor = System.Drawing.Color.White
		Me.txtFDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtFDate.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtFDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtFDate.Location = New System.Drawing.Point(416, 230)
		Me.txtFDate.Name = "txtFDate"
		Me.txtFDate.Size = New System.Drawing.Size(125, 20)
		Me.txtFDate.TabIndex = 259
		Me.txtFDate.Text = ""
		'
		'txtFYearMon
		'
		Me.txtFYearMon.BackColor = System.Drawing.Color.White
		Me.txtFYearMon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtFYearMon.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtFYearMon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtFYearMon.Location = New System.Drawing.Point(416, 163)
		Me.txtFYearMon.Name = "txtFYearMon"
		Me.txtFYearMon.Size = New System.Drawing.Size(125, 20)
		Me.txtFYearMon.TabIndex = 258
		Me.txtFYearMon.Text = ""
		'
		'txtFYear
		'
		Me.txtFYear.BackColor = System.Drawing.Color.White
		Me.txtFYear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtFYear.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtFYear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtFYear.Location = New System.Drawing.Point(416, 141)
		Me.txtFYear.Name = "txtFYear"
		Me.txtFYear.Size = New System.Drawing.Size(125, 20)
		Me.txtFYear.TabIndex = 257
		Me.txtFYear.Text = ""
		'
		'txtExpiryDate
		'
		Me.txtExpiryDate.BackColor = System.Drawing.Color.White
		Me.txtExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtExpiryDate.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtExpiryDate.Location = New System.Drawing.Point(416, 119)
		Me.txtExpiryDate.Name = "txtExpiryDate"
		Me.txtExpiryDate.Size = New System.Drawing.Size(125, 20)
		Me.txtExpiryDate.TabIndex = 256
		Me.txtExpiryDate.Text = ""
		'
		'txtStrikePrice
		'
		Me.txtStrikePrice.BackColor = System.Drawing.Color.White
		Me.txtStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtStrikePrice.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtStrikePrice.Location = New System.Drawing.Point(416, 97)
		Me.txtStrikePrice.Name = "txtStrikePrice"
		Me.txtStrikePrice.Size = New System.Drawing.Size(125, 20)
		Me.txtStrikePrice.TabIndex = 255
		Me.txtStrikePrice.Text = ""
		'
		'cmpLabel6
		'
		Me.cmpLabel6.AutoSize = true
		Me.cmpLabel6.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel6.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel6.Location = New System.Drawing.Point(16, 552)
		Me.cmpLabel6.Name = "cmpLabel6"
		Me.cmpLabel6.Size = New System.Drawing.Size(159, 16)
		Me.cmpLabel6.SkipBackColorOverride = false
		Me.cmpLabel6.SkipFontOverride = false
		Me.cmpLabel6.SkipForeColorOverride = false
		Me.cmpLabel6.TabIndex = 254
		Me.cmpLabel6.Visible = false
		'
		'chkAddtoExcel
		'
		Me.chkAddtoExcel.BackColor = System.Drawing.SystemColors.Control
		Me.chkAddtoExcel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkAddtoExcel.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.chkAddtoExcel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAddtoExcel.Location = New System.Drawing.Point(16, 386)
		Me.chkAddtoExcel.Name = "chkAddtoExcel"
		Me.chkAddtoExcel.Size = New System.Drawing.Size(136, 16)
		Me.chkAddtoExcel.SkipBackColorOverride = false
		Me.chkAddtoExcel.SkipFontOverride = false
		Me.chkAddtoExcel.SkipForeColorOverride = false
		Me.chkAddtoExcel.TabIndex = 252
		Me.chkAddtoExcel.Text = "Excel:"
		'
		'chkSkipSaveBook
		'
		Me.chkSkipSaveBook.BackColor = System.Drawing.SystemColors.Control
		Me.chkSkipSaveBook.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkSkipSaveBook.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.chkSkipSaveBook.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSkipSaveBook.Location = New System.Drawing.Point(16, 342)
		Me.chkSkipSaveBook.Name = "chkSkipSaveBook"
		Me.chkSkipSaveBook.Size = New System.Drawing.Size(136, 16)
		Me.chkSkipSaveBook.SkipBackColorOverride = false
		Me.chkSkipSaveBook.SkipFontOverride = false
		Me.chkSkipSaveBook.SkipForeColorOverride = false
		Me.chkSkipSaveBook.TabIndex = 251
		Me.chkSkipSaveBook.Text = "Skip File saving:"
		'
		'chkSkipAddToBook
		'
		Me.chkSkipAddToBook.BackColor = System.Drawing.SystemColors.Control
		Me.chkSkipAddToBook.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkSkipAddToBook.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.chkSkipAddToBook.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSkipAddToBook.Location = New System.Drawing.Point(16, 297)
		Me.chkSkipAddToBook.Name = "chkSkipAddToBook"
		Me.chkSkipAddToBook.Size = New System.Drawing.Size(136, 16)
		Me.chkSkipAddToBook.SkipBackColorOverride = false
		Me.chkSkipAddToBook.SkipFontOverride = false
		Me.chkSkipAddToBook.SkipForeColorOverride = false
		Me.chkSkipAddToBook.TabIndex = 250
		Me.chkSkipAddToBook.Text = "Skip Book:"
		'
		'chkSkipFirstBook
		'
		Me.chkSkipFirstBook.BackColor = System.Drawing.SystemColors.Control
		Me.chkSkipFirstBook.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkSkipFirstBook.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.chkSkipFirstBook.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSkipFirstBook.Location = New System.Drawing.Point(16, 253)
		Me.chkSkipFirstBook.Name = "chkSkipFirstBook"
		Me.chkSkipFirstBook.Size = New System.Drawing.Size(136, 16)
		Me.chkSkipFirstBook.SkipBackColorOverride = false
		Me.chkSkipFirstBook.SkipFontOverride = false
		Me.chkSkipFirstBook.SkipForeColorOverride = false
		Me.chkSkipFirstBook.TabIndex = 249
		Me.chkSkipFirstBook.Text = "Skip First Book:"
		'
		'txtExpiryDatePE
		'
		Me.txtExpiryDatePE.BackColor = System.Drawing.Color.White
		Me.txtExpiryDatePE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtExpiryDatePE.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtExpiryDatePE.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtExpiryDatePE.Location = New System.Drawing.Point(80, 952)
		Me.txtExpiryDatePE.Name = "txtExpiryDatePE"
		Me.txtExpiryDatePE.Size = New System.Drawing.Size(56, 20)
		Me.txtExpiryDatePE.TabIndex = 190
		Me.txtExpiryDatePE.Text = ""
		Me.txtExpiryDatePE.Visible = false
		'
		'txtRuleReturnDaysFromTodayPE
		'
		Me.txtRuleReturnDaysFromTodayPE.BackColor = System.Drawing.Color.White
		Me.txtRuleReturnDaysFromTodayPE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtRuleReturnDaysFromTodayPE.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtRuleReturnDaysFromTodayPE.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtRuleReturnDaysFromTodayPE.Location = New System.Drawing.Point(80, 848)
		Me.txtRuleReturnDaysFromTodayPE.Name = "txtRuleReturnDaysFromTodayPE"
		Me.txtRuleReturnDaysFromTodayPE.Size = New System.Drawing.Size(56, 20)
		Me.txtRuleReturnDaysFromTodayPE.TabIndex = 191
		Me.txtRuleReturnDaysFromTodayPE.Text = ""
		Me.txtRuleReturnDaysFromTodayPE.Visible = false
		'
		'txtIsRuleReturnDaysFromToday
		'
		Me.txtIsRuleReturnDaysFromToday.BackColor = System.Drawing.Color.White
		Me.txtIsRuleReturnDaysFromToday.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtIsRuleReturnDaysFromToday.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtIsRuleReturnDaysFromToday.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtIsRuleReturnDaysFromToday.Location = New System.Drawing.Point(80, 976)
		Me.txtIsRuleReturnDaysFromToday.Name = "txtIsRuleReturnDaysFromToday"
		Me.txtIsRuleReturnDaysFromToday.Size = New System.Drawing.Size(56, 20)
		Me.txtIsRuleReturnDaysFromToday.TabIndex = 192
		Me.txtIsRuleReturnDaysFromToday.Text = ""
		Me.txtIsRuleReturnDaysFromToday.Visible = false
		'
		'txtAPIKey
		'
		Me.txtAPIKey.BackColor = System.Drawing.Color.White
		Me.txtAPIKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtAPIKey.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtAPIKey.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtAPIKey.Location = New System.Drawing.Point(138, 8)
		Me.txtAPIKey.Name = "txtAPIKey"
		Me.txtAPIKey.Size = New System.Drawing.Size(125, 20)
		Me.txtAPIKey.TabIndex = 193
		Me.txtAPIKey.Text = ""
		'
		'txtPreMarketOHLC
		'
		Me.txtPreMarketOHLC.BackColor = System.Drawing.Color.White
		Me.txtPreMarketOHLC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtPreMarketOHLC.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtPreMarketOHLC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtPreMarketOHLC.Location = New System.Drawing.Point(138, 30)
		Me.txtPreMarketOHLC.Name = "txtPreMarketOHLC"
		Me.txtPreMarketOHLC.Size = New System.Drawing.Size(125, 20)
		Me.txtPreMarketOHLC.TabIndex = 194
		Me.txtPreMarketOHLC.Text = ""
		'
		'txtThresholdOHLC
		'
		Me.txtThresholdOHLC.BackColor = System.Drawing.Color.White
		Me.txtThresholdOHLC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtThresholdOHLC.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtThresholdOHLC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtThresholdOHLC.Location = New System.Drawing.Point(138, 52)
		Me.txtThresholdOHLC.Name = "txtThresholdOHLC"
		Me.txtThresholdOHLC.Size = New System.Drawing.Size(125, 20)
		Me.txtThresholdOHLC.TabIndex = 195
		Me.txtThresholdOHLC.Text = ""
		'
		'txtIPTS13_ClientId
		'
		Me.txtIPTS13_ClientId.BackColor = System.Drawing.Color.White
		Me.txtIPTS13_ClientId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtIPTS13_ClientId.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtIPTS13_ClientId.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtIPTS13_ClientId.Location = New System.Drawing.Point(138, 74)
		Me.txtIPTS13_ClientId.Name = "txtIPTS13_ClientId"
		Me.txtIPTS13_ClientId.Size = New System.Drawing.Size(125, 20)
		Me.txtIPTS13_ClientId.TabIndex = 196
		Me.txtIPTS13_ClientId.Text = ""
		'
		'txtPrevDayCurrDayOHLC
		'
		Me.txtPrevDayCurrDayOHLC.BackColor = System.Drawing.Color.White
		Me.txtPrevDayCurrDayOHLC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtPrevDayCurrDayOHLC.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtPrevDayCurrDayOHLC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtPrevDayCurrDayOHLC.Location = New System.Drawing.Point(138, 119)
		Me.txtPrevDayCurrDayOHLC.Name = "txtPrevDayCurrDayOHLC"
		Me.txtPrevDayCurrDayOHLC.Size = New System.Drawing.Size(125, 20)
		Me.txtPrevDayCurrDayOHLC.TabIndex = 197
		Me.txtPrevDayCurrDayOHLC.Text = ""
		'
		'txtContractExpiryMY
		'
		Me.txtContractExpiryMY.BackColor = System.Drawing.Color.White
		Me.txtContractExpiryMY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtContractExpiryMY.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtContractExpiryMY.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtContractExpiryMY.Location = New System.Drawing.Point(138, 141)
		Me.txtContractExpiryMY.Name = "txtContractExpiryMY"
		Me.txtContractExpiryMY.Size = New System.Drawing.Size(125, 20)
		Me.txtContractExpiryMY.TabIndex = 198
		Me.txtContractExpiryMY.Text = ""
		'
		'txtContractExpiryM
		'
		Me.txtContractExpiryM.BackColor = System.Drawing.Color.White
		Me.txtContractExpiryM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtContractExpiryM.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtContractExpiryM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtContractExpiryM.Location = New System.Drawing.Point(138, 163)
		Me.txtContractExpiryM.Name = "txtContractExpiryM"
		Me.txtContractExpiryM.Size = New System.Drawing.Size(125, 20)
		Me.txtContractExpiryM.TabIndex = 199
		Me.txtContractExpiryM.Text = ""
		'
		'txtContractExpiryY
		'
		Me.txtContractExpiryY.BackColor = System.Drawing.Color.White
		Me.txtContractExpiryY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtContractExpiryY.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtContractExpiryY.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtContractExpiryY.Location = New System.Drawing.Point(138, 186)
		Me.txtContractExpiryY.Name = "txtContractExpiryY"
		Me.txtContractExpiryY.Size = New System.Drawing.Size(125, 20)
		Me.txtContractExpiryY.TabIndex = 200
		Me.txtContractExpiryY.Text = ""
		'
		'txtContractExpiry
		'
		Me.txtContractExpiry.BackColor = System.Drawing.Color.White
		Me.txtContractExpiry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtContractExpiry.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtContractExpiry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtContractExpiry.Location = New System.Drawing.Point(138, 208)
		Me.txtContractExpiry.Name = "txtContractExpiry"
		Me.txtContractExpiry.Size = New System.Drawing.Size(125, 20)
		Me.txtContractExpiry.TabIndex = 201
		Me.txtContractExpiry.Text = ""
		'
		'txtAccountingDB
		'
		Me.txtAccountingDB.BackColor = System.Drawing.Color.White
		Me.txtAccountingDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtAccountingDB.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtAccountingDB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtAccountingDB.Location = New System.Drawing.Point(668, 7)
		Me.txtAccountingDB.Name = "txtAccountingDB"
		Me.txtAccountingDB.Size = New System.Drawing.Size(125, 20)
		Me.txtAccountingDB.TabIndex = 202
		Me.txtAccountingDB.Text = ""
		'
		'txtContractName
		'
		Me.txtContractName.BackColor = System.Drawing.Color.White
		Me.txtContractName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtContractName.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtContractName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtContractName.Location = New System.Drawing.Point(668, 30)
		Me.txtContractName.Name = "txtContractName"
		Me.txtContractName.Size = New System.Drawing.Size(125, 20)
		Me.txtContractName.TabIndex = 203
		Me.txtContractName.Text = ""
		'
		'txtValueLTQ
		'
		Me.txtValueLTQ.BackColor = System.Drawing.Color.White
		Me.txtValueLTQ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtValueLTQ.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtValueLTQ.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtValueLTQ.Location = New System.Drawing.Point(138, 230)
		Me.txtValueLTQ.Name = "txtValueLTQ"
		Me.txtValueLTQ.Size = New System.Drawing.Size(125, 20)
		Me.txtValueLTQ.TabIndex = 204
		Me.txtValueLTQ.Text = ""
		'
		'txtValuseLTP
		'
		Me.txtValuseLTP.BackColor = System.Drawing.Color.White
		Me.txtValuseLTP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtValuseLTP.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtValuseLTP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtValuseLTP.Location = New System.Drawing.Point(138, 275)
		Me.txtValuseLTP.Name = "txtValuseLTP"
		Me.txtValuseLTP.Size = New System.Drawing.Size(125, 20)
		Me.txtValuseLTP.TabIndex = 205
		Me.txtValuseLTP.Text = ""
		'
		'txtStrikePattern
		'
		Me.txtStrikePattern.BackColor = System.Drawing.Color.White
		Me.txtStrikePattern.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtStrikePattern.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtStrikePattern.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtStrikePattern.Location = New System.Drawing.Point(138, 319)
		Me.txtStrikePattern.Name = "txtStrikePattern"
		Me.txtStrikePattern.Size = New System.Drawing.Size(125, 20)
		Me.txtStrikePattern.TabIndex = 206
		Me.txtStrikePattern.Text = ""
		'
		'txtExpiryPattern
		'
		Me.txtExpiryPattern.BackColor = System.Drawing.Color.White
		Me.txtExpiryPattern.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtExpiryPattern.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtExpiryPattern.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtExpiryPattern.Location = New System.Drawing.Point(138, 364)
		Me.txtExpiryPattern.Name = "txtExpiryPattern"
		Me.txtExpiryPattern.Size = New System.Drawing.Size(125, 20)
		Me.txtExpiryPattern.TabIndex = 207
		Me.txtExpiryPattern.Text = ""
		'
		'txtInstrument_Pattern
		'
		Me.txtInstrument_Pattern.BackColor = System.Drawing.Color.White
		Me.txtInstrument_Pattern.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtInstrument_Pattern.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtInstrument_Pattern.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtInstrument_Pattern.Location = New System.Drawing.Point(138, 409)
		Me.txtInstrument_Pattern.Name = "txtInstrument_Pattern"
		Me.txtInstrument_Pattern.Size = New System.Drawing.Size(125, 20)
		Me.txtInstrument_Pattern.TabIndex = 208
		Me.txtInstrument_Pattern.Text = ""
		'
		'txtBankersNiftyFilterW
		'
		Me.txtBankersNiftyFilterW.BackColor = System.Drawing.Color.White
		Me.txtBankersNiftyFilterW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtBankersNiftyFilterW.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtBankersNiftyFilterW.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtBankersNiftyFilterW.Location = New System.Drawing.Point(416, 8)
		Me.txtBankersNiftyFilterW.Name = "txtBankersNiftyFilterW"
		Me.txtBankersNiftyFilterW.Size = New System.Drawing.Size(125, 20)
		Me.txtBankersNiftyFilterW.TabIndex = 209
		Me.txtBankersNiftyFilterW.Text = ""
		'
		'txtPERangeGreen
		'
		Me.txtPERangeGreen.BackColor = System.Drawing.Color.White
		Me.txtPERangeGreen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtPERangeGreen.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtPERangeGreen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtPERangeGreen.Location = New System.Drawing.Point(416, 74)
		Me.txtPERangeGreen.Name = "txtPERangeGreen"
		Me.txtPERangeGreen.Size = New System.Drawing.Size(125, 20)
		Me.txtPERangeGreen.TabIndex = 210
		Me.txtPERangeGreen.Text = ""
		'
		'txtTradeThisToOthers
		'
		Me.txtTradeThisToOthers.BackColor = System.Drawing.Color.White
		Me.txtTradeThisToOthers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtTradeThisToOthers.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtTradeThisToOthers.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtTradeThisToOthers.Location = New System.Drawing.Point(138, 453)
		Me.txtTradeThisToOthers.Name = "txtTradeThisToOthers"
		Me.txtTradeThisToOthers.Size = New System.Drawing.Size(125, 20)
		Me.txtTradeThisToOthers.TabIndex = 212
		Me.txtTradeThisToOthers.Text = ""
		'
		'txtSendMessageToAllOns
		'
		Me.txtSendMessageToAllOns.BackColor = System.Drawing.Color.White
		Me.txtSendMessageToAllOns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSendMessageToAllOns.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtSendMessageToAllOns.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtSendMessageToAllOns.Location = New System.Drawing.Point(138, 475)
		Me.txtSendMessageToAllOns.Name = "txtSendMessageToAllOns"
		Me.txtSendMessageToAllOns.Size = New System.Drawing.Size(125, 20)
		Me.txtSendMessageToAllOns.TabIndex = 213
		Me.txtSendMessageToAllOns.Text = ""
		'
		'txtFilterWWithoutGMT
		'
		Me.txtFilterWWithoutGMT.BackColor = System.Drawing.Color.White
		Me.txtFilterWWithoutGMT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtFilterWWithoutGMT.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtFilterWWithoutGMT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtFilterWWithoutGMT.Location = New System.Drawing.Point(416, 186)
		Me.txtFilterWWithoutGMT.Name = "txtFilterWWithoutGMT"
		Me.txtFilterWWithoutGMT.Size = New System.Drawing.Size(125, 20)
		Me.txtFilterWWithoutGMT.TabIndex = 214
		Me.txtFilterWWithoutGMT.Text = ""
		'
		'txtTradeMeToOthers
		'
		Me.txtTradeMeToOthers.BackColor = System.Drawing.Color.White
		Me.txtTradeMeToOthers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtTradeMeToOthers.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtTradeMeToOthers.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtTradeMeToOthers.Location = New System.Drawing.Point(416, 208)
		Me.txtTradeMeToOthers.Name = "txtTradeMeToOthers"
		Me.txtTradeMeToOthers.Size = New System.Drawing.Size(125, 20)
		Me.txtTradeMeToOthers.TabIndex = 215
		Me.txtTradeMeToOthers.Text = ""
		'
		'txtSPOT
		'
		Me.txtSPOT.BackColor = System.Drawing.Color.White
		Me.txtSPOT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSPOT.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtSPOT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtSPOT.Location = New System.Drawing.Point(416, 275)
		Me.txtSPOT.Name = "txtSPOT"
		Me.txtSPOT.Size = New System.Drawing.Size(125, 20)
		Me.txtSPOT.TabIndex = 216
		Me.txtSPOT.Text = ""
		'
		'txtTradeThisWithOrderInMyAcToOthers
		'
		Me.txtTradeThisWithOrderInMyAcToOthers.BackColor = System.Drawing.Color.White
		Me.txtTradeThisWithOrderInMyAcToOthers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtTradeThisWithOrderInMyAcToOthers.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtTradeThisWithOrderInMyAcToOthers.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtTradeThisWithOrderInMyAcToOthers.Location = New System.Drawing.Point(416, 386)
		Me.txtTradeThisWithOrderInMyAcToOthers.Name = "txtTradeThisWithOrderInMyAcToOthers"
		Me.txtTradeThisWithOrderInMyAcToOthers.Size = New System.Drawing.Size(125, 20)
		Me.txtTradeThisWithOrderInMyAcToOthers.TabIndex = 217
		Me.txtTradeThisWithOrderInMyAcToOthers.Text = ""
		'
		'txtMessageWithaMistake
		'
		Me.txtMessageWithaMistake.BackColor = System.Drawing.Color.White
		Me.txtMessageWithaMistake.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtMessageWithaMistake.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtMessageWithaMistake.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtMessageWithaMistake.Location = New System.Drawing.Point(416, 409)
		Me.txtMessageWithaMistake.Name = "txtMessageWithaMistake"
		Me.txtMessageWithaMistake.Size = New System.Drawing.Size(125, 20)
		Me.txtMessageWithaMistake.TabIndex = 218
		Me.txtMessageWithaMistake.Text = ""
		'
		'txtTradeNowToOtherAcbyOwnOrder
		'
		Me.txtTradeNowToOtherAcbyOwnOrder.BackColor = System.Drawing.Color.White
		Me.txtTradeNowToOtherAcbyOwnOrder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtTradeNowToOtherAcbyOwnOrder.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtTradeNowToOtherAcbyOwnOrder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtTradeNowToOtherAcbyOwnOrder.Location = New System.Drawing.Point(416, 431)
		Me.txtTradeNowToOtherAcbyOwnOrder.Name = "txtTradeNowToOtherAcbyOwnOrder"
		Me.txtTradeNowToOtherAcbyOwnOrder.Size = New System.Drawing.Size(125, 20)
		Me.txtTradeNowToOtherAcbyOwnOrder.TabIndex = 219
		Me.txtTradeNowToOtherAcbyOwnOrder.Text = ""
		'
		'txtTradeThisNowToDPM
		'
		Me.txtTradeThisNowToDPM.BackColor = System.Drawing.Color.White
		Me.txtTradeThisNowToDPM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtTradeThisNowToDPM.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtTradeThisNowToDPM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtTradeThisNowToDPM.Location = New System.Drawing.Point(416, 453)
		Me.txtTradeThisNowToDPM.Name = "txtTradeThisNowToDPM"
		Me.txtTradeThisNowToDPM.Size = New System.Drawing.Size(125, 20)
		Me.txtTradeThisNowToDPM.TabIndex = 220
		Me.txtTradeThisNowToDPM.Text = ""
		'
		'txtIDVOrDIndex
		'
		Me.txtIDVOrDIndex.BackColor = System.Drawing.Color.White
		Me.txtIDVOrDIndex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtIDVOrDIndex.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtIDVOrDIndex.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtIDVOrDIndex.Location = New System.Drawing.Point(280, 856)
		Me.txtIDVOrDIndex.Name = "txtIDVOrDIndex"
		Me.txtIDVOrDIndex.Size = New System.Drawing.Size(152, 20)
		Me.txtIDVOrDIndex.TabIndex = 221
		Me.txtIDVOrDIndex.Text = ""
		Me.txtIDVOrDIndex.Visible = false
		'
		'txtBitmapFilePath
		'
		Me.txtBitmapFilePath.BackColor = System.Drawing.Color.White
		Me.txtBitmapFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtBitmapFilePath.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtBitmapFilePath.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtBitmapFilePath.Location = New System.Drawing.Point(280, 880)
		Me.txtBitmapFilePath.Name = "txtBitmapFilePath"
		Me.txtBitmapFilePath.Size = New System.Drawing.Size(152, 20)
		Me.txtBitmapFilePath.TabIndex = 222
		Me.txtBitmapFilePath.Text = ""
		Me.txtBitmapFilePath.Visible = false
		'
		'txtIsUseLogIndexPartOfBitmap
		'
		Me.txtIsUseLogIndexPartOfBitmap.BackColor = System.Drawing.Color.White
		Me.txtIsUseLogIndexPartOfBitmap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtIsUseLogIndexPartOfBitmap.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtIsUseLogIndexPartOfBitmap.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtIsUseLogIndexPartOfBitmap.Location = New System.Drawing.Point(272, 920)
		Me.txtIsUseLogIndexPartOfBitmap.Name = "txtIsUseLogIndexPartOfBitmap"
		Me.txtIsUseLogIndexPartOfBitmap.Size = New System.Drawing.Size(152, 20)
		Me.txtIsUseLogIndexPartOfBitmap.TabIndex = 223
		Me.txtIsUseLogIndexPartOfBitmap.Text = ""
		Me.txtIsUseLogIndexPartOfBitmap.Visible = false
		'
		'txtIstatus
		'
		Me.txtIstatus.BackColor = System.Drawing.Color.White
		Me.txtIstatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtIstatus.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtIstatus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtIstatus.Location = New System.Drawing.Point(80, 872)
		Me.txtIstatus.Name = "txtIstatus"
		Me.txtIstatus.Size = New System.Drawing.Size(56, 20)
		Me.txtIstatus.TabIndex = 224
		Me.txtIstatus.Text = ""
		Me.txtIstatus.Visible = false
		'
		'txtRule
		'
		Me.txtRule.BackColor = System.Drawing.Color.White
		Me.txtRule.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtRule.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtRule.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtRule.Location = New System.Drawing.Point(8, 848)
		Me.txtRule.Name = "txtRule"
		Me.txtRule.Size = New System.Drawing.Size(64, 20)
		Me.txtRule.TabIndex = 225
		Me.txtRule.Text = ""
		Me.txtRule.Visible = false
		'
		'txtDefaultSearch
		'
		Me.txtDefaultSearch.BackColor = System.Drawing.Color.White
		Me.txtDefaultSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtDefaultSearch.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtDefaultSearch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtDefaultSearch.Location = New System.Drawing.Point(8, 952)
		Me.txtDefaultSearch.Name = "txtDefaultSearch"
		Me.txtDefaultSearch.Size = New System.Drawing.Size(64, 20)
		Me.txtDefaultSearch.TabIndex = 226
		Me.txtDefaultSearch.Text = ""
		Me.txtDefaultSearch.Visible = false
		'
		'txtMarket
		'
		Me.txtMarket.BackColor = System.Drawing.Color.White
		Me.txtMarket.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtMarket.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtMarket.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtMarket.Location = New System.Drawing.Point(8, 976)
		Me.txtMarket.Name = "txtMarket"
		Me.txtMarket.Size = New System.Drawing.Size(64, 20)
		Me.txtMarket.TabIndex = 227
		Me.txtMarket.Text = ""
		Me.txtMarket.Visible = false
		'
		'txtRuleReturnDaysFromToday
		'
		Me.txtRuleReturnDaysFromToday.BackColor = System.Drawing.Color.White
		Me.txtRuleReturnDaysFromToday.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtRuleReturnDaysFromToday.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtRuleReturnDaysFromToday.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtRuleReturnDaysFromToday.Location = New System.Drawing.Point(8, 1000)
		Me.txtRuleReturnDaysFromToday.Name = "txtRuleReturnDaysFromToday"
		Me.txtRuleReturnDaysFromToday.Size = New System.Drawing.Size(64, 20)
		Me.txtRuleReturnDaysFromToday.TabIndex = 228
		Me.txtRuleReturnDaysFromToday.Text = ""
		Me.txtRuleReturnDaysFromToday.Visible = false
		'
		'txtContractExpiryMY2
		'
		Me.txtContractExpiryMY2.BackColor = System.Drawing.Color.White
		Me.txtContractExpiryMY2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtContractExpiryMY2.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtContractExpiryMY2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtContractExpiryMY2.Location = New System.Drawing.Point(80, 1000)
		Me.txtContractExpiryMY2.Name = "txtContractExpiryMY2"
		Me.txtContractExpiryMY2.Size = New System.Drawing.Size(56, 20)
		Me.txtContractExpiryMY2.TabIndex = 229
		Me.txtContractExpiryMY2.Text = ""
		Me.txtContractExpiryMY2.Visible = false
		'
		'txtHourBeginAtFormat
		'
		Me.txtHourBeginAtFormat.BackColor = System.Drawing.Color.White
		Me.txtHourBeginAtFormat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtHourBeginAtFormat.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtHourBeginAtFormat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtHourBeginAtFormat.Location = New System.Drawing.Point(448, 864)
		Me.txtHourBeginAtFormat.Name = "txtHourBeginAtFormat"
		Me.txtHourBeginAtFormat.Size = New System.Drawing.Size(48, 20)
		Me.txtHourBeginAtFormat.TabIndex = 230
		Me.txtHourBeginAtFormat.Text = ""
		Me.txtHourBeginAtFormat.Visible = false
		'
		'txtMinuteBeginAtFormat
		'
		Me.txtMinuteBeginAtFormat.BackColor = System.Drawing.Color.White
		Me.txtMinuteBeginAtFormat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtMinuteBeginAtFormat.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtMinuteBeginAtFormat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtMinuteBeginAtFormat.Location = New System.Drawing.Point(448, 888)
		Me.txtMinuteBeginAtFormat.Name = "txtMinuteBeginAtFormat"
		Me.txtMinuteBeginAtFormat.Size = New System.Drawing.Size(48, 20)
		Me.txtMinuteBeginAtFormat.TabIndex = 231
		Me.txtMinuteBeginAtFormat.Text = ""
		Me.txtMinuteBeginAtFormat.Visible = false
		'
		'txtSecondBeginAtFormat
		'
		Me.txtSecondBeginAtFormat.BackColor = System.Drawing.Color.White
		Me.txtSecondBeginAtFormat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSecondBeginAtFormat.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtSecondBeginAtFormat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtSecondBeginAtFormat.Location = New System.Drawing.Point(448, 912)
		Me.txtSecondBeginAtFormat.Name = "txtSecondBeginAtFormat"
		Me.txtSecondBeginAtFormat.Size = New System.Drawing.Size(48, 20)
		Me.txtSecondBeginAtFormat.TabIndex = 232
		Me.txtSecondBeginAtFormat.Text = ""
		Me.txtSecondBeginAtFormat.Visible = false
		'
		'txtMilliSecondBeginAtFormat
		'
		Me.txtMilliSecondBeginAtFormat.BackColor = System.Drawing.Color.White
		Me.txtMilliSecondBeginAtFormat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtMilliSecondBeginAtFormat.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtMilliSecondBeginAtFormat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtMilliSecondBeginAtFormat.Location = New System.Drawing.Point(448, 936)
		Me.txtMilliSecondBeginAtFormat.Name = "txtMilliSecondBeginAtFormat"
		Me.txtMilliSecondBeginAtFormat.Size = New System.Drawing.Size(48, 20)
		Me.txtMilliSecondBeginAtFormat.TabIndex = 233
		Me.txtMilliSecondBeginAtFormat.Text = ""
		Me.txtMilliSecondBeginAtFormat.Visible = false
		'
		'txtSearchThis
		'
		Me.txtSearchThis.BackColor = System.Drawing.Color.White
		Me.txtSearchThis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSearchThis.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtSearchThis.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtSearchThis.Location = New System.Drawing.Point(8, 872)
		Me.txtSearchThis.Name = "txtSearchThis"
		Me.txtSearchThis.Size = New System.Drawing.Size(64, 20)
		Me.txtSearchThis.TabIndex = 234
		Me.txtSearchThis.Text = ""
		Me.txtSearchThis.Visible = false
		'
		'lblContractAPIKey
		'
		Me.lblContractAPIKey.AutoSize = true
		Me.lblContractAPIKey.BackColor = System.Drawing.SystemColors.Control
		Me.lblContractAPIKey.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblContractAPIKey.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblContractAPIKey.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblContractAPIKey.Location = New System.Drawing.Point(16, 8)
		Me.lblContractAPIKey.Name = "lblContractAPIKey"
		Me.lblContractAPIKey.Size = New System.Drawing.Size(43, 16)
		Me.lblContractAPIKey.SkipBackColorOverride = false
		Me.lblContractAPIKey.SkipFontOverride = false
		Me.lblContractAPIKey.SkipForeColorOverride = false
		Me.lblContractAPIKey.TabIndex = 145
		Me.lblContractAPIKey.Text = "API key:"
		'
		'lblCookie
		'
		Me.lblCookie.AutoSize = true
		Me.lblCookie.BackColor = System.Drawing.SystemColors.Control
		Me.lblCookie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblCookie.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblCookie.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCookie.Location = New System.Drawing.Point(16, 30)
		Me.lblCookie.Name = "lblCookie"
		Me.lblCookie.Size = New System.Drawing.Size(94, 16)
		Me.lblCookie.SkipBackColorOverride = false
		Me.lblCookie.SkipFontOverride = false
		Me.lblCookie.SkipForeColorOverride = false
		Me.lblCookie.TabIndex = 146
		Me.lblCookie.Text = "OHLC PreMarket:"
		'
		'lblUN
		'
		Me.lblUN.AutoSize = true
		Me.lblUN.BackColor = System.Drawing.SystemColors.Control
		Me.lblUN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblUN.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblUN.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUN.Location = New System.Drawing.Point(16, 52)
		Me.lblUN.Name = "lblUN"
		Me.lblUN.Size = New System.Drawing.Size(48, 16)
		Me.lblUN.SkipBackColorOverride = false
		Me.lblUN.SkipFontOverride = false
		Me.lblUN.SkipForeColorOverride = false
		Me.lblUN.TabIndex = 147
		Me.lblUN.Text = "OHLC"
		'
		'lblIDV
		'
		Me.lblIDV.AutoSize = true
		Me.lblIDV.BackColor = System.Drawing.SystemColors.Control
		Me.lblIDV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblIDV.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblIDV.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIDV.Location = New System.Drawing.Point(16, 74)
		Me.lblIDV.Name = "lblIDV"
		Me.lblIDV.Size = New System.Drawing.Size(42, 16)
		Me.lblIDV.SkipBackColorOverride = false
		Me.lblIDV.SkipFontOverride = false
		Me.lblIDV.SkipForeColorOverride = false
		Me.lblIDV.TabIndex = 148
		Me.lblIDV.Text = "IPTS13:"
		'
		'lblSP13R
		'
		Me.lblSP13R.AutoSize = true
		Me.lblSP13R.BackColor = System.Drawing.SystemColors.Control
		Me.lblSP13R.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblSP13R.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblSP13R.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSP13R.Location = New System.Drawing.Point(16, 97)
		Me.lblSP13R.Name = "lblSP13R"
		Me.lblSP13R.Size = New System.Drawing.Size(67, 16)
		Me.lblSP13R.SkipBackColorOverride = false
		Me.lblSP13R.SkipFontOverride = false
		Me.lblSP13R.SkipForeColorOverride = false
		Me.lblSP13R.TabIndex = 149
		Me.lblSP13R.Text = "XChange:"
		'
		'lblS
		'
		Me.lblS.AutoSize = true
		Me.lblS.BackColor = System.Drawing.SystemColors.Control
		Me.lblS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblS.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblS.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblS.Location = New System.Drawing.Point(16, 119)
		Me.lblS.Name = "lblS"
		Me.lblS.Size = New System.Drawing.Size(66, 16)
		Me.lblS.SkipBackColorOverride = false
		Me.lblS.SkipFontOverride = false
		Me.lblS.SkipForeColorOverride = false
		Me.lblS.TabIndex = 150
		Me.lblS.Text = "loginName"
		'
		'lblSPOT
		'
		Me.lblSPOT.AutoSize = true
		Me.lblSPOT.BackColor = System.Drawing.SystemColors.Control
		Me.lblSPOT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblSPOT.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblSPOT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSPOT.Location = New System.Drawing.Point(16, 141)
		Me.lblSPOT.Name = "lblSPOT"
		Me.lblSPOT.Size = New System.Drawing.Size(69, 16)
		Me.lblSPOT.SkipBackColorOverride = false
		Me.lblSPOT.SkipFontOverride = false
		Me.lblSPOT.SkipForeColorOverride = false
		Me.lblSPOT.TabIndex = 151
		Me.lblSPOT.Text = "FirstCall:"
		'
		'lblExpiry
		'
		Me.lblExpiry.AutoSize = true
		Me.lblExpiry.BackColor = System.Drawing.SystemColors.Control
		Me.lblExpiry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblExpiry.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblExpiry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblExpiry.Location = New System.Drawing.Point(16, 163)
		Me.lblExpiry.Name = "lblExpiry"
		Me.lblExpiry.Size = New System.Drawing.Size(57, 16)
		Me.lblExpiry.SkipBackColorOverride = false
		Me.lblExpiry.SkipFontOverride = false
		Me.lblExpiry.SkipForeColorOverride = false
		Me.lblExpiry.TabIndex = 152
		Me.lblExpiry.Text = "Create:"
		'
		'lblExpiryM
		'
		Me.lblExpiryM.AutoSize = true
		Me.lblExpiryM.BackColor = System.Drawing.SystemColors.Control
		Me.lblExpiryM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblExpiryM.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblExpiryM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblExpiryM.Location = New System.Drawing.Point(16, 186)
		Me.lblExpiryM.Name = "lblExpiryM"
		Me.lblExpiryM.Size = New System.Drawing.Size(103, 16)
		Me.lblExpiryM.SkipBackColorOverride = false
		Me.lblExpiryM.SkipFontOverride = false
		Me.lblExpiryM.SkipForeColorOverride = false
		Me.lblExpiryM.TabIndex = 153
		Me.lblExpiryM.Text = "Attempt N days:"
		'
		'lblExpiryY
		'
		Me.lblExpiryY.AutoSize = true
		Me.lblExpiryY.BackColor = System.Drawing.SystemColors.Control
		Me.lblExpiryY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblExpiryY.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblExpiryY.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblExpiryY.Location = New System.Drawing.Point(16, 208)
		Me.lblExpiryY.Name = "lblExpiryY"
		Me.lblExpiryY.Size = New System.Drawing.Size(83, 16)
		Me.lblExpiryY.SkipBackColorOverride = false
		Me.lblExpiryY.SkipFontOverride = false
		Me.lblExpiryY.SkipForeColorOverride = false
		Me.lblExpiryY.TabIndex = 154
		Me.lblExpiryY.Text = "Deal Book to:"
		'
		'lblAD
		'
		Me.lblAD.AutoSize = true
		Me.lblAD.BackColor = System.Drawing.SystemColors.Control
		Me.lblAD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblAD.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblAD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAD.Location = New System.Drawing.Point(544, 7)
		Me.lblAD.Name = "lblAD"
		Me.lblAD.Size = New System.Drawing.Size(99, 16)
		Me.lblAD.SkipBackColorOverride = false
		Me.lblAD.SkipFontOverride = false
		Me.lblAD.SkipForeColorOverride = false
		Me.lblAD.TabIndex = 155
		Me.lblAD.Text = "Monitor data*"
		'
		'lblCN
		'
		Me.lblCN.AutoSize = true
		Me.lblCN.BackColor = System.Drawing.SystemColors.Control
		Me.lblCN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblCN.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblCN.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCN.Location = New System.Drawing.Point(544, 30)
		Me.lblCN.Name = "lblCN"
		Me.lblCN.Size = New System.Drawing.Size(92, 16)
		Me.lblCN.SkipBackColorOverride = false
		Me.lblCN.SkipFontOverride = false
		Me.lblCN.SkipForeColorOverride = false
		Me.lblCN.TabIndex = 156
		Me.lblCN.Text = "Skip to book at"
		'
		'lblCP
		'
		Me.lblCP.AutoSize = true
		Me.lblCP.BackColor = System.Drawing.SystemColors.Control
		Me.lblCP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblCP.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblCP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCP.Location = New System.Drawing.Point(16, 230)
		Me.lblCP.Name = "lblCP"
		Me.lblCP.Size = New System.Drawing.Size(78, 16)
		Me.lblCP.SkipBackColorOverride = false
		Me.lblCP.SkipFontOverride = false
		Me.lblCP.SkipForeColorOverride = false
		Me.lblCP.TabIndex = 157
		Me.lblCP.Text = "Per Change:"
		'
		'lblContractExpiryMY2
		'
		Me.lblContractExpiryMY2.AutoSize = true
		Me.lblContractExpiryMY2.BackColor = System.Drawing.SystemColors.Control
		Me.lblContractExpiryMY2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblContractExpiryMY2.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblContractExpiryMY2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblContractExpiryMY2.Location = New System.Drawing.Point(16, 275)
		Me.lblContractExpiryMY2.Name = "lblContractExpiryMY2"
		Me.lblContractExpiryMY2.Size = New System.Drawing.Size(83, 16)
		Me.lblContractExpiryMY2.SkipBackColorOverride = false
		Me.lblContractExpiryMY2.SkipFontOverride = false
		Me.lblContractExpiryMY2.SkipForeColorOverride = false
		Me.lblContractExpiryMY2.TabIndex = 158
		Me.lblContractExpiryMY2.Text = "Filter Symbol:"
		'
		'lblContractExpiryM2
		'
		Me.lblContractExpiryM2.AutoSize = true
		Me.lblContractExpiryM2.BackColor = System.Drawing.SystemColors.Control
		Me.lblContractExpiryM2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblContractExpiryM2.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblContractExpiryM2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblContractExpiryM2.Location = New System.Drawing.Point(16, 319)
		Me.lblContractExpiryM2.Name = "lblContractExpiryM2"
		Me.lblContractExpiryM2.Size = New System.Drawing.Size(87, 16)
		Me.lblContractExpiryM2.SkipBackColorOverride = false
		Me.lblContractExpiryM2.SkipFontOverride = false
		Me.lblContractExpiryM2.SkipForeColorOverride = false
		Me.lblContractExpiryM2.TabIndex = 159
		Me.lblContractExpiryM2.Text = "Filter Active$"
		'
		'lblPerChange
		'
		Me.lblPerChange.AutoSize = true
		Me.lblPerChange.BackColor = System.Drawing.SystemColors.Control
		Me.lblPerChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblPerChange.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblPerChange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPerChange.Location = New System.Drawing.Point(16, 364)
		Me.lblPerChange.Name = "lblPerChange"
		Me.lblPerChange.Size = New System.Drawing.Size(70, 16)
		Me.lblPerChange.SkipBackColorOverride = false
		Me.lblPerChange.SkipFontOverride = false
		Me.lblPerChange.SkipForeColorOverride = false
		Me.lblPerChange.TabIndex = 160
		Me.lblPerChange.Text = "Close Adj:"
		'
		'lblPE
		'
		Me.lblPE.AutoSize = true
		Me.lblPE.BackColor = System.Drawing.SystemColors.Control
		Me.lblPE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblPE.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblPE.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPE.Location = New System.Drawing.Point(16, 409)
		Me.lblPE.Name = "lblPE"
		Me.lblPE.Size = New System.Drawing.Size(85, 16)
		Me.lblPE.SkipBackColorOverride = false
		Me.lblPE.SkipFontOverride = false
		Me.lblPE.SkipForeColorOverride = false
		Me.lblPE.TabIndex = 161
		Me.lblPE.Text = "filter %:"
		'
		'lblWatchFolder
		'
		Me.lblWatchFolder.AutoSize = true
		Me.lblWatchFolder.BackColor = System.Drawing.SystemColors.Control
		Me.lblWatchFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblWatchFolder.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblWatchFolder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWatchFolder.Location = New System.Drawing.Point(280, 8)
		Me.lblWatchFolder.Name = "lblWatchFolder"
		Me.lblWatchFolder.Size = New System.Drawing.Size(66, 16)
		Me.lblWatchFolder.SkipBackColorOverride = false
		Me.lblWatchFolder.SkipFontOverride = false
		Me.lblWatchFolder.SkipForeColorOverride = false
		Me.lblWatchFolder.TabIndex = 162
		Me.lblWatchFolder.Text = "Watch Folder"
		'
		'lblAPIP
		'
		Me.lblAPIP.AutoSize = true
		Me.lblAPIP.BackColor = System.Drawing.SystemColors.Control
		Me.lblAPIP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblAPIP.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblAPIP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAPIP.Location = New System.Drawing.Point(280, 30)
		Me.lblAPIP.Name = "lblAPIP"
		Me.lblAPIP.Size = New System.Drawing.Size(93, 16)
		Me.lblAPIP.SkipBackColorOverride = false
		Me.lblAPIP.SkipFontOverride = false
		Me.lblAPIP.SkipForeColorOverride = false
		Me.lblAPIP.TabIndex = 163
		Me.lblAPIP.Text = "API Monitor IP"
		'
		'lblPerChangeF
		'
		Me.lblPerChangeF.AutoSize = true
		Me.lblPerChangeF.BackColor = System.Drawing.SystemColors.Control
		Me.lblPerChangeF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblPerChangeF.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblPerChangeF.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPerChangeF.Location = New System.Drawing.Point(280, 74)
		Me.lblPerChangeF.Name = "lblPerChangeF"
		Me.lblPerChangeF.Size = New System.Drawing.Size(97, 16)
		Me.lblPerChangeF.SkipBackColorOverride = false
		Me.lblPerChangeF.SkipFontOverride = false
		Me.lblPerChangeF.SkipForeColorOverride = false
		Me.lblPerChangeF.TabIndex = 164
		Me.lblPerChangeF.Text = "PerChangeF"
		'
		'lblLTPESimulator
		'
		Me.lblLTPESimulator.AutoSize = true
		Me.lblLTPESimulator.BackColor = System.Drawing.SystemColors.Control
		Me.lblLTPESimulator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblLTPESimulator.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblLTPESimulator.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLTPESimulator.Location = New System.Drawing.Point(280, 52)
		Me.lblLTPESimulator.Name = "lblLTPESimulator"
		Me.lblLTPESimulator.Size = New System.Drawing.Size(109, 16)
		Me.lblLTPESimulator.SkipBackColorOverride = false
		Me.lblLTPESimulator.SkipFontOverride = false
		Me.lblLTPESimulator.SkipForeColorOverride = false
		Me.lblLTPESimulator.TabIndex = 165
		Me.lblLTPESimulator.Text = "LTPE Simulator"
		'
		'lblPerChangerF
		'
		Me.lblPerChangerF.AutoSize = true
		Me.lblPerChangerF.BackColor = System.Drawing.SystemColors.Control
		Me.lblPerChangerF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblPerChangerF.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblPerChangerF.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPerChangerF.Location = New System.Drawing.Point(16, 431)
		Me.lblPerChangerF.Name = "lblPerChangerF"
		Me.lblPerChangerF.Size = New System.Drawing.Size(106, 16)
		Me.lblPerChangerF.SkipBackColorOverride = false
		Me.lblPerChangerF.SkipFontOverride = false
		Me.lblPerChangerF.SkipForeColorOverride = false
		Me.lblPerChangerF.TabIndex = 166
		Me.lblPerChangerF.Text = "PerChangerF:"
		'
		'lblStockCsvFile
		'
		Me.lblStockCsvFile.AutoSize = true
		Me.lblStockCsvFile.BackColor = System.Drawing.SystemColors.Control
		Me.lblStockCsvFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblStockCsvFile.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblStockCsvFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStockCsvFile.Location = New System.Drawing.Point(16, 453)
		Me.lblStockCsvFile.Name = "lblStockCsvFile"
		Me.lblStockCsvFile.Size = New System.Drawing.Size(58, 16)
		Me.lblStockCsvFile.SkipBackColorOverride = false
		Me.lblStockCsvFile.SkipFontOverride = false
		Me.lblStockCsvFile.SkipForeColorOverride = false
		Me.lblStockCsvFile.TabIndex = 167
		Me.lblStockCsvFile.Text = "CsFile:"
		'
		'lblKeyRef
		'
		Me.lblKeyRef.AutoSize = true
		Me.lblKeyRef.BackColor = System.Drawing.SystemColors.Control
		Me.lblKeyRef.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblKeyRef.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblKeyRef.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKeyRef.Location = New System.Drawing.Point(16, 475)
		Me.lblKeyRef.Name = "lblKeyRef"
		Me.lblKeyRef.Size = New System.Drawing.Size(40, 16)
		Me.lblKeyRef.SkipBackColorOverride = false
		Me.lblKeyRef.SkipFontOverride = false
		Me.lblKeyRef.SkipForeColorOverride = false
		Me.lblKeyRef.TabIndex = 168
		Me.lblKeyRef.Text = "NCset"
		'
		'lblLTPEsL
		'
		Me.lblLTPEsL.AutoSize = true
		Me.lblLTPEsL.BackColor = System.Drawing.SystemColors.Control
		Me.lblLTPEsL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblLTPEsL.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblLTPEsL.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLTPEsL.Location = New System.Drawing.Point(280, 97)
		Me.lblLTPEsL.Name = "lblLTPEsL"
		Me.lblLTPEsL.Size = New System.Drawing.Size(71, 16)
		Me.lblLTPEsL.SkipBackColorOverride = false
		Me.lblLTPEsL.SkipFontOverride = false
		Me.lblLTPEsL.SkipForeColorOverride = false
		Me.lblLTPEsL.TabIndex = 169
		Me.lblLTPEsL.Text = "LTPESlimit"
		'
		'lblAS
		'
		Me.lblAS.AutoSize = true
		Me.lblAS.BackColor = System.Drawing.SystemColors.Control
		Me.lblAS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblAS.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblAS.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAS.Location = New System.Drawing.Point(280, 119)
		Me.lblAS.Name = "lblAS"
		Me.lblAS.Size = New System.Drawing.Size(88, 16)
		Me.lblAS.SkipBackColorOverride = false
		Me.lblAS.SkipFontOverride = false
		Me.lblAS.SkipForeColorOverride = false
		Me.lblAS.TabIndex = 170
		Me.lblAS.Text = "Audio Setting"
		'
		'lblAPID
		'
		Me.lblAPID.AutoSize = true
		Me.lblAPID.BackColor = System.Drawing.SystemColors.Control
		Me.lblAPID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblAPID.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblAPID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAPID.Location = New System.Drawing.Point(280, 141)
		Me.lblAPID.Name = "lblAPID"
		Me.lblAPID.Size = New System.Drawing.Size(105, 16)
		Me.lblAPID.SkipBackColorOverride = false
		Me.lblAPID.SkipFontOverride = false
		Me.lblAPID.SkipForeColorOverride = false
		Me.lblAPID.TabIndex = 171
		Me.lblAPID.Text = "API Definition:"
		'
		'lblWFF
		'
		Me.lblWFF.AutoSize = true
		Me.lblWFF.BackColor = System.Drawing.SystemColors.Control
		Me.lblWFF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblWFF.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblWFF.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWFF.Location = New System.Drawing.Point(280, 163)
		Me.lblWFF.Name = "lblWFF"
		Me.lblWFF.Size = New System.Drawing.Size(75, 16)
		Me.lblWFF.SkipBackColorOverride = false
		Me.lblWFF.SkipFontOverride = false
		Me.lblWFF.SkipForeColorOverride = false
		Me.lblWFF.TabIndex = 172
		Me.lblWFF.Text = "Watch Filter"
		'
		'lblExpiryPE
		'
		Me.lblExpiryPE.AutoSize = true
		Me.lblExpiryPE.BackColor = System.Drawing.SystemColors.Control
		Me.lblExpiryPE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblExpiryPE.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblExpiryPE.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblExpiryPE.Location = New System.Drawing.Point(280, 186)
		Me.lblExpiryPE.Name = "lblExpiryPE"
		Me.lblExpiryPE.Size = New System.Drawing.Size(98, 16)
		Me.lblExpiryPE.SkipBackColorOverride = false
		Me.lblExpiryPE.SkipFontOverride = false
		Me.lblExpiryPE.SkipForeColorOverride = false
		Me.lblExpiryPE.TabIndex = 173
		Me.lblExpiryPE.Text = "Expiry Fltr"
		'
		'lblIsRuleReturnDaysFromToday
		'
		Me.lblIsRuleReturnDaysFromToday.AutoSize = true
		Me.lblIsRuleReturnDaysFromToday.BackColor = System.Drawing.SystemColors.Control
		Me.lblIsRuleReturnDaysFromToday.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblIsRuleReturnDaysFromToday.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblIsRuleReturnDaysFromToday.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIsRuleReturnDaysFromToday.Location = New System.Drawing.Point(280, 208)
		Me.lblIsRuleReturnDaysFromToday.Name = "lblIsRuleReturnDaysFromToday"
		Me.lblIsRuleReturnDaysFromToday.SkipBackColorOverride = false
		Me.lblIsRuleReturnDaysFromToday.SkipFontOverride = false
		Me.lblIsRuleReturnDaysFromToday.SkipForeColorOverride = false
		Me.lblIsRuleReturnDaysFromToday.TabIndex = 174
		Me.lblIsRuleReturnDaysFromToday.Text = "Bankers Niffy Filter W"
		'
		'lblFilterPerChangeF
		'
		Me.lblFilterPerChangeF.AutoSize = true
		Me.lblFilterPerChangeF.BackColor = System.Drawing.SystemColors.Control
		Me.lblFilterPerChangeF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblFilterPerChangeF.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblFilterPerChangeF.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFilterPerChangeF.Location = New System.Drawing.Point(280, 230)
		Me.lblFilterPerChangeF.Name = "lblFilterPerChangeF"
		Me.lblFilterPerChangeF.Size = New System.Drawing.Size(115, 16)
		Me.lblFilterPerChangeF.SkipBackColorOverride = false
		Me.lblFilterPerChangeF.SkipFontOverride = false
		Me.lblFilterPerChangeF.SkipForeColorOverride = false
		Me.lblFilterPerChangeF.TabIndex = 176
		Me.lblFilterPerChangeF.Text = "FilterPerChangeF"
		'
		'lblLimitChartPerChange
		'
		Me.lblLimitChartPerChange.AutoSize = true
		Me.lblLimitChartPerChange.BackColor = System.Drawing.SystemColors.Control
		Me.lblLimitChartPerChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblLimitChartPerChange.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblLimitChartPerChange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLimitChartPerChange.Location = New System.Drawing.Point(280, 253)
		Me.lblLimitChartPerChange.Name = "lblLimitChartPerChange"
		Me.lblLimitChartPerChange.Size = New System.Drawing.Size(111, 16)
		Me.lblLimitChartPerChange.SkipBackColorOverride = false
		Me.lblLimitChartPerChange.SkipFontOverride = false
		Me.lblLimitChartPerChange.SkipForeColorOverride = false
		Me.lblLimitChartPerChange.TabIndex = 177
		Me.lblLimitChartPerChange.Text = "Limit More % Fltr"
		'
		'lblEE
		'
		Me.lblEE.AutoSize = true
		Me.lblEE.BackColor = System.Drawing.SystemColors.Control
		Me.lblEE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblEE.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblEE.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEE.Location = New System.Drawing.Point(280, 275)
		Me.lblEE.Name = "lblEE"
		Me.lblEE.Size = New System.Drawing.Size(103, 16)
		Me.lblEE.SkipBackColorOverride = false
		Me.lblEE.SkipFontOverride = false
		Me.lblEE.SkipForeColorOverride = false
		Me.lblEE.TabIndex = 178
		Me.lblEE.Text = "Excel Exist:"
		'
		'lblFilterPERange
		'
		Me.lblFilterPERange.AutoSize = true
		Me.lblFilterPERange.BackColor = System.Drawing.SystemColors.Control
		Me.lblFilterPERange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblFilterPERange.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblFilterPERange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFilterPERange.Location = New System.Drawing.Point(280, 297)
		Me.lblFilterPERange.Name = "lblFilterPERange"
		Me.lblFilterPERange.Size = New System.Drawing.Size(124, 16)
		Me.lblFilterPERange.SkipBackColorOverride = false
		Me.lblFilterPERange.SkipFontOverride = false
		Me.lblFilterPERange.SkipForeColorOverride = false
		Me.lblFilterPERange.TabIndex = 179
		Me.lblFilterPERange.Text = "FilterPERace:"
		'
		'lblTradeThisIdeaToTMC
		'
		Me.lblTradeThisIdeaToTMC.AutoSize = true
		Me.lblTradeThisIdeaToTMC.BackColor = System.Drawing.SystemColors.Control
		Me.lblTradeThisIdeaToTMC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblTradeThisIdeaToTMC.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblTradeThisIdeaToTMC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTradeThisIdeaToTMC.Location = New System.Drawing.Point(280, 319)
		Me.lblTradeThisIdeaToTMC.Name = "lblTradeThisIdeaToTMC"
		Me.lblTradeThisIdeaToTMC.Size = New System.Drawing.Size(121, 16)
		Me.lblTradeThisIdeaToTMC.SkipBackColorOverride = false
		Me.lblTradeThisIdeaToTMC.SkipFontOverride = false
		Me.lblTradeThisIdeaToTMC.SkipForeColorOverride = false
		Me.lblTradeThisIdeaToTMC.TabIndex = 180
		Me.lblTradeThisIdeaToTMC.Text = "Trade This IFP To"
		'
		'lblTradeThisNowOnOtherACFutOpts
		'
		Me.lblTradeThisNowOnOtherACFutOpts.AutoSize = true
		Me.lblTradeThisNowOnOtherACFutOpts.BackColor = System.Drawing.SystemColors.Control
		Me.lblTradeThisNowOnOtherACFutOpts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblTradeThisNowOnOtherACFutOpts.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblTradeThisNowOnOtherACFutOpts.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTradeThisNowOnOtherACFutOpts.Location = New System.Drawing.Point(280, 342)
		Me.lblTradeThisNowOnOtherACFutOpts.Name = "lblTradeThisNowOnOtherACFutOpts"
		Me.lblTradeThisNowOnOtherACFutOpts.Size = New System.Drawing.Size(103, 16)
		Me.lblTradeThisNowOnOtherACFutOpts.SkipBackColorOverride = false
		Me.lblTradeThisNowOnOtherACFutOpts.SkipFontOverride = false
		Me.lblTradeThisNowOnOtherACFutOpts.SkipForeColorOverride = false
		Me.lblTradeThisNowOnOtherACFutOpts.TabIndex = 181
		Me.lblTradeThisNowOnOtherACFutOpts.Text = "Trade This To Others"
		'
		'lblTradeThisNowToDPM
		'
		Me.lblTradeThisNowToDPM.AutoSize = true
		Me.lblTradeThisNowToDPM.BackColor = System.Drawing.SystemColors.Control
		Me.lblTradeThisNowToDPM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblTradeThisNowToDPM.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblTradeThisNowToDPM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTradeThisNowToDPM.Location = New System.Drawing.Point(280, 364)
		Me.lblTradeThisNowToDPM.Name = "lblTradeThisNowToDPM"
		Me.lblTradeThisNowToDPM.Size = New System.Drawing.Size(99, 16)
		Me.lblTradeThisNowToDPM.SkipBackColorOverride = false
		Me.lblTradeThisNowToDPM.SkipFontOverride = false
		Me.lblTradeThisNowToDPM.SkipForeColorOverride = false
		Me.lblTradeThisNowToDPM.TabIndex = 182
		Me.lblTradeThisNowToDPM.Text = "Trade This  To"
		'
		'lblTradeThisNowReverse
		'
		Me.lblTradeThisNowReverse.AutoSize = true
		Me.lblTradeThisNowReverse.BackColor = System.Drawing.SystemColors.Control
		Me.lblTradeThisNowReverse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblTradeThisNowReverse.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblTradeThisNowReverse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTradeThisNowReverse.Location = New System.Drawing.Point(280, 386)
		Me.lblTradeThisNowReverse.Name = "lblTradeThisNowReverse"
		Me.lblTradeThisNowReverse.Size = New System.Drawing.Size(64, 16)
		Me.lblTradeThisNowReverse.SkipBackColorOverride = false
		Me.lblTradeThisNowReverse.SkipFontOverride = false
		Me.lblTradeThisNowReverse.SkipForeColorOverride = false
		Me.lblTradeThisNowReverse.TabIndex = 183
		Me.lblTradeThisNowReverse.Text = "Trade This Now"
		'
		'lblMessagewithaMistake
		'
		Me.lblMessagewithaMistake.AutoSize = true
		Me.lblMessagewithaMistake.BackColor = System.Drawing.SystemColors.Control
		Me.lblMessagewithaMistake.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblMessagewithaMistake.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblMessagewithaMistake.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMessagewithaMistake.Location = New System.Drawing.Point(280, 409)
		Me.lblMessagewithaMistake.Name = "lblMessagewithaMistake"
		Me.lblMessagewithaMistake.Size = New System.Drawing.Size(92, 16)
		Me.lblMessagewithaMistake.SkipBackColorOverride = false
		Me.lblMessagewithaMistake.SkipFontOverride = false
		Me.lblMessagewithaMistake.SkipForeColorOverride = false
		Me.lblMessagewithaMistake.TabIndex = 184
		Me.lblMessagewithaMistake.Text = "Message'Mistake'"
		'
		'lblLastTradeAt
		'
		Me.lblLastTradeAt.AutoSize = true
		Me.lblLastTradeAt.BackColor = System.Drawing.SystemColors.Control
		Me.lblLastTradeAt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblLastTradeAt.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblLastTradeAt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLastTradeAt.Location = New System.Drawing.Point(280, 431)
		Me.lblLastTradeAt.Name = "lblLastTradeAt"
		Me.lblLastTradeAt.Size = New System.Drawing.Size(69, 16)
		Me.lblLastTradeAt.SkipBackColorOverride = false
		Me.lblLastTradeAt.SkipFontOverride = false
		Me.lblLastTradeAt.SkipForeColorOverride = false
		Me.lblLastTradeAt.TabIndex = 185
		Me.lblLastTradeAt.Text = "T4ORWTC"
		'
		'lblPlaySound
		'
		Me.lblPlaySound.AutoSize = true
		Me.lblPlaySound.BackColor = System.Drawing.SystemColors.Control
		Me.lblPlaySound.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblPlaySound.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblPlaySound.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPlaySound.Location = New System.Drawing.Point(280, 453)
		Me.lblPlaySound.Name = "lblPlaySound"
		Me.lblPlaySound.Size = New System.Drawing.Size(74, 16)
		Me.lblPlaySound.SkipBackColorOverride = false
		Me.lblPlaySound.SkipFontOverride = false
		Me.lblPlaySound.SkipForeColorOverride = false
		Me.lblPlaySound.TabIndex = 186
		Me.lblPlaySound.Text = "PlaySound"
		'
		'cmpLabel4
		'
		Me.cmpLabel4.AutoSize = true
		Me.cmpLabel4.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel4.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel4.Location = New System.Drawing.Point(152, 856)
		Me.cmpLabel4.Name = "cmpLabel4"
		Me.cmpLabel4.Size = New System.Drawing.Size(83, 16)
		Me.cmpLabel4.SkipBackColorOverride = false
		Me.cmpLabel4.SkipFontOverride = false
		Me.cmpLabel4.SkipForeColorOverride = false
		Me.cmpLabel4.TabIndex = 187
		Me.cmpLabel4.Text = "idvor index:"
		Me.cmpLabel4.Visible = false
		'
		'lblBitmapFilePath
		'
		Me.lblBitmapFilePath.AutoSize = true
		Me.lblBitmapFilePath.BackColor = System.Drawing.SystemColors.Control
		Me.lblBitmapFilePath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblBitmapFilePath.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblBitmapFilePath.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBitmapFilePath.Location = New System.Drawing.Point(152, 880)
		Me.lblBitmapFilePath.Name = "lblBitmapFilePath"
		Me.lblBitmapFilePath.Size = New System.Drawing.Size(87, 16)
		Me.lblBitmapFilePath.SkipBackColorOverride = false
		Me.lblBitmapFilePath.SkipFontOverride = false
		Me.lblBitmapFilePath.SkipForeColorOverride = false
		Me.lblBitmapFilePath.TabIndex = 188
		Me.lblBitmapFilePath.Text = "API Model:"
		Me.lblBitmapFilePath.Visible = false
		'
		'cmpLabel2
		'
		Me.cmpLabel2.AutoSize = true
		Me.cmpLabel2.BackColor = System.Drawing.SystemColors.Control
		Me.cmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmpLabel2.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.cmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmpLabel2.Location = New System.Drawing.Point(152, 928)
		Me.cmpLabel2.Name = "cmpLabel2"
		Me.cmpLabel2.Size = New System.Drawing.Size(54, 16)
		Me.cmpLabel2.SkipBackColorOverride = false
		Me.cmpLabel2.SkipFontOverride = false
		Me.cmpLabel2.SkipForeColorOverride = false
		Me.cmpLabel2.TabIndex = 189
		Me.cmpLabel2.Text = "OHLC1"
		Me.cmpLabel2.Visible = false
		'
		'txtOutputQualifierListDeliveryQualifiedOrderItem
		'
		Me.txtOutputQualifierListDeliveryQualifiedOrderItem.BackColor = System.Drawing.Color.White
		Me.txtOutputQualifierListDeliveryQualifiedOrderItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtOutputQualifierListDeliveryQualifiedOrderItem.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtOutputQualifierListDeliveryQualifiedOrderItem.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtOutputQualifierListDeliveryQualifiedOrderItem.Location = New System.Drawing.Point(416, 52)
		Me.txtOutputQualifierListDeliveryQualifiedOrderItem.Name = "txtOutputQualifierListDeliveryQualifiedOrderItem"
		Me.txtOutputQualifierListDeliveryQualifiedOrderItem.Size = New System.Drawing.Size(125, 20)
		Me.txtOutputQualifierListDeliveryQualifiedOrderItem.TabIndex = 262
		Me.txtOutputQualifierListDeliveryQualifiedOrderItem.Text = ""
		'
		'txtHourBeginAt
		'
		Me.txtHourBeginAt.BackColor = System.Drawing.Color.White
		Me.txtHourBeginAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtHourBeginAt.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtHourBeginAt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtHourBeginAt.Location = New System.Drawing.Point(152, 976)
		Me.txtHourBeginAt.Name = "txtHourBeginAt"
		Me.txtHourBeginAt.Size = New System.Drawing.Size(48, 20)
		Me.txtHourBeginAt.TabIndex = 226
		Me.txtHourBeginAt.Text = ""
		Me.txtHourBeginAt.Visible = false
		'
		'txtMinuteBeginAt
		'
		Me.txtMinuteBeginAt.BackColor = System.Drawing.Color.White
		Me.txtMinuteBeginAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtMinuteBeginAt.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtMinuteBeginAt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtMinuteBeginAt.Location = New System.Drawing.Point(208, 1000)
		Me.txtMinuteBeginAt.Name = "txtMinuteBeginAt"
		Me.txtMinuteBeginAt.Size = New System.Drawing.Size(48, 20)
		Me.txtMinuteBeginAt.TabIndex = 190
		Me.txtMinuteBeginAt.Text = ""
		Me.txtMinuteBeginAt.Visible = false
		'
		'txtHidden227
		'
		Me.txtHidden227.BackColor = System.Drawing.Color.White
		Me.txtHidden227.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtHidden227.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtHidden227.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtHidden227.Location = New System.Drawing.Point(152, 1000)
		Me.txtHidden227.Name = "txtHidden227"
		Me.txtHidden227.Size = New System.Drawing.Size(48, 20)
		Me.txtHidden227.TabIndex = 227
		Me.txtHidden227.Text = ""
		Me.txtHidden227.Visible = false
		'
		'txtHidden228
		'
		Me.txtHidden228.BackColor = System.Drawing.Color.White
		Me.txtHidden228.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtHidden228.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtHidden228.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtHidden228.Location = New System.Drawing.Point(152, 1024)
		Me.txtHidden228.Name = "txtHidden228"
		Me.txtHidden228.Size = New System.Drawing.Size(48, 20)
		Me.txtHidden228.TabIndex = 228
		Me.txtHidden228.Text = ""
		Me.txtHidden228.Visible = false
		'
		'txtSecondBeginAt
		'
		Me.txtSecondBeginAt.BackColor = System.Drawing.Color.White
		Me.txtSecondBeginAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSecondBeginAt.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtSecondBeginAt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtSecondBeginAt.Location = New System.Drawing.Point(208, 952)
		Me.txtSecondBeginAt.Name = "txtSecondBeginAt"
		Me.txtSecondBeginAt.Size = New System.Drawing.Size(48, 20)
		Me.txtSecondBeginAt.TabIndex = 191
		Me.txtSecondBeginAt.Text = ""
		Me.txtSecondBeginAt.Visible = false
		'
		'txtHidden192
		'
		Me.txtHidden192.BackColor = System.Drawing.Color.White
		Me.txtHidden192.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtHidden192.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtHidden192.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtHidden192.Location = New System.Drawing.Point(208, 1024)
		Me.txtHidden192.Name = "txtHidden192"
		Me.txtHidden192.Size = New System.Drawing.Size(48, 20)
		Me.txtHidden192.TabIndex = 192
		Me.txtHidden192.Text = ""
		Me.txtHidden192.Visible = false
		'
		'txtMilliSecondBeginAt
		'
		Me.txtMilliSecondBeginAt.BackColor = System.Drawing.Color.White
		Me.txtMilliSecondBeginAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtMilliSecondBeginAt.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtMilliSecondBeginAt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtMilliSecondBeginAt.Location = New System.Drawing.Point(152, 952)
		Me.txtMilliSecondBeginAt.Name = "txtMilliSecondBeginAt"
		Me.txtMilliSecondBeginAt.Size = New System.Drawing.Size(48, 20)
		Me.txtMilliSecondBeginAt.TabIndex = 234
		Me.txtMilliSecondBeginAt.Text = ""
		Me.txtMilliSecondBeginAt.Visible = false
		'
		'panelR
		'
		Me.panelR.Controls.Add(Me.lvRAP)
		Me.panelR.Controls.Add(Me.sp1)
		Me.panelR.Controls.Add(Me.panelButtons)
		Me.panelR.Dock = System.Windows.Forms.DockStyle.Left
		Me.panelR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.panelR.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelR.Location = New System.Drawing.Point(0, 0)
		Me.panelR.Name = "panelR"
		Me.panelR.Size = New System.Drawing.Size(245, 599)
		Me.panelR.SkipBackColorOverride = true
		Me.panelR.TabIndex = 7
		'
		'lvRAP
		'
		Me.lvRAP.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lvRAP.FullRowSelect = true
		Me.lvRAP.HideSelection = false
		Me.lvRAP.Location = New System.Drawing.Point(0, 0)
		Me.lvRAP.MultiSelect = false
		Me.lvRAP.Name = "lvRAP"
		Me.lvRAP.Size = New System.Drawing.Size(245, 399)
		Me.lvRAP.TabIndex = 4
		Me.lvRAP.View = System.Windows.Forms.View.Details
		'
		'sp1
		'
		Me.sp1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.sp1.Location = New System.Drawing.Point(0, 399)
		Me.sp1.Name = "sp1"
		Me.sp1.Size = New System.Drawing.Size(245, 7)
		Me.sp1.TabIndex = 2
		Me.sp1.TabStop = false
		'
		'panelButtons
		'
		Me.panelButtons.AutoScroll = true
		Me.panelButtons.BackColor = System.Drawing.SystemColors.Control
		Me.panelButtons.Controls.Add(Me.txtD)
		Me.panelButtons.Controls.Add(Me.txtKeyName)
		Me.panelButtons.Controls.Add(Me.lblD)
		Me.panelButtons.Controls.Add(Me.lblKeyName)
		Me.panelButtons.Controls.Add(Me.dtpExpiryDate)
		Me.panelButtons.Controls.Add(Me.btnAction)
		Me.panelButtons.Controls.Add(Me.cmpButton2)
		Me.panelButtons.Controls.Add(Me.txtInstrumentX)
		Me.panelButtons.Controls.Add(Me.cmpButton1)
		Me.panelButtons.Controls.Add(Me.txtNearestStrikePricedKeyControl)
		Me.panelButtons.Controls.Add(Me.txtSearch)
		Me.panelButtons.Controls.Add(Me.lblSearch)
		Me.panelButtons.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.panelButtons.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.panelButtons.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelButtons.Location = New System.Drawing.Point(0, 406)
		Me.panelButtons.Name = "panelButtons"
		Me.panelButtons.Size = New System.Drawing.Size(245, 193)
		Me.panelButtons.SkipBackColorOverride = false
		Me.panelButtons.TabIndex = 1
		'
		'txtD
		'
		Me.txtD.BackColor = System.Drawing.Color.White
		Me.txtD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtD.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtD.Location = New System.Drawing.Point(72, 88)
		Me.txtD.Name = "txtD"
		Me.txtD.Size = New System.Drawing.Size(64, 20)
		Me.txtD.TabIndex = 15
		Me.txtD.Text = ""
		Me.txtD.Visible = false
		'
		'txtKeyName
		'
		Me.txtKeyName.BackColor = System.Drawing.Color.White
		Me.txtKeyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtKeyName.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtKeyName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtKeyName.Location = New System.Drawing.Point(64, 80)
		Me.txtKeyName.Name = "txtKeyName"
		Me.txtKeyName.Size = New System.Drawing.Size(125, 20)
		Me.txtKeyName.TabIndex = 13
		Me.txtKeyName.Text = ""
		'
		'lblD
		'
		Me.lblD.AutoSize = true
		Me.lblD.BackColor = System.Drawing.SystemColors.Control
		Me.lblD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblD.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblD.Location = New System.Drawing.Point(8, 32)
		Me.lblD.Name = "lblD"
		Me.lblD.Size = New System.Drawing.Size(56, 16)
		Me.lblD.SkipBackColorOverride = false
		Me.lblD.SkipFontOverride = false
		Me.lblD.SkipForeColorOverride = false
		Me.lblD.TabIndex = 12
		Me.lblD.Text = "Details:"
		Me.lblD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblKeyName
		'
		Me.lblKeyName.AutoSize = true
		Me.lblKeyName.BackColor = System.Drawing.SystemColors.Control
		Me.lblKeyName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblKeyName.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblKeyName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKeyName.Location = New System.Drawing.Point(8, 7)
		Me.lblKeyName.Name = "lblKeyName"
		Me.lblKeyName.Size = New System.Drawing.Size(42, 16)
		Me.lblKeyName.SkipBackColorOverride = false
		Me.lblKeyName.SkipFontOverride = false
		Me.lblKeyName.SkipForeColorOverride = false
		Me.lblKeyName.TabIndex = 11
		Me.lblKeyName.Text = "Name:"
		Me.lblKeyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'dtpExpiryDate
		'
		Me.dtpExpiryDate.CurrentDate = New Date(0L)
		Me.dtpExpiryDate.ExpiryDate = ""
		Me.dtpExpiryDate.ExpiryDates = CType(Nothing,String())
		Me.dtpExpiryDate.Format = CType(Nothing,String)
		Me.dtpExpiryDate.Location = New System.Drawing.Point(64, 56)
		Me.dtpExpiryDate.Name = "dtpExpiryDate"
		Me.dtpExpiryDate.Size = New System.Drawing.Size(125, 24)
		Me.dtpExpiryDate.TabIndex = 8
		'
		'btnAction
		'
		Me.btnAction.ChangeBackGroundImageAtRunTime = false
		Me.btnAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnAction.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.btnAction.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.btnAction.Location = New System.Drawing.Point(124, 112)
		Me.btnAction.Name = "btnAction"
		Me.btnAction.Size = New System.Drawing.Size(68, 19)
		Me.btnAction.TabIndex = 7
		Me.btnAction.Text = "Action"
		'
		'cmpButton2
		'
		Me.cmpButton2.ChangeBackGroundImageAtRunTime = false
		Me.cmpButton2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmpButton2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.cmpButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.cmpButton2.Location = New System.Drawing.Point(52, 135)
		Me.cmpButton2.Name = "cmpButton2"
		Me.cmpButton2.Size = New System.Drawing.Size(141, 18)
		Me.cmpButton2.TabIndex = 6
		Me.cmpButton2.Text = "New Search"
		'
		'txtInstrumentX
		'
		Me.txtInstrumentX.AutoSize = true
		Me.txtInstrumentX.BackColor = System.Drawing.SystemColors.Control
		Me.txtInstrumentX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.txtInstrumentX.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtInstrumentX.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtInstrumentX.Location = New System.Drawing.Point(8, 56)
		Me.txtInstrumentX.Name = "txtInstrumentX"
		Me.txtInstrumentX.Size = New System.Drawing.Size(51, 16)
		Me.txtInstrumentX.SkipBackColorOverride = false
		Me.txtInstrumentX.SkipFontOverride = false
		Me.txtInstrumentX.SkipForeColorOverride = false
		Me.txtInstrumentX.TabIndex = 5
		Me.txtInstrumentX.Text = "Expiry:"
		Me.txtInstrumentX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmpButton1
		'
		Me.cmpButton1.ChangeBackGroundImageAtRunTime = false
		Me.cmpButton1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmpButton1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.cmpButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
		Me.cmpButton1.Location = New System.Drawing.Point(52, 112)
		Me.cmpButton1.Name = "cmpButton1"
		Me.cmpButton1.Size = New System.Drawing.Size(68, 19)
		Me.cmpButton1.TabIndex = 2
		Me.cmpButton1.Text = "Reset"
		'
		'txtNearestStrikePricedKeyControl
		'
		Me.txtNearestStrikePricedKeyControl.BackColor = System.Drawing.Color.White
		Me.txtNearestStrikePricedKeyControl.Choices = New String(-1){}
		Me.txtNearestStrikePricedKeyControl.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtNearestStrikePricedKeyControl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtNearestStrikePricedKeyControl.Location = New System.Drawing.Point(64, 6)
		Me.txtNearestStrikePricedKeyControl.Name = "txtNearestStrikePricedKeyControl"
		Me.txtNearestStrikePricedKeyControl.Size = New System.Drawing.Size(125, 21)
		Me.txtNearestStrikePricedKeyControl.TabIndex = 0
		'
		'txtSearch
		'
		Me.txtSearch.BackColor = System.Drawing.Color.White
		Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSearch.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.txtSearch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtSearch.Location = New System.Drawing.Point(64, 32)
		Me.txtSearch.Name = "txtSearch"
		Me.txtSearch.Size = New System.Drawing.Size(125, 20)
		Me.txtSearch.TabIndex = 1
		Me.txtSearch.Text = ""
		'
		'lblSearch
		'
		Me.lblSearch.AutoSize = true
		Me.lblSearch.BackColor = System.Drawing.SystemColors.Control
		Me.lblSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.lblSearch.Font = New System.Drawing.Font("Verdana", 8.25!)
		Me.lblSearch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSearch.Location = New System.Drawing.Point(8, 80)
		Me.lblSearch.Name = "lblSearch"
		Me.lblSearch.Size = New System.Drawing.Size(51, 16)
		Me.lblSearch.SkipBackColorOverride = false
		Me.lblSearch.SkipFontOverride = false
		Me.lblSearch.SkipForeColorOverride = false
		Me.lblSearch.TabIndex = 14
		Me.lblSearch.Text = "Search:"
		Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'panelButtonsTop
		'
		Me.panelButtonsTop.BackColor = System.Drawing.SystemColors.Control
		Me.panelButtonsTop.Controls.Add(Me.tabControl)
		Me.panelButtonsTop.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panelButtonsTop.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold)
		Me.panelButtonsTop.ForeColor = System.Drawing.SystemColors.ControlText
		Me.panelButtonsTop.Location = New System.Drawing.Point(245, 19)
		Me.panelButtonsTop.Name = "panelButtonsTop"
		Me.panelButtonsTop.Size = New System.Drawing.Size(723, 558)
		Me.panelButtonsTop.SkipBackColorOverride = false
		Me.panelButtonsTop.TabIndex = 264
		'
		'frmContractNCDEX
		'
		Me.AcceptButton = Me.cmpButton1
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(968, 599)
		Me.Controls.Add(Me.panelButtonsTop)
		Me.Controls.Add(Me.panelR)
		Me.IS_DockObjReq = true
		Me.KeyPreview = true
		Me.MyText = "Edit"
		Me.Name = "frmContractNCDEX"
		Me.Text = "Edit"
		Me.Controls.SetChildIndex(Me.panelR, 0)
		Me.Controls.SetChildIndex(Me.panelButtonsTop, 0)
		Me.tabControl.ResumeLayout(false)
		Me.t1.ResumeLayout(false)
		Me.panelR.ResumeLayout(false)
		Me.panelButtons.ResumeLayout(false)
		Me.panelButtonsTop.ResumeLayout(false)
		Me.ResumeLayout(false)
	End Sub

	Friend WithEvents tabControl As GUI.cmpTabControl
	Friend WithEvents t1 As GUI.cmpTabPage
	Friend WithEvents txtStockCsvFile As GUI.cmpTextbox
	Friend WithEvents txtWatchFolder As GUI.cmpTextbox
	Friend WithEvents txtFilterW As GUI.cmpTextbox
	Friend WithEvents txtFilterG As GUI.cmpTextbox
	Friend WithEvents txtFilterR As GUI.cmpTextbox
	Friend WithEvents cmpLabel24 As GUI.cmpLabel
	Friend WithEvents txtNotes As GUI.cmpTextbox
	Friend WithEvents cmpLabel22 As GUI.cmpLabel
	Friend WithEvents txtRepeat As GUI.cmpTextbox
	Friend WithEvents cmpLabel21 As GUI.cmpLabel
	Friend WithEvents txtLTPGTE As GUI.cmpTextbox
	Friend WithEvents cmpLabel20 As GUI.cmpLabel
	Friend WithEvents txtSizeT As GUI.cmpTextbox
	Friend WithEvents cmpLabel19 As GUI.cmpLabel
	Friend WithEvents txtSizeS As GUI.cmpTextbox
	Friend WithEvents cmpLabel18 As GUI.cmpLabel
	Friend WithEvents txtSizeR As GUI.cmpTextbox
	Friend WithEvents cmpLabel17 As GUI.cmpLabel
	Friend WithEvents txtVolumeTh As GUI.cmpTextbox
	Friend WithEvents cmpLabel16 As GUI.cmpLabel
	Friend WithEvents txtSetting302 As GUI.cmpTextbox
	Friend WithEvents lblSetting301 As GUI.cmpLabel
	Friend WithEvents txtSetting300 As GUI.cmpTextbox
	Friend WithEvents lblSetting299 As GUI.cmpLabel
	Friend WithEvents chkAutoSearch As GUI.cmpCheckbox
	Friend WithEvents chkMarketMakingIdea As GUI.cmpCheckbox
	Friend WithEvents chkOutputIdeaToAudio As GUI.cmpCheckbox
	Friend WithEvents chkReadIdeasFromClipboard As GUI.cmpCheckbox
	Friend WithEvents chkSaveOutputIdea As GUI.cmpCheckbox
	Friend WithEvents cmpLabel23 As GUI.cmpLabel
	Friend WithEvents cmpLabel15 As GUI.cmpLabel
	Friend WithEvents cmpLabel14 As GUI.cmpLabel
	Friend WithEvents cmpLabel13 As GUI.cmpLabel
	Friend WithEvents cmpLabel12 As GUI.cmpLabel
	Friend WithEvents cmpLabel11 As GUI.cmpLabel
	Friend WithEvents cmpLabel10 As GUI.cmpLabel
	Friend WithEvents cmpLabel9 As GUI.cmpLabel
	Friend WithEvents cmpLabel8 As GUI.cmpLabel
	Friend WithEvents cmpLabel7 As GUI.cmpLabel
	Friend WithEvents txtExpiryDateAction As GUI.cmpTextbox
	Friend WithEvents txtCloseAdj As GUI.cmpTextbox
	Friend WithEvents txtPerChange As GUI.cmpTextbox
	Friend WithEvents txtPer As GUI.cmpTextbox
	Friend WithEvents txtBuySell As GUI.cmpTextbox
	Friend WithEvents txtLTPEsTime As GUI.cmpTextbox
	Friend WithEvents txtAsk As GUI.cmpTextbox
	Friend WithEvents txtBid As GUI.cmpTextbox
	Friend WithEvents txtLTPExpi As GUI.cmpTextbox
	Friend WithEvents txtLTPCond As GUI.cmpTextbox
	Friend WithEvents txtValueLTP As GUI.cmpTextbox
	Friend WithEvents txtKeyLTP As GUI.cmpTextbox
	Friend WithEvents txtValuse As GUI.cmpTextbox
	Friend WithEvents txtKey As GUI.cmpTextbox
	Friend WithEvents txtFDate As GUI.cmpTextbox
	Friend WithEvents txtFYearMon As GUI.cmpTextbox
	Friend WithEvents txtFYear As GUI.cmpTextbox
	Friend WithEvents txtExpiryDate As GUI.cmpTextbox
	Friend WithEvents txtStrikePrice As GUI.cmpTextbox
	Friend WithEvents cmpLabel6 As GUI.cmpLabel
	Friend WithEvents chkAddtoExcel As GUI.cmpCheckbox
	Friend WithEvents chkSkipSaveBook As GUI.cmpCheckbox
	Friend WithEvents chkSkipAddToBook As GUI.cmpCheckbox
	Friend WithEvents chkSkipFirstBook As GUI.cmpCheckbox
	Friend WithEvents txtExpiryDatePE As GUI.cmpTextbox
	Friend WithEvents txtRuleReturnDaysFromTodayPE As GUI.cmpTextbox
	Friend WithEvents txtIsRuleReturnDaysFromToday As GUI.cmpTextbox
	Friend WithEvents txtAPIKey As GUI.cmpTextbox
	Friend WithEvents txtPreMarketOHLC As GUI.cmpTextbox
	Friend WithEvents txtThresholdOHLC As GUI.cmpTextbox
	Friend WithEvents txtIPTS13_ClientId As GUI.cmpTextbox
	Friend WithEvents txtPrevDayCurrDayOHLC As GUI.cmpTextbox
	Friend WithEvents txtContractExpiryMY As GUI.cmpTextbox
	Friend WithEvents txtContractExpiryM As GUI.cmpTextbox
	Friend WithEvents txtContractExpiryY As GUI.cmpTextbox
	Friend WithEvents txtContractExpiry As GUI.cmpTextbox
	Friend WithEvents txtAccountingDB As GUI.cmpTextbox
	Friend WithEvents txtContractName As GUI.cmpTextbox
	Friend WithEvents txtValueLTQ As GUI.cmpTextbox
	Friend WithEvents txtValuseLTP As GUI.cmpTextbox
	Friend WithEvents txtStrikePattern As GUI.cmpTextbox
	Friend WithEvents txtExpiryPattern As GUI.cmpTextbox
	Friend WithEvents txtInstrument_Pattern As GUI.cmpTextbox
	Friend WithEvents txtBankersNiftyFilterW As GUI.cmpTextbox
	Friend WithEvents txtPERangeGreen As GUI.cmpTextbox
	Friend WithEvents txtTradeThisToOthers As GUI.cmpTextbox
	Friend WithEvents txtSendMessageToAllOns As GUI.cmpTextbox
	Friend WithEvents txtFilterWWithoutGMT As GUI.cmpTextbox
	Friend WithEvents txtTradeMeToOthers As GUI.cmpTextbox
	Friend WithEvents txtSPOT As GUI.cmpTextbox
	Friend WithEvents txtTradeThisWithOrderInMyAcToOthers As GUI.cmpTextbox
	Friend WithEvents txtMessageWithaMistake As GUI.cmpTextbox
	Friend WithEvents txtTradeNowToOtherAcbyOwnOrder As GUI.cmpTextbox
	Friend WithEvents txtTradeThisNowToDPM As GUI.cmpTextbox
	Friend WithEvents txtIDVOrDIndex As GUI.cmpTextbox
	Friend WithEvents txtBitmapFilePath As GUI.cmpTextbox
	Friend WithEvents txtIsUseLogIndexPartOfBitmap As GUI.cmpTextbox
	Friend WithEvents txtIstatus As GUI.cmpTextbox
	Friend WithEvents txtRule As GUI.cmpTextbox
	Friend WithEvents txtDefaultSearch As GUI.cmpTextbox
	Friend WithEvents txtMarket As GUI.cmpTextbox
	Friend WithEvents txtRuleReturnDaysFromToday As GUI.cmpTextbox
	Friend WithEvents txtContractExpiryMY2 As GUI.cmpTextbox
	Friend WithEvents txtHourBeginAtFormat As GUI.cmpTextbox
	Friend WithEvents txtMinuteBeginAtFormat As GUI.cmpTextbox
	Friend WithEvents txtSecondBeginAtFormat As GUI.cmpTextbox
	Friend WithEvents txtMilliSecondBeginAtFormat As GUI.cmpTextbox
	Friend WithEvents txtSearchThis As GUI.cmpTextbox
	Friend WithEvents lblContractAPIKey As GUI.cmpLabel
	Friend WithEvents lblCookie As GUI.cmpLabel
	Friend WithEvents lblUN As GUI.cmpLabel
	Friend WithEvents lblIDV As GUI.cmpLabel
	Friend WithEvents lblSP13R As GUI.cmpLabel
	Friend WithEvents lblS As GUI.cmpLabel
	Friend WithEvents lblSPOT As GUI.cmpLabel
	Friend WithEvents lblExpiry As GUI.cmpLabel
	Friend WithEvents lblExpiryM As GUI.cmpLabel
	Friend WithEvents lblExpiryY As GUI.cmpLabel
	Friend WithEvents lblAD As GUI.cmpLabel
	Friend WithEvents lblCN As GUI.cmpLabel
	Friend WithEvents lblCP As GUI.cmpLabel
	Friend WithEvents lblContractExpiryMY2 As GUI.cmpLabel
	Friend WithEvents lblContractExpiryM2 As GUI.cmpLabel
	Friend WithEvents lblPerChange As GUI.cmpLabel
	Friend WithEvents lblPE As GUI.cmpLabel
	Friend WithEvents lblWatchFolder As GUI.cmpLabel
	Friend WithEvents lblAPIP As GUI.cmpLabel
	Friend WithEvents lblPerChangeF As GUI.cmpLabel
	Friend WithEvents lblLTPESimulator As GUI.cmpLabel
	Friend WithEvents lblPerChangerF As GUI.cmpLabel
	Friend WithEvents lblStockCsvFile As GUI.cmpLabel
	Friend WithEvents lblKeyRef As GUI.cmpLabel
	Friend WithEvents lblLTPEsL As GUI.cmpLabel
	Friend WithEvents lblAS As GUI.cmpLabel
	Friend WithEvents lblAPID As GUI.cmpLabel
	Friend WithEvents lblWFF As GUI.cmpLabel
	Friend WithEvents lblExpiryPE As GUI.cmpLabel
	Friend WithEvents lblIsRuleReturnDaysFromToday As GUI.cmpLabel
	Friend WithEvents lblFilterPerChangeF As GUI.cmpLabel
	Friend WithEvents lblLimitChartPerChange As GUI.cmpLabel
	Friend WithEvents lblEE As GUI.cmpLabel
	Friend WithEvents lblFilterPERange As GUI.cmpLabel
	Friend WithEvents lblTradeThisIdeaToTMC As GUI.cmpLabel
	Friend WithEvents lblTradeThisNowOnOtherACFutOpts As GUI.cmpLabel
	Friend WithEvents lblTradeThisNowToDPM As GUI.cmpLabel
	Friend WithEvents lblTradeThisNowReverse As GUI.cmpLabel
	Friend WithEvents lblMessagewithaMistake As GUI.cmpLabel
	Friend WithEvents lblLastTradeAt As GUI.cmpLabel
	Friend WithEvents lblPlaySound As GUI.cmpLabel
	Friend WithEvents cmpLabel4 As GUI.cmpLabel
	Friend WithEvents lblBitmapFilePath As GUI.cmpLabel
	Friend WithEvents cmpLabel2 As GUI.cmpLabel
	Friend WithEvents txtOutputQualifierListDeliveryQualifiedOrderItem As GUI.cmpTextbox
	Friend WithEvents txtHourBeginAt As GUI.cmpTextbox
	Friend WithEvents txtMinuteBeginAt As GUI.cmpTextbox
	Friend WithEvents txtHidden227 As GUI.cmpTextbox
	Friend WithEvents txtHidden228 As GUI.cmpTextbox
	Friend WithEvents txtSecondBeginAt As GUI.cmpTextbox
	Friend WithEvents txtHidden192 As GUI.cmpTextbox
	Friend WithEvents txtMilliSecondBeginAt As GUI.cmpTextbox
	Friend WithEvents panelR As GUI.cmpPanel
	Friend WithEvents lvRAP As System.Windows.Forms.ListView
	Friend WithEvents sp1 As System.Windows.Forms.Splitter
	Friend WithEvents panelButtons As GUI.cmpPanel
	Friend WithEvents txtD As GUI.cmpTextbox
	Friend WithEvents txtKeyName As GUI.cmpTextbox
	Friend WithEvents lblD As GUI.cmpLabel
	Friend WithEvents lblKeyName As GUI.cmpLabel
	Friend WithEvents dtpExpiryDate As ExpiryDateControl.ExpiryDateControl
	Friend WithEvents btnAction As GUI.cmpButton
	Friend WithEvents cmpButton2 As GUI.cmpButton
	Friend WithEvents txtInstrumentX As GUI.cmpLabel
	Friend WithEvents cmpButton1 As GUI.cmpButton
	Friend WithEvents txtNearestStrikePricedKeyControl As GUI.AutoCompleteTextBox
	Friend WithEvents txtSearch As GUI.cmpTextbox
	Friend WithEvents lblSearch As GUI.cmpLabel
	Friend WithEvents panelButtonsTop As GUI.cmpPanel
End Class

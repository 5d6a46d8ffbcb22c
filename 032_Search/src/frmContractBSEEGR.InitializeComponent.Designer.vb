Partial Class frmContractBSEEGR
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me._TabPage1 = New GUI.cmpPanel(Me.components)
        Me._tpg_cmp_tcl_ContractMaintenance = New GUI.cmpTabControl(Me.components)
        Me._tpg_cmp_tpg_ContractMaintenance = New GUI.cmpTabPage(Me.components)
        Me._cmp_txt_Ref_Contract = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Ref_Agent_Code = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_EDNV = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_QTRLY = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_MTHLY = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Sales_Cvr = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Sales_DG = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_DPP = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_LPP = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_QTRLY_Date = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_MTHLY_Date = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Sales_Cvr_Date = New GUI.cmpTextbox(Me.components)
        Me._cmp_lbl_Ref_Contract = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Ref_Agent_Code = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_EDNV = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_QTRLY = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_MTHLY = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Sales_Cvr = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Sales_DG = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_DPP = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_LPP = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Lock_In_Period = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Sales_Cvr_Date = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Status = New GUI.cmpLabel(Me.components)
        Me._cmp_chk_Active = New GUI.cmpCheckbox(Me.components)
        Me._cmp_lbl_Termination = New GUI.cmpLabel(Me.components)
        Me._cmp_txt_Term_Remarks = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Term_EffDate = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Term_ReqDate = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Date_Ret = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Term_DtSldBal = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Term_AmtSldBal = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Term_DtSldCus = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Term_AmtSldCus = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Term_Reason = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Term_Code = New GUI.cmpTextbox(Me.components)
        Me._cmp_btn_Cancel = New GUI.cmpButton(Me.components)
        Me._cmp_btn_Add = New GUI.cmpButton(Me.components)
        Me._cmp_btn_Del = New GUI.cmpButton(Me.components)
        Me._cmp_btn_Lookup = New GUI.cmpButton(Me.components)
        Me._cmp_dtp_Cxl_Date = New System.Windows.Forms.DateTimePicker
        Me._cmp_lbl_Term_EffDate = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Term_ReqDate = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Cancellation_Date = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Date_Due = New GUI.cmpLabel(Me.components)
        Me._cmp_btn_View_RBCI = New GUI.cmpButton(Me.components)
        Me._cmp_btn_View_RBCSI = New GUI.cmpButton(Me.components)
        Me._cmp_lbl_Expiry = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Scan_Date = New GUI.cmpLabel(Me.components)
        Me._cmp_gpb_de_Cancellation = New GUI.cmpGroupBox(Me.components)
        Me._cmp_chk_de_EDNV = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_de_QTRLY = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_de_MTHLY = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_de_Sales_Code = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_de_Sales_Loading = New GUI.cmpCheckbox(Me.components)
        Me._cmp_lbl_NB_DOC_Name = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Loading = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Branch_Code = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Sales_Loading = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_RBCI = New GUI.cmpLabel(Me.components)
        Me._cmp_dtp_de_MTHLY = New System.Windows.Forms.DateTimePicker
        Me._cmp_dtp_de_EDNV = New System.Windows.Forms.DateTimePicker
        Me._cmp_lbl_Total_Premium = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_EDNV_Code = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Salutation = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Server_Name = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Insured_Amount = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Illness_Block = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_COOLING_OFF = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_SI_Amount = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Rider_Term = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Rider_Code = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Basic = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Mode = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Pay_Term = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_MP = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Inception = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Payor = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Plan_DPP = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_NB_Nominee_Reg_No = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Nomination_Remark = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_NB_Reg_No = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_NB_Code = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Product_Desc = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Title = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_NB_Tel_No = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Alt_Basic_Age_RB = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Alt_Loading_RB = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_CXL_Reason = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_NB_Agent_Name = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Cancellation_Reason = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_EDNV_Interest_Paid = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_QTRLY_INT = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_EDNV_Benefit_Paid = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_QTRLY_Benefit_Paid = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Alt_Basic_Prem_RB = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Alt_Basic_Term_RB = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Surrender = New GUI.cmpLabel(Me.components)
        Me._cmp_lbl_Incoming_Letter = New GUI.cmpLabel(Me.components)
        Me._cmp_btn_Dual_Life = New GUI.cmpButton(Me.components)
        Me._cmp_chk_Life_2_Name = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_Life_2_NRIC = New GUI.cmpCheckbox(Me.components)
        Me._cmp_txt_Chk_SI_Ins_Code = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Pen_Age = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_NB_Plan_Code = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Rate_Table = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Plan_Type = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Ins_Code = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Loading_Type = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_NB_Reg_No = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_NB_Code = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Product_Desc = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Title = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Branch_Code = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Supp_Health = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Suspense = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Awaiting_DOC = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Remarks = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_Last_Name = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_First_Name = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Chk_CXL_Reason = New GUI.cmpTextbox(Me.components)
        Me._cmp_lbl_Supp_Health = New GUI.cmpLabel(Me.components)
        Me._cmp_txt_Nomination_Remark = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Trust_Remark = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Total_Premium = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Insured_Amount = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_NB_DOC_Name = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Server_Name = New GUI.cmpTextbox(Me.components)
        Me._cmp_chk_Illness_History = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_NB_Occp_Remark = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_NB_Outstation_Processing = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_Enquiry = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_Likely = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_Overridding = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_Property_Address = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_Nomination = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_Third_Party_Check = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_Trust = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_Payor = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_Trust_Successor = New GUI.cmpCheckbox(Me.components)
        Me._cmp_chk_Nomination_Mailing_Address = New GUI.cmpCheckbox(Me.components)
        Me._cmp_txt_Title = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Ind = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Ind_Pass_No = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Home_Tel_No = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_SI_Amt_EDNV_Interest_Paid = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Rider_Tearm = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Rider_Code = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Basic_Debit_Calc = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_CXL_DT = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Loadings_Comments = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Office_Tel_No = New GUI.cmpTextbox(Me.components)
        Me._cmp_lbl_Date_Ret_Occp_Remark = New GUI.cmpLabel(Me.components)
        Me._cmp_txt_Reason_Type = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Reference_Details = New GUI.cmpTextbox(Me.components)
        Me._cmp_txt_Car_Reg_No = New GUI.cmpTextbox(Me.components)
        Me._cmp_lbl_Car_Reg_No = New GUI.cmpLabel(Me.components)
        Me._cmp_txt_Car_Model = New GUI.cmpTextbox(Me.components)
        Me._TabPage1.SuspendLayout()
        Me._tpg_cmp_tcl_ContractMaintenance.SuspendLayout()
        Me._tpg_cmp_tpg_ContractMaintenance.SuspendLayout()
        Me._cmp_gpb_de_Cancellation.SuspendLayout()
        Me.SuspendLayout()
        '
        '_TabPage1
        '
        Me._TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me._TabPage1.Controls.Add(Me._tpg_cmp_tcl_ContractMaintenance)
        Me._TabPage1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold)
        Me._TabPage1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._TabPage1.Location = New System.Drawing.Point(0, 0)
        Me._TabPage1.Name = "_TabPage1"
        Me._TabPage1.Size = New System.Drawing.Size(643, 254)
        Me._TabPage1.SkipBackColorOverride = False
        Me._TabPage1.SkipForeColorOverride = False
        Me._TabPage1.TabIndex = 264
        '
        '_tpg_cmp_tcl_ContractMaintenance
        '
        Me._tpg_cmp_tcl_ContractMaintenance.Active = True
        Me._tpg_cmp_tcl_ContractMaintenance.Controls.Add(Me._tpg_cmp_tpg_ContractMaintenance)
        Me._tpg_cmp_tcl_ContractMaintenance.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tpg_cmp_tcl_ContractMaintenance.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me._tpg_cmp_tcl_ContractMaintenance.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._tpg_cmp_tcl_ContractMaintenance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._tpg_cmp_tcl_ContractMaintenance.HotTrack = True
        Me._tpg_cmp_tcl_ContractMaintenance.ItemSize = New System.Drawing.Size(0, 26)
        Me._tpg_cmp_tcl_ContractMaintenance.Location = New System.Drawing.Point(0, 0)
        Me._tpg_cmp_tcl_ContractMaintenance.Name = "_tpg_cmp_tcl_ContractMaintenance"
        Me._tpg_cmp_tcl_ContractMaintenance.SelectedIndex = 0
        Me._tpg_cmp_tcl_ContractMaintenance.Size = New System.Drawing.Size(643, 254)
        Me._tpg_cmp_tcl_ContractMaintenance.TabIndex = 1
        Me._tpg_cmp_tcl_ContractMaintenance.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        '_tpg_cmp_tpg_ContractMaintenance
        '
        Me._tpg_cmp_tpg_ContractMaintenance.AutoScroll = True
        Me._tpg_cmp_tpg_ContractMaintenance.BackColor = System.Drawing.SystemColors.Control
        Me._tpg_cmp_tpg_ContractMaintenance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_txt_Ref_Contract)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_txt_Ref_Agent_Code)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_txt_EDNV)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_txt_QTRLY)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_txt_MTHLY)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_txt_Sales_Cvr)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_txt_Sales_DG)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_txt_DPP)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_txt_LPP)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_txt_QTRLY_Date)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_txt_MTHLY_Date)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_txt_Sales_Cvr_Date)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_lbl_Ref_Contract)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_lbl_Ref_Agent_Code)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_lbl_EDNV)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_lbl_QTRLY)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_lbl_MTHLY)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_lbl_Sales_Cvr)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_lbl_Sales_DG)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_lbl_DPP)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_lbl_LPP)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_lbl_Lock_In_Period)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_lbl_Sales_Cvr_Date)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_lbl_Status)
        Me._tpg_cmp_tpg_ContractMaintenance.Controls.Add(Me._cmp_chk_Active)
        Me._tpg_cmp_tpg_ContractMaintenance.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Bold)
        Me._tpg_cmp_tpg_ContractMaintenance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._tpg_cmp_tpg_ContractMaintenance.Location = New System.Drawing.Point(4, 30)
        Me._tpg_cmp_tpg_ContractMaintenance.MyText = "Main"
        Me._tpg_cmp_tpg_ContractMaintenance.Name = "_tpg_cmp_tpg_ContractMaintenance"
        Me._tpg_cmp_tpg_ContractMaintenance.ShowCloseButton = False
        Me._tpg_cmp_tpg_ContractMaintenance.Size = New System.Drawing.Size(635, 220)
        Me._tpg_cmp_tpg_ContractMaintenance.TabIndex = 2
        Me._tpg_cmp_tpg_ContractMaintenance.Text = "Main"
        '
        '_cmp_txt_Ref_Contract
        '
        Me._cmp_txt_Ref_Contract.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Ref_Contract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Ref_Contract.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_txt_Ref_Contract.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Ref_Contract.Location = New System.Drawing.Point(471, 135)
        Me._cmp_txt_Ref_Contract.Name = "_cmp_txt_Ref_Contract"
        Me._cmp_txt_Ref_Contract.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Ref_Contract.TabIndex = 95
        '
        '_cmp_txt_Ref_Agent_Code
        '
        Me._cmp_txt_Ref_Agent_Code.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Ref_Agent_Code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Ref_Agent_Code.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_txt_Ref_Agent_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Ref_Agent_Code.Location = New System.Drawing.Point(472, 68)
        Me._cmp_txt_Ref_Agent_Code.Name = "_cmp_txt_Ref_Agent_Code"
        Me._cmp_txt_Ref_Agent_Code.Size = New System.Drawing.Size(123, 20)
        Me._cmp_txt_Ref_Agent_Code.TabIndex = 93
        '
        '_cmp_txt_EDNV
        '
        Me._cmp_txt_EDNV.BackColor = System.Drawing.Color.White
        Me._cmp_txt_EDNV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_EDNV.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_txt_EDNV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_EDNV.Location = New System.Drawing.Point(472, 160)
        Me._cmp_txt_EDNV.Name = "_cmp_txt_EDNV"
        Me._cmp_txt_EDNV.Size = New System.Drawing.Size(123, 20)
        Me._cmp_txt_EDNV.TabIndex = 89
        '
        '_cmp_txt_QTRLY
        '
        Me._cmp_txt_QTRLY.BackColor = System.Drawing.Color.White
        Me._cmp_txt_QTRLY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_QTRLY.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_txt_QTRLY.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_QTRLY.Location = New System.Drawing.Point(168, 137)
        Me._cmp_txt_QTRLY.Name = "_cmp_txt_QTRLY"
        Me._cmp_txt_QTRLY.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_QTRLY.TabIndex = 87
        '
        '_cmp_txt_MTHLY
        '
        Me._cmp_txt_MTHLY.BackColor = System.Drawing.Color.White
        Me._cmp_txt_MTHLY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_MTHLY.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_txt_MTHLY.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_MTHLY.Location = New System.Drawing.Point(61, 14)
        Me._cmp_txt_MTHLY.Name = "_cmp_txt_MTHLY"
        Me._cmp_txt_MTHLY.Size = New System.Drawing.Size(536, 20)
        Me._cmp_txt_MTHLY.TabIndex = 83
        '
        '_cmp_txt_Sales_Cvr
        '
        Me._cmp_txt_Sales_Cvr.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Sales_Cvr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Sales_Cvr.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_txt_Sales_Cvr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Sales_Cvr.Location = New System.Drawing.Point(472, 89)
        Me._cmp_txt_Sales_Cvr.Name = "_cmp_txt_Sales_Cvr"
        Me._cmp_txt_Sales_Cvr.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Sales_Cvr.TabIndex = 77
        Me._cmp_txt_Sales_Cvr.Visible = False
        '
        '_cmp_txt_Sales_DG
        '
        Me._cmp_txt_Sales_DG.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Sales_DG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Sales_DG.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_txt_Sales_DG.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Sales_DG.Location = New System.Drawing.Point(168, 111)
        Me._cmp_txt_Sales_DG.Name = "_cmp_txt_Sales_DG"
        Me._cmp_txt_Sales_DG.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Sales_DG.TabIndex = 122
        Me._cmp_txt_Sales_DG.Visible = False
        '
        '_cmp_txt_DPP
        '
        Me._cmp_txt_DPP.BackColor = System.Drawing.Color.White
        Me._cmp_txt_DPP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_DPP.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_txt_DPP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_DPP.Location = New System.Drawing.Point(472, 45)
        Me._cmp_txt_DPP.Name = "_cmp_txt_DPP"
        Me._cmp_txt_DPP.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_DPP.TabIndex = 92
        '
        '_cmp_txt_LPP
        '
        Me._cmp_txt_LPP.BackColor = System.Drawing.Color.White
        Me._cmp_txt_LPP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_LPP.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_txt_LPP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_LPP.Location = New System.Drawing.Point(168, 163)
        Me._cmp_txt_LPP.Name = "_cmp_txt_LPP"
        Me._cmp_txt_LPP.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_LPP.TabIndex = 90
        '
        '_cmp_txt_QTRLY_Date
        '
        Me._cmp_txt_QTRLY_Date.BackColor = System.Drawing.Color.White
        Me._cmp_txt_QTRLY_Date.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_QTRLY_Date.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_txt_QTRLY_Date.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_QTRLY_Date.Location = New System.Drawing.Point(168, 89)
        Me._cmp_txt_QTRLY_Date.Name = "_cmp_txt_QTRLY_Date"
        Me._cmp_txt_QTRLY_Date.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_QTRLY_Date.TabIndex = 84
        '
        '_cmp_txt_MTHLY_Date
        '
        Me._cmp_txt_MTHLY_Date.BackColor = System.Drawing.Color.White
        Me._cmp_txt_MTHLY_Date.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_MTHLY_Date.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_txt_MTHLY_Date.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_MTHLY_Date.Location = New System.Drawing.Point(168, 67)
        Me._cmp_txt_MTHLY_Date.Name = "_cmp_txt_MTHLY_Date"
        Me._cmp_txt_MTHLY_Date.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_MTHLY_Date.TabIndex = 82
        '
        '_cmp_txt_Sales_Cvr_Date
        '
        Me._cmp_txt_Sales_Cvr_Date.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Sales_Cvr_Date.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Sales_Cvr_Date.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_txt_Sales_Cvr_Date.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Sales_Cvr_Date.Location = New System.Drawing.Point(168, 45)
        Me._cmp_txt_Sales_Cvr_Date.Name = "_cmp_txt_Sales_Cvr_Date"
        Me._cmp_txt_Sales_Cvr_Date.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Sales_Cvr_Date.TabIndex = 78
        '
        '_cmp_lbl_Ref_Contract
        '
        Me._cmp_lbl_Ref_Contract.AutoSize = True
        Me._cmp_lbl_Ref_Contract.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_lbl_Ref_Contract.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Ref_Contract.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_lbl_Ref_Contract.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Ref_Contract.Location = New System.Drawing.Point(7, 116)
        Me._cmp_lbl_Ref_Contract.Name = "_cmp_lbl_Ref_Contract"
        Me._cmp_lbl_Ref_Contract.Size = New System.Drawing.Size(48, 13)
        Me._cmp_lbl_Ref_Contract.SkipBackColorOverride = False
        Me._cmp_lbl_Ref_Contract.SkipFontOverride = False
        Me._cmp_lbl_Ref_Contract.SkipForeColorOverride = False
        Me._cmp_lbl_Ref_Contract.TabIndex = 119
        Me._cmp_lbl_Ref_Contract.Text = "Ref. Cont"
        Me._cmp_lbl_Ref_Contract.Visible = False
        '
        '_cmp_lbl_Ref_Agent_Code
        '
        Me._cmp_lbl_Ref_Agent_Code.AutoSize = True
        Me._cmp_lbl_Ref_Agent_Code.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_lbl_Ref_Agent_Code.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Ref_Agent_Code.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_lbl_Ref_Agent_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Ref_Agent_Code.Location = New System.Drawing.Point(306, 139)
        Me._cmp_lbl_Ref_Agent_Code.Name = "_cmp_lbl_Ref_Agent_Code"
        Me._cmp_lbl_Ref_Agent_Code.Size = New System.Drawing.Size(75, 13)
        Me._cmp_lbl_Ref_Agent_Code.SkipBackColorOverride = False
        Me._cmp_lbl_Ref_Agent_Code.SkipFontOverride = False
        Me._cmp_lbl_Ref_Agent_Code.SkipForeColorOverride = False
        Me._cmp_lbl_Ref_Agent_Code.TabIndex = 117
        Me._cmp_lbl_Ref_Agent_Code.Text = "Ref. Agent Code"
        '
        '_cmp_lbl_EDNV
        '
        Me._cmp_lbl_EDNV.AutoSize = True
        Me._cmp_lbl_EDNV.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_lbl_EDNV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_EDNV.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_lbl_EDNV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_EDNV.Location = New System.Drawing.Point(307, 47)
        Me._cmp_lbl_EDNV.Name = "_cmp_lbl_EDNV"
        Me._cmp_lbl_EDNV.Size = New System.Drawing.Size(28, 13)
        Me._cmp_lbl_EDNV.SkipBackColorOverride = False
        Me._cmp_lbl_EDNV.SkipFontOverride = False
        Me._cmp_lbl_EDNV.SkipForeColorOverride = False
        Me._cmp_lbl_EDNV.TabIndex = 111
        Me._cmp_lbl_EDNV.Text = "EDNV"
        '
        '_cmp_lbl_QTRLY
        '
        Me._cmp_lbl_QTRLY.AutoSize = True
        Me._cmp_lbl_QTRLY.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_lbl_QTRLY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_QTRLY.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_lbl_QTRLY.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_QTRLY.Location = New System.Drawing.Point(6, 165)
        Me._cmp_lbl_QTRLY.Name = "_cmp_lbl_QTRLY"
        Me._cmp_lbl_QTRLY.Size = New System.Drawing.Size(90, 13)
        Me._cmp_lbl_QTRLY.SkipBackColorOverride = False
        Me._cmp_lbl_QTRLY.SkipFontOverride = False
        Me._cmp_lbl_QTRLY.SkipForeColorOverride = False
        Me._cmp_lbl_QTRLY.TabIndex = 109
        Me._cmp_lbl_QTRLY.Text = "QTRLY"
        '
        '_cmp_lbl_MTHLY
        '
        Me._cmp_lbl_MTHLY.AutoSize = True
        Me._cmp_lbl_MTHLY.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_lbl_MTHLY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_MTHLY.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_lbl_MTHLY.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_MTHLY.Location = New System.Drawing.Point(307, 165)
        Me._cmp_lbl_MTHLY.Name = "_cmp_lbl_MTHLY"
        Me._cmp_lbl_MTHLY.Size = New System.Drawing.Size(60, 13)
        Me._cmp_lbl_MTHLY.SkipBackColorOverride = False
        Me._cmp_lbl_MTHLY.SkipFontOverride = False
        Me._cmp_lbl_MTHLY.SkipForeColorOverride = False
        Me._cmp_lbl_MTHLY.TabIndex = 108
        Me._cmp_lbl_MTHLY.Text = "MTHLY"
        '
        '_cmp_lbl_Sales_Cvr
        '
        Me._cmp_lbl_Sales_Cvr.AutoSize = True
        Me._cmp_lbl_Sales_Cvr.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_lbl_Sales_Cvr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Sales_Cvr.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_lbl_Sales_Cvr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Sales_Cvr.Location = New System.Drawing.Point(7, 139)
        Me._cmp_lbl_Sales_Cvr.Name = "_cmp_lbl_Sales_Cvr"
        Me._cmp_lbl_Sales_Cvr.Size = New System.Drawing.Size(72, 13)
        Me._cmp_lbl_Sales_Cvr.SkipBackColorOverride = False
        Me._cmp_lbl_Sales_Cvr.SkipFontOverride = False
        Me._cmp_lbl_Sales_Cvr.SkipForeColorOverride = False
        Me._cmp_lbl_Sales_Cvr.TabIndex = 107
        Me._cmp_lbl_Sales_Cvr.Text = "Sales Cvr"
        '
        '_cmp_lbl_Sales_DG
        '
        Me._cmp_lbl_Sales_DG.AutoSize = True
        Me._cmp_lbl_Sales_DG.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_lbl_Sales_DG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Sales_DG.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_lbl_Sales_DG.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Sales_DG.Location = New System.Drawing.Point(8, 93)
        Me._cmp_lbl_Sales_DG.Name = "_cmp_lbl_Sales_DG"
        Me._cmp_lbl_Sales_DG.Size = New System.Drawing.Size(67, 13)
        Me._cmp_lbl_Sales_DG.SkipBackColorOverride = False
        Me._cmp_lbl_Sales_DG.SkipFontOverride = False
        Me._cmp_lbl_Sales_DG.SkipForeColorOverride = False
        Me._cmp_lbl_Sales_DG.TabIndex = 103
        Me._cmp_lbl_Sales_DG.Text = "Sales DG"
        '
        '_cmp_lbl_DPP
        '
        Me._cmp_lbl_DPP.AutoSize = True
        Me._cmp_lbl_DPP.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_lbl_DPP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_DPP.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_lbl_DPP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_DPP.Location = New System.Drawing.Point(10, 18)
        Me._cmp_lbl_DPP.Name = "_cmp_lbl_DPP"
        Me._cmp_lbl_DPP.Size = New System.Drawing.Size(35, 13)
        Me._cmp_lbl_DPP.SkipBackColorOverride = False
        Me._cmp_lbl_DPP.SkipFontOverride = False
        Me._cmp_lbl_DPP.SkipForeColorOverride = False
        Me._cmp_lbl_DPP.TabIndex = 102
        Me._cmp_lbl_DPP.Text = "DPP"
        '
        '_cmp_lbl_LPP
        '
        Me._cmp_lbl_LPP.AutoSize = True
        Me._cmp_lbl_LPP.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_lbl_LPP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_LPP.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_lbl_LPP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_LPP.Location = New System.Drawing.Point(8, 70)
        Me._cmp_lbl_LPP.Name = "_cmp_lbl_LPP"
        Me._cmp_lbl_LPP.Size = New System.Drawing.Size(46, 13)
        Me._cmp_lbl_LPP.SkipBackColorOverride = False
        Me._cmp_lbl_LPP.SkipFontOverride = False
        Me._cmp_lbl_LPP.SkipForeColorOverride = False
        Me._cmp_lbl_LPP.TabIndex = 101
        Me._cmp_lbl_LPP.Text = "LPP"
        '
        '_cmp_lbl_Lock_In_Period
        '
        Me._cmp_lbl_Lock_In_Period.AutoSize = True
        Me._cmp_lbl_Lock_In_Period.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_lbl_Lock_In_Period.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Lock_In_Period.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_lbl_Lock_In_Period.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Lock_In_Period.Location = New System.Drawing.Point(306, 70)
        Me._cmp_lbl_Lock_In_Period.Name = "_cmp_lbl_Lock_In_Period"
        Me._cmp_lbl_Lock_In_Period.Size = New System.Drawing.Size(95, 13)
        Me._cmp_lbl_Lock_In_Period.SkipBackColorOverride = False
        Me._cmp_lbl_Lock_In_Period.SkipFontOverride = False
        Me._cmp_lbl_Lock_In_Period.SkipForeColorOverride = False
        Me._cmp_lbl_Lock_In_Period.TabIndex = 98
        Me._cmp_lbl_Lock_In_Period.Text = "Lock-In Period"
        '
        '_cmp_lbl_Sales_Cvr_Date
        '
        Me._cmp_lbl_Sales_Cvr_Date.AutoSize = True
        Me._cmp_lbl_Sales_Cvr_Date.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_lbl_Sales_Cvr_Date.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Sales_Cvr_Date.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_lbl_Sales_Cvr_Date.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Sales_Cvr_Date.Location = New System.Drawing.Point(8, 48)
        Me._cmp_lbl_Sales_Cvr_Date.Name = "_cmp_lbl_Sales_Cvr_Date"
        Me._cmp_lbl_Sales_Cvr_Date.Size = New System.Drawing.Size(59, 13)
        Me._cmp_lbl_Sales_Cvr_Date.SkipBackColorOverride = False
        Me._cmp_lbl_Sales_Cvr_Date.SkipFontOverride = False
        Me._cmp_lbl_Sales_Cvr_Date.SkipForeColorOverride = False
        Me._cmp_lbl_Sales_Cvr_Date.TabIndex = 97
        Me._cmp_lbl_Sales_Cvr_Date.Text = "Sales Cvr Date"
        '
        '_cmp_lbl_Status
        '
        Me._cmp_lbl_Status.AutoSize = True
        Me._cmp_lbl_Status.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_lbl_Status.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Status.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_lbl_Status.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Status.Location = New System.Drawing.Point(304, 93)
        Me._cmp_lbl_Status.Name = "_cmp_lbl_Status"
        Me._cmp_lbl_Status.Size = New System.Drawing.Size(51, 13)
        Me._cmp_lbl_Status.SkipBackColorOverride = False
        Me._cmp_lbl_Status.SkipFontOverride = False
        Me._cmp_lbl_Status.SkipForeColorOverride = False
        Me._cmp_lbl_Status.TabIndex = 96
        Me._cmp_lbl_Status.Text = "Status"
        Me._cmp_lbl_Status.Visible = False
        '
        '_cmp_chk_Active
        '
        Me._cmp_chk_Active.BackColor = System.Drawing.SystemColors.Control
        Me._cmp_chk_Active.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Active.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_chk_Active.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Active.Location = New System.Drawing.Point(304, 113)
        Me._cmp_chk_Active.Name = "_cmp_chk_Active"
        Me._cmp_chk_Active.Size = New System.Drawing.Size(185, 22)
        Me._cmp_chk_Active.SkipBackColorOverride = False
        Me._cmp_chk_Active.SkipFontOverride = False
        Me._cmp_chk_Active.SkipForeColorOverride = False
        Me._cmp_chk_Active.TabIndex = 72
        Me._cmp_chk_Active.Text = "Active"
        Me._cmp_chk_Active.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me._cmp_chk_Active.UseVisualStyleBackColor = False
        '
        '_cmp_lbl_Termination
        '
        Me._cmp_lbl_Termination.AutoSize = True
        Me._cmp_lbl_Termination.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Termination.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Termination.Location = New System.Drawing.Point(24, 230)
        Me._cmp_lbl_Termination.Name = "_cmp_lbl_Termination"
        Me._cmp_lbl_Termination.Size = New System.Drawing.Size(151, 13)
        Me._cmp_lbl_Termination.SkipBackColorOverride = False
        Me._cmp_lbl_Termination.SkipFontOverride = False
        Me._cmp_lbl_Termination.SkipForeColorOverride = False
        Me._cmp_lbl_Termination.TabIndex = 119
        Me._cmp_lbl_Termination.Text = "Termination"
        Me._cmp_lbl_Termination.Visible = False
        '
        '_cmp_txt_Term_Remarks
        '
        Me._cmp_txt_Term_Remarks.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Term_Remarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Term_Remarks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Term_Remarks.Location = New System.Drawing.Point(191, 328)
        Me._cmp_txt_Term_Remarks.Name = "_cmp_txt_Term_Remarks"
        Me._cmp_txt_Term_Remarks.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Term_Remarks.TabIndex = 50
        Me._cmp_txt_Term_Remarks.Visible = False
        '
        '_cmp_txt_Term_EffDate
        '
        Me._cmp_txt_Term_EffDate.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Term_EffDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Term_EffDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Term_EffDate.Location = New System.Drawing.Point(58, 328)
        Me._cmp_txt_Term_EffDate.Name = "_cmp_txt_Term_EffDate"
        Me._cmp_txt_Term_EffDate.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Term_EffDate.TabIndex = 49
        Me._cmp_txt_Term_EffDate.Visible = False
        Me._cmp_txt_Term_EffDate.WordWrap = False
        '
        '_cmp_txt_Term_ReqDate
        '
        Me._cmp_txt_Term_ReqDate.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Term_ReqDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Term_ReqDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Term_ReqDate.Location = New System.Drawing.Point(136, 264)
        Me._cmp_txt_Term_ReqDate.Name = "_cmp_txt_Term_ReqDate"
        Me._cmp_txt_Term_ReqDate.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Term_ReqDate.TabIndex = 11
        Me._cmp_txt_Term_ReqDate.Visible = False
        '
        '_cmp_txt_Date_Ret
        '
        Me._cmp_txt_Date_Ret.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Date_Ret.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Date_Ret.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Date_Ret.Location = New System.Drawing.Point(457, 327)
        Me._cmp_txt_Date_Ret.Name = "_cmp_txt_Date_Ret"
        Me._cmp_txt_Date_Ret.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Date_Ret.TabIndex = 14
        Me._cmp_txt_Date_Ret.Visible = False
        '
        '_cmp_txt_Term_DtSldBal
        '
        Me._cmp_txt_Term_DtSldBal.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Term_DtSldBal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Term_DtSldBal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Term_DtSldBal.Location = New System.Drawing.Point(324, 327)
        Me._cmp_txt_Term_DtSldBal.Name = "_cmp_txt_Term_DtSldBal"
        Me._cmp_txt_Term_DtSldBal.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Term_DtSldBal.TabIndex = 12
        Me._cmp_txt_Term_DtSldBal.Visible = False
        '
        '_cmp_txt_Term_AmtSldBal
        '
        Me._cmp_txt_Term_AmtSldBal.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Term_AmtSldBal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Term_AmtSldBal.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me._cmp_txt_Term_AmtSldBal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Term_AmtSldBal.Location = New System.Drawing.Point(112, 64)
        Me._cmp_txt_Term_AmtSldBal.Name = "_cmp_txt_Term_AmtSldBal"
        Me._cmp_txt_Term_AmtSldBal.Size = New System.Drawing.Size(126, 20)
        Me._cmp_txt_Term_AmtSldBal.TabIndex = 2
        '
        '_cmp_txt_Term_DtSldCus
        '
        Me._cmp_txt_Term_DtSldCus.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Term_DtSldCus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Term_DtSldCus.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me._cmp_txt_Term_DtSldCus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Term_DtSldCus.Location = New System.Drawing.Point(112, 112)
        Me._cmp_txt_Term_DtSldCus.Name = "_cmp_txt_Term_DtSldCus"
        Me._cmp_txt_Term_DtSldCus.Size = New System.Drawing.Size(126, 20)
        Me._cmp_txt_Term_DtSldCus.TabIndex = 5
        '
        '_cmp_txt_Term_AmtSldCus
        '
        Me._cmp_txt_Term_AmtSldCus.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Term_AmtSldCus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Term_AmtSldCus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Term_AmtSldCus.Location = New System.Drawing.Point(112, 88)
        Me._cmp_txt_Term_AmtSldCus.Name = "_cmp_txt_Term_AmtSldCus"
        Me._cmp_txt_Term_AmtSldCus.Size = New System.Drawing.Size(185, 20)
        Me._cmp_txt_Term_AmtSldCus.TabIndex = 3
        '
        '_cmp_txt_Term_Reason
        '
        Me._cmp_txt_Term_Reason.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Term_Reason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Term_Reason.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Term_Reason.Location = New System.Drawing.Point(112, 16)
        Me._cmp_txt_Term_Reason.Name = "_cmp_txt_Term_Reason"
        Me._cmp_txt_Term_Reason.Size = New System.Drawing.Size(185, 20)
        Me._cmp_txt_Term_Reason.TabIndex = 4
        '
        '_cmp_txt_Term_Code
        '
        Me._cmp_txt_Term_Code.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Term_Code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Term_Code.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me._cmp_txt_Term_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Term_Code.Location = New System.Drawing.Point(113, 40)
        Me._cmp_txt_Term_Code.Name = "_cmp_txt_Term_Code"
        Me._cmp_txt_Term_Code.Size = New System.Drawing.Size(126, 20)
        Me._cmp_txt_Term_Code.TabIndex = 0
        '
        '_cmp_btn_Cancel
        '
        Me._cmp_btn_Cancel.ChangeBackGroundImageAtRunTime = False
        Me._cmp_btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._cmp_btn_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._cmp_btn_Cancel.ForeColor = System.Drawing.Color.White
        Me._cmp_btn_Cancel.Location = New System.Drawing.Point(415, 186)
        Me._cmp_btn_Cancel.Name = "_cmp_btn_Cancel"
        Me._cmp_btn_Cancel.OverrideForeColor = False
        Me._cmp_btn_Cancel.Size = New System.Drawing.Size(68, 20)
        Me._cmp_btn_Cancel.TabIndex = 48
        Me._cmp_btn_Cancel.Text = "Cancel"
        '
        '_cmp_btn_Add
        '
        Me._cmp_btn_Add.ChangeBackGroundImageAtRunTime = False
        Me._cmp_btn_Add.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._cmp_btn_Add.ForeColor = System.Drawing.Color.White
        Me._cmp_btn_Add.Location = New System.Drawing.Point(103, 186)
        Me._cmp_btn_Add.Name = "_cmp_btn_Add"
        Me._cmp_btn_Add.OverrideForeColor = False
        Me._cmp_btn_Add.Size = New System.Drawing.Size(68, 20)
        Me._cmp_btn_Add.TabIndex = 8
        Me._cmp_btn_Add.Text = "&Add"
        '
        '_cmp_btn_Del
        '
        Me._cmp_btn_Del.ChangeBackGroundImageAtRunTime = False
        Me._cmp_btn_Del.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._cmp_btn_Del.ForeColor = System.Drawing.Color.White
        Me._cmp_btn_Del.Location = New System.Drawing.Point(181, 186)
        Me._cmp_btn_Del.Name = "_cmp_btn_Del"
        Me._cmp_btn_Del.OverrideForeColor = False
        Me._cmp_btn_Del.Size = New System.Drawing.Size(68, 20)
        Me._cmp_btn_Del.TabIndex = 9
        Me._cmp_btn_Del.Text = "&Del"
        '
        '_cmp_btn_Lookup
        '
        Me._cmp_btn_Lookup.ChangeBackGroundImageAtRunTime = False
        Me._cmp_btn_Lookup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._cmp_btn_Lookup.ForeColor = System.Drawing.Color.White
        Me._cmp_btn_Lookup.Location = New System.Drawing.Point(280, 40)
        Me._cmp_btn_Lookup.Name = "_cmp_btn_Lookup"
        Me._cmp_btn_Lookup.OverrideForeColor = False
        Me._cmp_btn_Lookup.Size = New System.Drawing.Size(16, 22)
        Me._cmp_btn_Lookup.TabIndex = 1
        Me._cmp_btn_Lookup.Text = "..."
        '
        '_cmp_dtp_Cxl_Date
        '
        Me._cmp_dtp_Cxl_Date.Checked = False
        Me._cmp_dtp_Cxl_Date.CustomFormat = "ddMMyyyy"
        Me._cmp_dtp_Cxl_Date.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_dtp_Cxl_Date.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me._cmp_dtp_Cxl_Date.Location = New System.Drawing.Point(136, 290)
        Me._cmp_dtp_Cxl_Date.Name = "_cmp_dtp_Cxl_Date"
        Me._cmp_dtp_Cxl_Date.ShowCheckBox = True
        Me._cmp_dtp_Cxl_Date.Size = New System.Drawing.Size(125, 20)
        Me._cmp_dtp_Cxl_Date.TabIndex = 13
        Me._cmp_dtp_Cxl_Date.Visible = False
        '
        '_cmp_lbl_Term_EffDate
        '
        Me._cmp_lbl_Term_EffDate.AutoSize = True
        Me._cmp_lbl_Term_EffDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Term_EffDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Term_EffDate.Location = New System.Drawing.Point(272, 290)
        Me._cmp_lbl_Term_EffDate.Name = "_cmp_lbl_Term_EffDate"
        Me._cmp_lbl_Term_EffDate.Size = New System.Drawing.Size(49, 13)
        Me._cmp_lbl_Term_EffDate.SkipBackColorOverride = False
        Me._cmp_lbl_Term_EffDate.SkipFontOverride = False
        Me._cmp_lbl_Term_EffDate.SkipForeColorOverride = False
        Me._cmp_lbl_Term_EffDate.TabIndex = 47
        Me._cmp_lbl_Term_EffDate.Text = "Eff date"
        Me._cmp_lbl_Term_EffDate.Visible = False
        '
        '_cmp_lbl_Term_ReqDate
        '
        Me._cmp_lbl_Term_ReqDate.AutoSize = True
        Me._cmp_lbl_Term_ReqDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Term_ReqDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Term_ReqDate.Location = New System.Drawing.Point(272, 264)
        Me._cmp_lbl_Term_ReqDate.Name = "_cmp_lbl_Term_ReqDate"
        Me._cmp_lbl_Term_ReqDate.Size = New System.Drawing.Size(49, 13)
        Me._cmp_lbl_Term_ReqDate.SkipBackColorOverride = False
        Me._cmp_lbl_Term_ReqDate.SkipFontOverride = False
        Me._cmp_lbl_Term_ReqDate.SkipForeColorOverride = False
        Me._cmp_lbl_Term_ReqDate.TabIndex = 46
        Me._cmp_lbl_Term_ReqDate.Text = "Date Req"
        Me._cmp_lbl_Term_ReqDate.Visible = False
        '
        '_cmp_lbl_Cancellation_Date
        '
        Me._cmp_lbl_Cancellation_Date.AutoSize = True
        Me._cmp_lbl_Cancellation_Date.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Cancellation_Date.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Cancellation_Date.Location = New System.Drawing.Point(8, 290)
        Me._cmp_lbl_Cancellation_Date.Name = "_cmp_lbl_Cancellation_Date"
        Me._cmp_lbl_Cancellation_Date.Size = New System.Drawing.Size(49, 13)
        Me._cmp_lbl_Cancellation_Date.SkipBackColorOverride = False
        Me._cmp_lbl_Cancellation_Date.SkipFontOverride = False
        Me._cmp_lbl_Cancellation_Date.SkipForeColorOverride = False
        Me._cmp_lbl_Cancellation_Date.TabIndex = 45
        Me._cmp_lbl_Cancellation_Date.Text = "Date Sent"
        Me._cmp_lbl_Cancellation_Date.Visible = False
        '
        '_cmp_lbl_Date_Due
        '
        Me._cmp_lbl_Date_Due.AutoSize = True
        Me._cmp_lbl_Date_Due.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Date_Due.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Date_Due.Location = New System.Drawing.Point(8, 264)
        Me._cmp_lbl_Date_Due.Name = "_cmp_lbl_Date_Due"
        Me._cmp_lbl_Date_Due.Size = New System.Drawing.Size(49, 13)
        Me._cmp_lbl_Date_Due.SkipBackColorOverride = False
        Me._cmp_lbl_Date_Due.SkipFontOverride = False
        Me._cmp_lbl_Date_Due.SkipForeColorOverride = False
        Me._cmp_lbl_Date_Due.TabIndex = 44
        Me._cmp_lbl_Date_Due.Text = "Date Due"
        Me._cmp_lbl_Date_Due.Visible = False
        '
        '_cmp_btn_View_RBCI
        '
        Me._cmp_btn_View_RBCI.ChangeBackGroundImageAtRunTime = False
        Me._cmp_btn_View_RBCI.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._cmp_btn_View_RBCI.ForeColor = System.Drawing.Color.White
        Me._cmp_btn_View_RBCI.Location = New System.Drawing.Point(337, 186)
        Me._cmp_btn_View_RBCI.Name = "_cmp_btn_View_RBCI"
        Me._cmp_btn_View_RBCI.OverrideForeColor = False
        Me._cmp_btn_View_RBCI.Size = New System.Drawing.Size(68, 20)
        Me._cmp_btn_View_RBCI.TabIndex = 11
        Me._cmp_btn_View_RBCI.Text = "View"
        '
        '_cmp_btn_View_RBCSI
        '
        Me._cmp_btn_View_RBCSI.ChangeBackGroundImageAtRunTime = False
        Me._cmp_btn_View_RBCSI.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._cmp_btn_View_RBCSI.ForeColor = System.Drawing.Color.White
        Me._cmp_btn_View_RBCSI.Location = New System.Drawing.Point(259, 186)
        Me._cmp_btn_View_RBCSI.Name = "_cmp_btn_View_RBCSI"
        Me._cmp_btn_View_RBCSI.OverrideForeColor = False
        Me._cmp_btn_View_RBCSI.Size = New System.Drawing.Size(68, 20)
        Me._cmp_btn_View_RBCSI.TabIndex = 10
        Me._cmp_btn_View_RBCSI.Text = "View"
        '
        '_cmp_lbl_Expiry
        '
        Me._cmp_lbl_Expiry.AutoSize = True
        Me._cmp_lbl_Expiry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Expiry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Expiry.Location = New System.Drawing.Point(384, 288)
        Me._cmp_lbl_Expiry.Name = "_cmp_lbl_Expiry"
        Me._cmp_lbl_Expiry.Size = New System.Drawing.Size(52, 13)
        Me._cmp_lbl_Expiry.SkipBackColorOverride = False
        Me._cmp_lbl_Expiry.SkipFontOverride = False
        Me._cmp_lbl_Expiry.SkipForeColorOverride = False
        Me._cmp_lbl_Expiry.TabIndex = 41
        Me._cmp_lbl_Expiry.Text = "Expiry"
        Me._cmp_lbl_Expiry.Visible = False
        '
        '_cmp_lbl_Scan_Date
        '
        Me._cmp_lbl_Scan_Date.AutoSize = True
        Me._cmp_lbl_Scan_Date.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Scan_Date.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Scan_Date.Location = New System.Drawing.Point(384, 264)
        Me._cmp_lbl_Scan_Date.Name = "_cmp_lbl_Scan_Date"
        Me._cmp_lbl_Scan_Date.Size = New System.Drawing.Size(55, 13)
        Me._cmp_lbl_Scan_Date.SkipBackColorOverride = False
        Me._cmp_lbl_Scan_Date.SkipFontOverride = False
        Me._cmp_lbl_Scan_Date.SkipForeColorOverride = False
        Me._cmp_lbl_Scan_Date.TabIndex = 40
        Me._cmp_lbl_Scan_Date.Text = "Scan Date"
        Me._cmp_lbl_Scan_Date.Visible = False
        '
        '_cmp_gpb_de_Cancellation
        '
        Me._cmp_gpb_de_Cancellation.Controls.Add(Me._cmp_chk_de_EDNV)
        Me._cmp_gpb_de_Cancellation.Controls.Add(Me._cmp_chk_de_QTRLY)
        Me._cmp_gpb_de_Cancellation.Controls.Add(Me._cmp_chk_de_MTHLY)
        Me._cmp_gpb_de_Cancellation.Controls.Add(Me._cmp_chk_de_Sales_Code)
        Me._cmp_gpb_de_Cancellation.Controls.Add(Me._cmp_chk_de_Sales_Loading)
        Me._cmp_gpb_de_Cancellation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_gpb_de_Cancellation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_gpb_de_Cancellation.Location = New System.Drawing.Point(312, 8)
        Me._cmp_gpb_de_Cancellation.Name = "_cmp_gpb_de_Cancellation"
        Me._cmp_gpb_de_Cancellation.Size = New System.Drawing.Size(184, 152)
        Me._cmp_gpb_de_Cancellation.SkipBackColorOverride = False
        Me._cmp_gpb_de_Cancellation.SkipFontOverride = False
        Me._cmp_gpb_de_Cancellation.SkipForeColorOverride = False
        Me._cmp_gpb_de_Cancellation.TabIndex = 34
        Me._cmp_gpb_de_Cancellation.TabStop = False
        Me._cmp_gpb_de_Cancellation.Text = "Decline Covers"
        '
        '_cmp_chk_de_EDNV
        '
        Me._cmp_chk_de_EDNV.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me._cmp_chk_de_EDNV.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_chk_de_EDNV.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_de_EDNV.Location = New System.Drawing.Point(16, 96)
        Me._cmp_chk_de_EDNV.Name = "_cmp_chk_de_EDNV"
        Me._cmp_chk_de_EDNV.Size = New System.Drawing.Size(152, 24)
        Me._cmp_chk_de_EDNV.SkipBackColorOverride = False
        Me._cmp_chk_de_EDNV.SkipFontOverride = False
        Me._cmp_chk_de_EDNV.SkipForeColorOverride = False
        Me._cmp_chk_de_EDNV.TabIndex = 3
        Me._cmp_chk_de_EDNV.Text = "EDNV"
        Me._cmp_chk_de_EDNV.UseVisualStyleBackColor = False
        '
        '_cmp_chk_de_QTRLY
        '
        Me._cmp_chk_de_QTRLY.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me._cmp_chk_de_QTRLY.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_chk_de_QTRLY.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_de_QTRLY.Location = New System.Drawing.Point(16, 72)
        Me._cmp_chk_de_QTRLY.Name = "_cmp_chk_de_QTRLY"
        Me._cmp_chk_de_QTRLY.Size = New System.Drawing.Size(152, 24)
        Me._cmp_chk_de_QTRLY.SkipBackColorOverride = False
        Me._cmp_chk_de_QTRLY.SkipFontOverride = False
        Me._cmp_chk_de_QTRLY.SkipForeColorOverride = False
        Me._cmp_chk_de_QTRLY.TabIndex = 2
        Me._cmp_chk_de_QTRLY.Text = "QTRLY"
        Me._cmp_chk_de_QTRLY.UseVisualStyleBackColor = False
        '
        '_cmp_chk_de_MTHLY
        '
        Me._cmp_chk_de_MTHLY.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me._cmp_chk_de_MTHLY.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_chk_de_MTHLY.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_de_MTHLY.Location = New System.Drawing.Point(16, 48)
        Me._cmp_chk_de_MTHLY.Name = "_cmp_chk_de_MTHLY"
        Me._cmp_chk_de_MTHLY.Size = New System.Drawing.Size(152, 24)
        Me._cmp_chk_de_MTHLY.SkipBackColorOverride = False
        Me._cmp_chk_de_MTHLY.SkipFontOverride = False
        Me._cmp_chk_de_MTHLY.SkipForeColorOverride = False
        Me._cmp_chk_de_MTHLY.TabIndex = 1
        Me._cmp_chk_de_MTHLY.Text = "MTHLY"
        Me._cmp_chk_de_MTHLY.UseVisualStyleBackColor = False
        '
        '_cmp_chk_de_Sales_Code
        '
        Me._cmp_chk_de_Sales_Code.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me._cmp_chk_de_Sales_Code.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_chk_de_Sales_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_de_Sales_Code.Location = New System.Drawing.Point(16, 24)
        Me._cmp_chk_de_Sales_Code.Name = "_cmp_chk_de_Sales_Code"
        Me._cmp_chk_de_Sales_Code.Size = New System.Drawing.Size(152, 24)
        Me._cmp_chk_de_Sales_Code.SkipBackColorOverride = False
        Me._cmp_chk_de_Sales_Code.SkipFontOverride = False
        Me._cmp_chk_de_Sales_Code.SkipForeColorOverride = False
        Me._cmp_chk_de_Sales_Code.TabIndex = 0
        Me._cmp_chk_de_Sales_Code.Text = "Sales Cvr"
        Me._cmp_chk_de_Sales_Code.UseVisualStyleBackColor = False
        '
        '_cmp_chk_de_Sales_Loading
        '
        Me._cmp_chk_de_Sales_Loading.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me._cmp_chk_de_Sales_Loading.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_chk_de_Sales_Loading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_de_Sales_Loading.Location = New System.Drawing.Point(16, 120)
        Me._cmp_chk_de_Sales_Loading.Name = "_cmp_chk_de_Sales_Loading"
        Me._cmp_chk_de_Sales_Loading.Size = New System.Drawing.Size(152, 24)
        Me._cmp_chk_de_Sales_Loading.SkipBackColorOverride = False
        Me._cmp_chk_de_Sales_Loading.SkipFontOverride = False
        Me._cmp_chk_de_Sales_Loading.SkipForeColorOverride = False
        Me._cmp_chk_de_Sales_Loading.TabIndex = 4
        Me._cmp_chk_de_Sales_Loading.Text = "Sales Loading"
        Me._cmp_chk_de_Sales_Loading.UseVisualStyleBackColor = False
        '
        '_cmp_lbl_NB_DOC_Name
        '
        Me._cmp_lbl_NB_DOC_Name.AutoSize = True
        Me._cmp_lbl_NB_DOC_Name.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_NB_DOC_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_NB_DOC_Name.Location = New System.Drawing.Point(8, 112)
        Me._cmp_lbl_NB_DOC_Name.Name = "_cmp_lbl_NB_DOC_Name"
        Me._cmp_lbl_NB_DOC_Name.Size = New System.Drawing.Size(56, 13)
        Me._cmp_lbl_NB_DOC_Name.SkipBackColorOverride = False
        Me._cmp_lbl_NB_DOC_Name.SkipFontOverride = False
        Me._cmp_lbl_NB_DOC_Name.SkipForeColorOverride = False
        Me._cmp_lbl_NB_DOC_Name.TabIndex = 39
        Me._cmp_lbl_NB_DOC_Name.Text = "DOC Name"
        '
        '_cmp_lbl_Loading
        '
        Me._cmp_lbl_Loading.AutoSize = True
        Me._cmp_lbl_Loading.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Loading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Loading.Location = New System.Drawing.Point(8, 16)
        Me._cmp_lbl_Loading.Name = "_cmp_lbl_Loading"
        Me._cmp_lbl_Loading.Size = New System.Drawing.Size(92, 13)
        Me._cmp_lbl_Loading.SkipBackColorOverride = False
        Me._cmp_lbl_Loading.SkipFontOverride = False
        Me._cmp_lbl_Loading.SkipForeColorOverride = False
        Me._cmp_lbl_Loading.TabIndex = 38
        Me._cmp_lbl_Loading.Text = "Loading Remark"
        '
        '_cmp_lbl_Branch_Code
        '
        Me._cmp_lbl_Branch_Code.AutoSize = True
        Me._cmp_lbl_Branch_Code.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Branch_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Branch_Code.Location = New System.Drawing.Point(8, 88)
        Me._cmp_lbl_Branch_Code.Name = "_cmp_lbl_Branch_Code"
        Me._cmp_lbl_Branch_Code.Size = New System.Drawing.Size(85, 13)
        Me._cmp_lbl_Branch_Code.SkipBackColorOverride = False
        Me._cmp_lbl_Branch_Code.SkipFontOverride = False
        Me._cmp_lbl_Branch_Code.SkipForeColorOverride = False
        Me._cmp_lbl_Branch_Code.TabIndex = 37
        Me._cmp_lbl_Branch_Code.Text = "Branch Code"
        '
        '_cmp_lbl_Sales_Loading
        '
        Me._cmp_lbl_Sales_Loading.AutoSize = True
        Me._cmp_lbl_Sales_Loading.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Sales_Loading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Sales_Loading.Location = New System.Drawing.Point(8, 64)
        Me._cmp_lbl_Sales_Loading.Name = "_cmp_lbl_Sales_Loading"
        Me._cmp_lbl_Sales_Loading.Size = New System.Drawing.Size(80, 13)
        Me._cmp_lbl_Sales_Loading.SkipBackColorOverride = False
        Me._cmp_lbl_Sales_Loading.SkipFontOverride = False
        Me._cmp_lbl_Sales_Loading.SkipForeColorOverride = False
        Me._cmp_lbl_Sales_Loading.TabIndex = 36
        Me._cmp_lbl_Sales_Loading.Text = "Sales Loading"
        '
        '_cmp_lbl_RBCI
        '
        Me._cmp_lbl_RBCI.AutoSize = True
        Me._cmp_lbl_RBCI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_RBCI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_RBCI.Location = New System.Drawing.Point(8, 40)
        Me._cmp_lbl_RBCI.Name = "_cmp_lbl_RBCI"
        Me._cmp_lbl_RBCI.Size = New System.Drawing.Size(85, 13)
        Me._cmp_lbl_RBCI.SkipBackColorOverride = False
        Me._cmp_lbl_RBCI.SkipFontOverride = False
        Me._cmp_lbl_RBCI.SkipForeColorOverride = False
        Me._cmp_lbl_RBCI.TabIndex = 35
        Me._cmp_lbl_RBCI.Text = "RBCI"
        '
        '_cmp_dtp_de_MTHLY
        '
        Me._cmp_dtp_de_MTHLY.Checked = False
        Me._cmp_dtp_de_MTHLY.CustomFormat = "ddMMyyyy"
        Me._cmp_dtp_de_MTHLY.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_dtp_de_MTHLY.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me._cmp_dtp_de_MTHLY.Location = New System.Drawing.Point(464, 288)
        Me._cmp_dtp_de_MTHLY.Name = "_cmp_dtp_de_MTHLY"
        Me._cmp_dtp_de_MTHLY.ShowCheckBox = True
        Me._cmp_dtp_de_MTHLY.Size = New System.Drawing.Size(125, 20)
        Me._cmp_dtp_de_MTHLY.TabIndex = 7
        Me._cmp_dtp_de_MTHLY.Visible = False
        '
        '_cmp_dtp_de_EDNV
        '
        Me._cmp_dtp_de_EDNV.Checked = False
        Me._cmp_dtp_de_EDNV.CustomFormat = "ddMMyyyy"
        Me._cmp_dtp_de_EDNV.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me._cmp_dtp_de_EDNV.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me._cmp_dtp_de_EDNV.Location = New System.Drawing.Point(464, 264)
        Me._cmp_dtp_de_EDNV.Name = "_cmp_dtp_de_EDNV"
        Me._cmp_dtp_de_EDNV.ShowCheckBox = True
        Me._cmp_dtp_de_EDNV.Size = New System.Drawing.Size(125, 20)
        Me._cmp_dtp_de_EDNV.TabIndex = 6
        Me._cmp_dtp_de_EDNV.Visible = False
        '
        '_cmp_lbl_Total_Premium
        '
        Me._cmp_lbl_Total_Premium.AutoSize = True
        Me._cmp_lbl_Total_Premium.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Total_Premium.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Total_Premium.Location = New System.Drawing.Point(8, 579)
        Me._cmp_lbl_Total_Premium.Name = "_cmp_lbl_Total_Premium"
        Me._cmp_lbl_Total_Premium.Size = New System.Drawing.Size(43, 13)
        Me._cmp_lbl_Total_Premium.SkipBackColorOverride = False
        Me._cmp_lbl_Total_Premium.SkipFontOverride = False
        Me._cmp_lbl_Total_Premium.SkipForeColorOverride = False
        Me._cmp_lbl_Total_Premium.TabIndex = 89
        Me._cmp_lbl_Total_Premium.Text = "Total Premium"
        Me._cmp_lbl_Total_Premium.Visible = False
        '
        '_cmp_lbl_EDNV_Code
        '
        Me._cmp_lbl_EDNV_Code.AutoSize = True
        Me._cmp_lbl_EDNV_Code.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_EDNV_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_EDNV_Code.Location = New System.Drawing.Point(7, 83)
        Me._cmp_lbl_EDNV_Code.Name = "_cmp_lbl_EDNV_Code"
        Me._cmp_lbl_EDNV_Code.Size = New System.Drawing.Size(28, 13)
        Me._cmp_lbl_EDNV_Code.SkipBackColorOverride = False
        Me._cmp_lbl_EDNV_Code.SkipFontOverride = False
        Me._cmp_lbl_EDNV_Code.SkipForeColorOverride = False
        Me._cmp_lbl_EDNV_Code.TabIndex = 88
        Me._cmp_lbl_EDNV_Code.Text = "EDNV"
        '
        '_cmp_lbl_Salutation
        '
        Me._cmp_lbl_Salutation.AutoSize = True
        Me._cmp_lbl_Salutation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Salutation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Salutation.Location = New System.Drawing.Point(8, 646)
        Me._cmp_lbl_Salutation.Name = "_cmp_lbl_Salutation"
        Me._cmp_lbl_Salutation.Size = New System.Drawing.Size(43, 13)
        Me._cmp_lbl_Salutation.SkipBackColorOverride = False
        Me._cmp_lbl_Salutation.SkipFontOverride = False
        Me._cmp_lbl_Salutation.SkipForeColorOverride = False
        Me._cmp_lbl_Salutation.TabIndex = 90
        Me._cmp_lbl_Salutation.Text = "Title"
        Me._cmp_lbl_Salutation.Visible = False
        '
        '_cmp_lbl_Server_Name
        '
        Me._cmp_lbl_Server_Name.AutoSize = True
        Me._cmp_lbl_Server_Name.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Server_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Server_Name.Location = New System.Drawing.Point(8, 602)
        Me._cmp_lbl_Server_Name.Name = "_cmp_lbl_Server_Name"
        Me._cmp_lbl_Server_Name.Size = New System.Drawing.Size(43, 13)
        Me._cmp_lbl_Server_Name.SkipBackColorOverride = False
        Me._cmp_lbl_Server_Name.SkipFontOverride = False
        Me._cmp_lbl_Server_Name.SkipForeColorOverride = False
        Me._cmp_lbl_Server_Name.TabIndex = 92
        Me._cmp_lbl_Server_Name.Text = "Server Name"
        Me._cmp_lbl_Server_Name.Visible = False
        '
        '_cmp_lbl_Insured_Amount
        '
        Me._cmp_lbl_Insured_Amount.AutoSize = True
        Me._cmp_lbl_Insured_Amount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Insured_Amount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Insured_Amount.Location = New System.Drawing.Point(320, 646)
        Me._cmp_lbl_Insured_Amount.Name = "_cmp_lbl_Insured_Amount"
        Me._cmp_lbl_Insured_Amount.Size = New System.Drawing.Size(32, 13)
        Me._cmp_lbl_Insured_Amount.SkipBackColorOverride = False
        Me._cmp_lbl_Insured_Amount.SkipFontOverride = False
        Me._cmp_lbl_Insured_Amount.SkipForeColorOverride = False
        Me._cmp_lbl_Insured_Amount.TabIndex = 91
        Me._cmp_lbl_Insured_Amount.Text = "Insured Amount"
        Me._cmp_lbl_Insured_Amount.Visible = False
        '
        '_cmp_lbl_Illness_Block
        '
        Me._cmp_lbl_Illness_Block.AutoSize = True
        Me._cmp_lbl_Illness_Block.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Illness_Block.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Illness_Block.Location = New System.Drawing.Point(7, 349)
        Me._cmp_lbl_Illness_Block.Name = "_cmp_lbl_Illness_Block"
        Me._cmp_lbl_Illness_Block.Size = New System.Drawing.Size(91, 13)
        Me._cmp_lbl_Illness_Block.SkipBackColorOverride = False
        Me._cmp_lbl_Illness_Block.SkipFontOverride = False
        Me._cmp_lbl_Illness_Block.SkipForeColorOverride = False
        Me._cmp_lbl_Illness_Block.TabIndex = 84
        Me._cmp_lbl_Illness_Block.Text = "Block List"
        '
        '_cmp_lbl_COOLING_OFF
        '
        Me._cmp_lbl_COOLING_OFF.AutoSize = True
        Me._cmp_lbl_COOLING_OFF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_COOLING_OFF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_COOLING_OFF.Location = New System.Drawing.Point(338, 451)
        Me._cmp_lbl_COOLING_OFF.Name = "_cmp_lbl_COOLING_OFF"
        Me._cmp_lbl_COOLING_OFF.Size = New System.Drawing.Size(118, 13)
        Me._cmp_lbl_COOLING_OFF.SkipBackColorOverride = False
        Me._cmp_lbl_COOLING_OFF.SkipFontOverride = False
        Me._cmp_lbl_COOLING_OFF.SkipForeColorOverride = False
        Me._cmp_lbl_COOLING_OFF.TabIndex = 83
        Me._cmp_lbl_COOLING_OFF.Text = "BEN TO SELECT INVEST"
        '
        '_cmp_lbl_SI_Amount
        '
        Me._cmp_lbl_SI_Amount.AutoSize = True
        Me._cmp_lbl_SI_Amount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_SI_Amount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_SI_Amount.Location = New System.Drawing.Point(7, 451)
        Me._cmp_lbl_SI_Amount.Name = "_cmp_lbl_SI_Amount"
        Me._cmp_lbl_SI_Amount.Size = New System.Drawing.Size(121, 13)
        Me._cmp_lbl_SI_Amount.SkipBackColorOverride = False
        Me._cmp_lbl_SI_Amount.SkipFontOverride = False
        Me._cmp_lbl_SI_Amount.SkipForeColorOverride = False
        Me._cmp_lbl_SI_Amount.TabIndex = 85
        Me._cmp_lbl_SI_Amount.Text = "5PCT LIMIT EXCEED"
        '
        '_cmp_lbl_Rider_Term
        '
        Me._cmp_lbl_Rider_Term.AutoSize = True
        Me._cmp_lbl_Rider_Term.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Rider_Term.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Rider_Term.Location = New System.Drawing.Point(338, 194)
        Me._cmp_lbl_Rider_Term.Name = "_cmp_lbl_Rider_Term"
        Me._cmp_lbl_Rider_Term.Size = New System.Drawing.Size(90, 13)
        Me._cmp_lbl_Rider_Term.SkipBackColorOverride = False
        Me._cmp_lbl_Rider_Term.SkipFontOverride = False
        Me._cmp_lbl_Rider_Term.SkipForeColorOverride = False
        Me._cmp_lbl_Rider_Term.TabIndex = 87
        Me._cmp_lbl_Rider_Term.Text = "1.BENEFITS"
        '
        '_cmp_lbl_Rider_Code
        '
        Me._cmp_lbl_Rider_Code.AutoSize = True
        Me._cmp_lbl_Rider_Code.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Rider_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Rider_Code.Location = New System.Drawing.Point(7, 473)
        Me._cmp_lbl_Rider_Code.Name = "_cmp_lbl_Rider_Code"
        Me._cmp_lbl_Rider_Code.Size = New System.Drawing.Size(110, 13)
        Me._cmp_lbl_Rider_Code.SkipBackColorOverride = False
        Me._cmp_lbl_Rider_Code.SkipFontOverride = False
        Me._cmp_lbl_Rider_Code.SkipForeColorOverride = False
        Me._cmp_lbl_Rider_Code.TabIndex = 86
        Me._cmp_lbl_Rider_Code.Text = "DECISION DEADLINE"
        '
        '_cmp_lbl_Basic
        '
        Me._cmp_lbl_Basic.AutoSize = True
        Me._cmp_lbl_Basic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Basic.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Basic.Location = New System.Drawing.Point(338, 473)
        Me._cmp_lbl_Basic.Name = "_cmp_lbl_Basic"
        Me._cmp_lbl_Basic.Size = New System.Drawing.Size(113, 13)
        Me._cmp_lbl_Basic.SkipBackColorOverride = False
        Me._cmp_lbl_Basic.SkipFontOverride = False
        Me._cmp_lbl_Basic.SkipForeColorOverride = False
        Me._cmp_lbl_Basic.TabIndex = 98
        Me._cmp_lbl_Basic.Text = "NEW BUS.Approval"
        '
        '_cmp_lbl_Mode
        '
        Me._cmp_lbl_Mode.AutoSize = True
        Me._cmp_lbl_Mode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Mode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Mode.Location = New System.Drawing.Point(7, 428)
        Me._cmp_lbl_Mode.Name = "_cmp_lbl_Mode"
        Me._cmp_lbl_Mode.Size = New System.Drawing.Size(42, 13)
        Me._cmp_lbl_Mode.SkipBackColorOverride = False
        Me._cmp_lbl_Mode.SkipFontOverride = False
        Me._cmp_lbl_Mode.SkipForeColorOverride = False
        Me._cmp_lbl_Mode.TabIndex = 99
        Me._cmp_lbl_Mode.Text = "DCDN"
        '
        '_cmp_lbl_Pay_Term
        '
        Me._cmp_lbl_Pay_Term.AutoSize = True
        Me._cmp_lbl_Pay_Term.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Pay_Term.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Pay_Term.Location = New System.Drawing.Point(338, 428)
        Me._cmp_lbl_Pay_Term.Name = "_cmp_lbl_Pay_Term"
        Me._cmp_lbl_Pay_Term.Size = New System.Drawing.Size(68, 13)
        Me._cmp_lbl_Pay_Term.SkipBackColorOverride = False
        Me._cmp_lbl_Pay_Term.SkipFontOverride = False
        Me._cmp_lbl_Pay_Term.SkipForeColorOverride = False
        Me._cmp_lbl_Pay_Term.TabIndex = 100
        Me._cmp_lbl_Pay_Term.Text = "Approved Quotation"
        '
        '_cmp_lbl_MP
        '
        Me._cmp_lbl_MP.AutoSize = True
        Me._cmp_lbl_MP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_MP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_MP.Location = New System.Drawing.Point(8, 303)
        Me._cmp_lbl_MP.Name = "_cmp_lbl_MP"
        Me._cmp_lbl_MP.Size = New System.Drawing.Size(96, 13)
        Me._cmp_lbl_MP.SkipBackColorOverride = False
        Me._cmp_lbl_MP.SkipFontOverride = False
        Me._cmp_lbl_MP.SkipForeColorOverride = False
        Me._cmp_lbl_MP.TabIndex = 94
        Me._cmp_lbl_MP.Text = "Cvr Status"
        '
        '_cmp_lbl_Inception
        '
        Me._cmp_lbl_Inception.AutoSize = True
        Me._cmp_lbl_Inception.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Inception.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Inception.Location = New System.Drawing.Point(8, 282)
        Me._cmp_lbl_Inception.Name = "_cmp_lbl_Inception"
        Me._cmp_lbl_Inception.Size = New System.Drawing.Size(78, 13)
        Me._cmp_lbl_Inception.SkipBackColorOverride = False
        Me._cmp_lbl_Inception.SkipFontOverride = False
        Me._cmp_lbl_Inception.SkipForeColorOverride = False
        Me._cmp_lbl_Inception.TabIndex = 93
        Me._cmp_lbl_Inception.Text = "Issue Age"
        '
        '_cmp_lbl_Payor
        '
        Me._cmp_lbl_Payor.AutoSize = True
        Me._cmp_lbl_Payor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Payor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Payor.Location = New System.Drawing.Point(8, 259)
        Me._cmp_lbl_Payor.Name = "_cmp_lbl_Payor"
        Me._cmp_lbl_Payor.Size = New System.Drawing.Size(63, 13)
        Me._cmp_lbl_Payor.SkipBackColorOverride = False
        Me._cmp_lbl_Payor.SkipFontOverride = False
        Me._cmp_lbl_Payor.SkipForeColorOverride = False
        Me._cmp_lbl_Payor.TabIndex = 97
        Me._cmp_lbl_Payor.Text = "Payor"
        '
        '_cmp_lbl_Plan_DPP
        '
        Me._cmp_lbl_Plan_DPP.AutoSize = True
        Me._cmp_lbl_Plan_DPP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Plan_DPP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Plan_DPP.Location = New System.Drawing.Point(8, 8)
        Me._cmp_lbl_Plan_DPP.Name = "_cmp_lbl_Plan_DPP"
        Me._cmp_lbl_Plan_DPP.Size = New System.Drawing.Size(35, 13)
        Me._cmp_lbl_Plan_DPP.SkipBackColorOverride = False
        Me._cmp_lbl_Plan_DPP.SkipFontOverride = False
        Me._cmp_lbl_Plan_DPP.SkipForeColorOverride = False
        Me._cmp_lbl_Plan_DPP.TabIndex = 96
        Me._cmp_lbl_Plan_DPP.Text = "DPP"
        '
        '_cmp_lbl_NB_Nominee_Reg_No
        '
        Me._cmp_lbl_NB_Nominee_Reg_No.AutoSize = True
        Me._cmp_lbl_NB_Nominee_Reg_No.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_NB_Nominee_Reg_No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_NB_Nominee_Reg_No.Location = New System.Drawing.Point(6, 129)
        Me._cmp_lbl_NB_Nominee_Reg_No.Name = "_cmp_lbl_NB_Nominee_Reg_No"
        Me._cmp_lbl_NB_Nominee_Reg_No.Size = New System.Drawing.Size(72, 13)
        Me._cmp_lbl_NB_Nominee_Reg_No.SkipBackColorOverride = False
        Me._cmp_lbl_NB_Nominee_Reg_No.SkipFontOverride = False
        Me._cmp_lbl_NB_Nominee_Reg_No.SkipForeColorOverride = False
        Me._cmp_lbl_NB_Nominee_Reg_No.TabIndex = 95
        Me._cmp_lbl_NB_Nominee_Reg_No.Text = "Endow Int"
        '
        '_cmp_lbl_Nomination_Remark
        '
        Me._cmp_lbl_Nomination_Remark.AutoSize = True
        Me._cmp_lbl_Nomination_Remark.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Nomination_Remark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Nomination_Remark.Location = New System.Drawing.Point(8, 107)
        Me._cmp_lbl_Nomination_Remark.Name = "_cmp_lbl_Nomination_Remark"
        Me._cmp_lbl_Nomination_Remark.Size = New System.Drawing.Size(56, 13)
        Me._cmp_lbl_Nomination_Remark.SkipBackColorOverride = False
        Me._cmp_lbl_Nomination_Remark.SkipFontOverride = False
        Me._cmp_lbl_Nomination_Remark.SkipForeColorOverride = False
        Me._cmp_lbl_Nomination_Remark.TabIndex = 82
        Me._cmp_lbl_Nomination_Remark.Text = "Notice Bonus"
        '
        '_cmp_lbl_NB_Reg_No
        '
        Me._cmp_lbl_NB_Reg_No.AutoSize = True
        Me._cmp_lbl_NB_Reg_No.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_NB_Reg_No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_NB_Reg_No.Location = New System.Drawing.Point(7, 191)
        Me._cmp_lbl_NB_Reg_No.Name = "_cmp_lbl_NB_Reg_No"
        Me._cmp_lbl_NB_Reg_No.Size = New System.Drawing.Size(98, 13)
        Me._cmp_lbl_NB_Reg_No.SkipBackColorOverride = False
        Me._cmp_lbl_NB_Reg_No.SkipFontOverride = False
        Me._cmp_lbl_NB_Reg_No.SkipForeColorOverride = False
        Me._cmp_lbl_NB_Reg_No.TabIndex = 70
        Me._cmp_lbl_NB_Reg_No.Text = "Annuity Type"
        '
        '_cmp_lbl_NB_Code
        '
        Me._cmp_lbl_NB_Code.AutoSize = True
        Me._cmp_lbl_NB_Code.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_NB_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_NB_Code.Location = New System.Drawing.Point(7, 236)
        Me._cmp_lbl_NB_Code.Name = "_cmp_lbl_NB_Code"
        Me._cmp_lbl_NB_Code.Size = New System.Drawing.Size(86, 13)
        Me._cmp_lbl_NB_Code.SkipBackColorOverride = False
        Me._cmp_lbl_NB_Code.SkipFontOverride = False
        Me._cmp_lbl_NB_Code.SkipForeColorOverride = False
        Me._cmp_lbl_NB_Code.TabIndex = 69
        Me._cmp_lbl_NB_Code.Text = "Dep"
        '
        '_cmp_lbl_Product_Desc
        '
        Me._cmp_lbl_Product_Desc.AutoSize = True
        Me._cmp_lbl_Product_Desc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Product_Desc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Product_Desc.Location = New System.Drawing.Point(7, 169)
        Me._cmp_lbl_Product_Desc.Name = "_cmp_lbl_Product_Desc"
        Me._cmp_lbl_Product_Desc.Size = New System.Drawing.Size(83, 13)
        Me._cmp_lbl_Product_Desc.SkipBackColorOverride = False
        Me._cmp_lbl_Product_Desc.SkipFontOverride = False
        Me._cmp_lbl_Product_Desc.SkipForeColorOverride = False
        Me._cmp_lbl_Product_Desc.TabIndex = 72
        Me._cmp_lbl_Product_Desc.Text = "Apply Intev"
        '
        '_cmp_lbl_Title
        '
        Me._cmp_lbl_Title.AutoSize = True
        Me._cmp_lbl_Title.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Title.Location = New System.Drawing.Point(7, 213)
        Me._cmp_lbl_Title.Name = "_cmp_lbl_Title"
        Me._cmp_lbl_Title.Size = New System.Drawing.Size(58, 13)
        Me._cmp_lbl_Title.SkipBackColorOverride = False
        Me._cmp_lbl_Title.SkipFontOverride = False
        Me._cmp_lbl_Title.SkipForeColorOverride = False
        Me._cmp_lbl_Title.TabIndex = 77
        Me._cmp_lbl_Title.Text = "Call Risk"
        '
        '_cmp_lbl_NB_Tel_No
        '
        Me._cmp_lbl_NB_Tel_No.AutoSize = True
        Me._cmp_lbl_NB_Tel_No.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_NB_Tel_No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_NB_Tel_No.Location = New System.Drawing.Point(8, 518)
        Me._cmp_lbl_NB_Tel_No.Name = "_cmp_lbl_NB_Tel_No"
        Me._cmp_lbl_NB_Tel_No.Size = New System.Drawing.Size(76, 13)
        Me._cmp_lbl_NB_Tel_No.SkipBackColorOverride = False
        Me._cmp_lbl_NB_Tel_No.SkipFontOverride = False
        Me._cmp_lbl_NB_Tel_No.SkipForeColorOverride = False
        Me._cmp_lbl_NB_Tel_No.TabIndex = 73
        Me._cmp_lbl_NB_Tel_No.Text = "Phone (H)"
        Me._cmp_lbl_NB_Tel_No.Visible = False
        '
        '_cmp_lbl_Alt_Basic_Age_RB
        '
        Me._cmp_lbl_Alt_Basic_Age_RB.AutoSize = True
        Me._cmp_lbl_Alt_Basic_Age_RB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Alt_Basic_Age_RB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Alt_Basic_Age_RB.Location = New System.Drawing.Point(338, 518)
        Me._cmp_lbl_Alt_Basic_Age_RB.Name = "_cmp_lbl_Alt_Basic_Age_RB"
        Me._cmp_lbl_Alt_Basic_Age_RB.Size = New System.Drawing.Size(62, 13)
        Me._cmp_lbl_Alt_Basic_Age_RB.SkipBackColorOverride = False
        Me._cmp_lbl_Alt_Basic_Age_RB.SkipFontOverride = False
        Me._cmp_lbl_Alt_Basic_Age_RB.SkipForeColorOverride = False
        Me._cmp_lbl_Alt_Basic_Age_RB.TabIndex = 76
        Me._cmp_lbl_Alt_Basic_Age_RB.Text = "QUOTE-POL"
        Me._cmp_lbl_Alt_Basic_Age_RB.Visible = False
        '
        '_cmp_lbl_Alt_Loading_RB
        '
        Me._cmp_lbl_Alt_Loading_RB.AutoSize = True
        Me._cmp_lbl_Alt_Loading_RB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Alt_Loading_RB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Alt_Loading_RB.Location = New System.Drawing.Point(338, 497)
        Me._cmp_lbl_Alt_Loading_RB.Name = "_cmp_lbl_Alt_Loading_RB"
        Me._cmp_lbl_Alt_Loading_RB.Size = New System.Drawing.Size(71, 13)
        Me._cmp_lbl_Alt_Loading_RB.SkipBackColorOverride = False
        Me._cmp_lbl_Alt_Loading_RB.SkipFontOverride = False
        Me._cmp_lbl_Alt_Loading_RB.SkipForeColorOverride = False
        Me._cmp_lbl_Alt_Loading_RB.TabIndex = 75
        Me._cmp_lbl_Alt_Loading_RB.Text = "AGENT NAME"
        Me._cmp_lbl_Alt_Loading_RB.Visible = False
        '
        '_cmp_lbl_CXL_Reason
        '
        Me._cmp_lbl_CXL_Reason.AutoSize = True
        Me._cmp_lbl_CXL_Reason.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_CXL_Reason.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_CXL_Reason.Location = New System.Drawing.Point(8, 497)
        Me._cmp_lbl_CXL_Reason.Name = "_cmp_lbl_CXL_Reason"
        Me._cmp_lbl_CXL_Reason.Size = New System.Drawing.Size(73, 13)
        Me._cmp_lbl_CXL_Reason.SkipBackColorOverride = False
        Me._cmp_lbl_CXL_Reason.SkipFontOverride = False
        Me._cmp_lbl_CXL_Reason.SkipForeColorOverride = False
        Me._cmp_lbl_CXL_Reason.TabIndex = 80
        Me._cmp_lbl_CXL_Reason.Text = "Expiry Date"
        Me._cmp_lbl_CXL_Reason.Visible = False
        '
        '_cmp_lbl_NB_Agent_Name
        '
        Me._cmp_lbl_NB_Agent_Name.AutoSize = True
        Me._cmp_lbl_NB_Agent_Name.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_NB_Agent_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_NB_Agent_Name.Location = New System.Drawing.Point(8, 151)
        Me._cmp_lbl_NB_Agent_Name.Name = "_cmp_lbl_NB_Agent_Name"
        Me._cmp_lbl_NB_Agent_Name.Size = New System.Drawing.Size(92, 13)
        Me._cmp_lbl_NB_Agent_Name.SkipBackColorOverride = False
        Me._cmp_lbl_NB_Agent_Name.SkipFontOverride = False
        Me._cmp_lbl_NB_Agent_Name.SkipForeColorOverride = False
        Me._cmp_lbl_NB_Agent_Name.TabIndex = 81
        Me._cmp_lbl_NB_Agent_Name.Text = "Date Sent Back"
        '
        '_cmp_lbl_Cancellation_Reason
        '
        Me._cmp_lbl_Cancellation_Reason.AutoSize = True
        Me._cmp_lbl_Cancellation_Reason.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Cancellation_Reason.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Cancellation_Reason.Location = New System.Drawing.Point(339, 128)
        Me._cmp_lbl_Cancellation_Reason.Name = "_cmp_lbl_Cancellation_Reason"
        Me._cmp_lbl_Cancellation_Reason.Size = New System.Drawing.Size(79, 13)
        Me._cmp_lbl_Cancellation_Reason.SkipBackColorOverride = False
        Me._cmp_lbl_Cancellation_Reason.SkipFontOverride = False
        Me._cmp_lbl_Cancellation_Reason.SkipForeColorOverride = False
        Me._cmp_lbl_Cancellation_Reason.TabIndex = 67
        Me._cmp_lbl_Cancellation_Reason.Text = "Scan Doc No"
        '
        '_cmp_lbl_EDNV_Interest_Paid
        '
        Me._cmp_lbl_EDNV_Interest_Paid.AutoSize = True
        Me._cmp_lbl_EDNV_Interest_Paid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_EDNV_Interest_Paid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_EDNV_Interest_Paid.Location = New System.Drawing.Point(339, 150)
        Me._cmp_lbl_EDNV_Interest_Paid.Name = "_cmp_lbl_EDNV_Interest_Paid"
        Me._cmp_lbl_EDNV_Interest_Paid.Size = New System.Drawing.Size(84, 13)
        Me._cmp_lbl_EDNV_Interest_Paid.SkipBackColorOverride = False
        Me._cmp_lbl_EDNV_Interest_Paid.SkipFontOverride = False
        Me._cmp_lbl_EDNV_Interest_Paid.SkipForeColorOverride = False
        Me._cmp_lbl_EDNV_Interest_Paid.TabIndex = 64
        Me._cmp_lbl_EDNV_Interest_Paid.Text = "Suppress Statement"
        '
        '_cmp_lbl_QTRLY_INT
        '
        Me._cmp_lbl_QTRLY_INT.AutoSize = True
        Me._cmp_lbl_QTRLY_INT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_QTRLY_INT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_QTRLY_INT.Location = New System.Drawing.Point(337, 84)
        Me._cmp_lbl_QTRLY_INT.Name = "_cmp_lbl_QTRLY_INT"
        Me._cmp_lbl_QTRLY_INT.Size = New System.Drawing.Size(73, 13)
        Me._cmp_lbl_QTRLY_INT.SkipBackColorOverride = False
        Me._cmp_lbl_QTRLY_INT.SkipFontOverride = False
        Me._cmp_lbl_QTRLY_INT.SkipForeColorOverride = False
        Me._cmp_lbl_QTRLY_INT.TabIndex = 68
        Me._cmp_lbl_QTRLY_INT.Text = "Notepad"
        '
        '_cmp_lbl_EDNV_Benefit_Paid
        '
        Me._cmp_lbl_EDNV_Benefit_Paid.AutoSize = True
        Me._cmp_lbl_EDNV_Benefit_Paid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_EDNV_Benefit_Paid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_EDNV_Benefit_Paid.Location = New System.Drawing.Point(339, 172)
        Me._cmp_lbl_EDNV_Benefit_Paid.Name = "_cmp_lbl_EDNV_Benefit_Paid"
        Me._cmp_lbl_EDNV_Benefit_Paid.Size = New System.Drawing.Size(98, 13)
        Me._cmp_lbl_EDNV_Benefit_Paid.SkipBackColorOverride = False
        Me._cmp_lbl_EDNV_Benefit_Paid.SkipFontOverride = False
        Me._cmp_lbl_EDNV_Benefit_Paid.SkipForeColorOverride = False
        Me._cmp_lbl_EDNV_Benefit_Paid.TabIndex = 65
        Me._cmp_lbl_EDNV_Benefit_Paid.Text = "Suppress Addr Change"
        '
        '_cmp_lbl_QTRLY_Benefit_Paid
        '
        Me._cmp_lbl_QTRLY_Benefit_Paid.AutoSize = True
        Me._cmp_lbl_QTRLY_Benefit_Paid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_QTRLY_Benefit_Paid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_QTRLY_Benefit_Paid.Location = New System.Drawing.Point(337, 63)
        Me._cmp_lbl_QTRLY_Benefit_Paid.Name = "_cmp_lbl_QTRLY_Benefit_Paid"
        Me._cmp_lbl_QTRLY_Benefit_Paid.Size = New System.Drawing.Size(83, 13)
        Me._cmp_lbl_QTRLY_Benefit_Paid.SkipBackColorOverride = False
        Me._cmp_lbl_QTRLY_Benefit_Paid.SkipFontOverride = False
        Me._cmp_lbl_QTRLY_Benefit_Paid.SkipForeColorOverride = False
        Me._cmp_lbl_QTRLY_Benefit_Paid.TabIndex = 66
        Me._cmp_lbl_QTRLY_Benefit_Paid.Text = "Sales Consult"
        '
        '_cmp_lbl_Alt_Basic_Prem_RB
        '
        Me._cmp_lbl_Alt_Basic_Prem_RB.AutoSize = True
        Me._cmp_lbl_Alt_Basic_Prem_RB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Alt_Basic_Prem_RB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Alt_Basic_Prem_RB.Location = New System.Drawing.Point(8, 63)
        Me._cmp_lbl_Alt_Basic_Prem_RB.Name = "_cmp_lbl_Alt_Basic_Prem_RB"
        Me._cmp_lbl_Alt_Basic_Prem_RB.Size = New System.Drawing.Size(36, 13)
        Me._cmp_lbl_Alt_Basic_Prem_RB.SkipBackColorOverride = False
        Me._cmp_lbl_Alt_Basic_Prem_RB.SkipFontOverride = False
        Me._cmp_lbl_Alt_Basic_Prem_RB.SkipForeColorOverride = False
        Me._cmp_lbl_Alt_Basic_Prem_RB.TabIndex = 78
        Me._cmp_lbl_Alt_Basic_Prem_RB.Text = "S/O"
        '
        '_cmp_lbl_Alt_Basic_Term_RB
        '
        Me._cmp_lbl_Alt_Basic_Term_RB.AutoSize = True
        Me._cmp_lbl_Alt_Basic_Term_RB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Alt_Basic_Term_RB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Alt_Basic_Term_RB.Location = New System.Drawing.Point(8, 41)
        Me._cmp_lbl_Alt_Basic_Term_RB.Name = "_cmp_lbl_Alt_Basic_Term_RB"
        Me._cmp_lbl_Alt_Basic_Term_RB.Size = New System.Drawing.Size(41, 13)
        Me._cmp_lbl_Alt_Basic_Term_RB.SkipBackColorOverride = False
        Me._cmp_lbl_Alt_Basic_Term_RB.SkipFontOverride = False
        Me._cmp_lbl_Alt_Basic_Term_RB.SkipForeColorOverride = False
        Me._cmp_lbl_Alt_Basic_Term_RB.TabIndex = 79
        Me._cmp_lbl_Alt_Basic_Term_RB.Text = "H/O"
        '
        '_cmp_lbl_Surrender
        '
        Me._cmp_lbl_Surrender.AutoSize = True
        Me._cmp_lbl_Surrender.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Surrender.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Surrender.Location = New System.Drawing.Point(337, 44)
        Me._cmp_lbl_Surrender.Name = "_cmp_lbl_Surrender"
        Me._cmp_lbl_Surrender.Size = New System.Drawing.Size(38, 13)
        Me._cmp_lbl_Surrender.SkipBackColorOverride = False
        Me._cmp_lbl_Surrender.SkipFontOverride = False
        Me._cmp_lbl_Surrender.SkipForeColorOverride = False
        Me._cmp_lbl_Surrender.TabIndex = 71
        Me._cmp_lbl_Surrender.Text = "NB Case"
        '
        '_cmp_lbl_Incoming_Letter
        '
        Me._cmp_lbl_Incoming_Letter.AutoSize = True
        Me._cmp_lbl_Incoming_Letter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Incoming_Letter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Incoming_Letter.Location = New System.Drawing.Point(340, 588)
        Me._cmp_lbl_Incoming_Letter.Name = "_cmp_lbl_Incoming_Letter"
        Me._cmp_lbl_Incoming_Letter.Size = New System.Drawing.Size(46, 13)
        Me._cmp_lbl_Incoming_Letter.SkipBackColorOverride = False
        Me._cmp_lbl_Incoming_Letter.SkipFontOverride = False
        Me._cmp_lbl_Incoming_Letter.SkipForeColorOverride = False
        Me._cmp_lbl_Incoming_Letter.TabIndex = 101
        Me._cmp_lbl_Incoming_Letter.Text = "QUOTE - DG"
        Me._cmp_lbl_Incoming_Letter.Visible = False
        '
        '_cmp_btn_Dual_Life
        '
        Me._cmp_btn_Dual_Life.ChangeBackGroundImageAtRunTime = False
        Me._cmp_btn_Dual_Life.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._cmp_btn_Dual_Life.ForeColor = System.Drawing.Color.White
        Me._cmp_btn_Dual_Life.Location = New System.Drawing.Point(472, 624)
        Me._cmp_btn_Dual_Life.Name = "_cmp_btn_Dual_Life"
        Me._cmp_btn_Dual_Life.OverrideForeColor = False
        Me._cmp_btn_Dual_Life.Size = New System.Drawing.Size(120, 21)
        Me._cmp_btn_Dual_Life.TabIndex = 104
        Me._cmp_btn_Dual_Life.Visible = False
        '
        '_cmp_chk_Life_2_Name
        '
        Me._cmp_chk_Life_2_Name.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Life_2_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Life_2_Name.Location = New System.Drawing.Point(338, 255)
        Me._cmp_chk_Life_2_Name.Name = "_cmp_chk_Life_2_Name"
        Me._cmp_chk_Life_2_Name.Size = New System.Drawing.Size(133, 17)
        Me._cmp_chk_Life_2_Name.SkipBackColorOverride = False
        Me._cmp_chk_Life_2_Name.SkipFontOverride = False
        Me._cmp_chk_Life_2_Name.SkipForeColorOverride = False
        Me._cmp_chk_Life_2_Name.TabIndex = 134
        Me._cmp_chk_Life_2_Name.Text = "Life 2 Name"
        Me._cmp_chk_Life_2_Name.UseVisualStyleBackColor = False
        '
        '_cmp_chk_Life_2_NRIC
        '
        Me._cmp_chk_Life_2_NRIC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Life_2_NRIC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Life_2_NRIC.Location = New System.Drawing.Point(480, 255)
        Me._cmp_chk_Life_2_NRIC.Name = "_cmp_chk_Life_2_NRIC"
        Me._cmp_chk_Life_2_NRIC.Size = New System.Drawing.Size(128, 17)
        Me._cmp_chk_Life_2_NRIC.SkipBackColorOverride = False
        Me._cmp_chk_Life_2_NRIC.SkipFontOverride = False
        Me._cmp_chk_Life_2_NRIC.SkipForeColorOverride = False
        Me._cmp_chk_Life_2_NRIC.TabIndex = 133
        Me._cmp_chk_Life_2_NRIC.Text = "Life 2 NRIC"
        Me._cmp_chk_Life_2_NRIC.UseVisualStyleBackColor = False
        '
        '_cmp_txt_Chk_SI_Ins_Code
        '
        Me._cmp_txt_Chk_SI_Ins_Code.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_SI_Ins_Code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_SI_Ins_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_SI_Ins_Code.Location = New System.Drawing.Point(458, 37)
        Me._cmp_txt_Chk_SI_Ins_Code.Name = "_cmp_txt_Chk_SI_Ins_Code"
        Me._cmp_txt_Chk_SI_Ins_Code.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_SI_Ins_Code.TabIndex = 74
        '
        '_cmp_txt_Chk_Pen_Age
        '
        Me._cmp_txt_Chk_Pen_Age.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Pen_Age.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Pen_Age.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Pen_Age.Location = New System.Drawing.Point(458, 169)
        Me._cmp_txt_Chk_Pen_Age.Name = "_cmp_txt_Chk_Pen_Age"
        Me._cmp_txt_Chk_Pen_Age.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_Pen_Age.TabIndex = 103
        '
        '_cmp_txt_Chk_NB_Plan_Code
        '
        Me._cmp_txt_Chk_NB_Plan_Code.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_NB_Plan_Code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_NB_Plan_Code.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me._cmp_txt_Chk_NB_Plan_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_NB_Plan_Code.Location = New System.Drawing.Point(127, 59)
        Me._cmp_txt_Chk_NB_Plan_Code.Name = "_cmp_txt_Chk_NB_Plan_Code"
        Me._cmp_txt_Chk_NB_Plan_Code.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_NB_Plan_Code.TabIndex = 105
        '
        '_cmp_txt_Chk_Rate_Table
        '
        Me._cmp_txt_Chk_Rate_Table.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Rate_Table.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Rate_Table.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Rate_Table.Location = New System.Drawing.Point(458, 147)
        Me._cmp_txt_Chk_Rate_Table.Name = "_cmp_txt_Chk_Rate_Table"
        Me._cmp_txt_Chk_Rate_Table.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_Rate_Table.TabIndex = 107
        '
        '_cmp_txt_Chk_Plan_Type
        '
        Me._cmp_txt_Chk_Plan_Type.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Plan_Type.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Plan_Type.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Plan_Type.Location = New System.Drawing.Point(438, 588)
        Me._cmp_txt_Chk_Plan_Type.Name = "_cmp_txt_Chk_Plan_Type"
        Me._cmp_txt_Chk_Plan_Type.Size = New System.Drawing.Size(94, 20)
        Me._cmp_txt_Chk_Plan_Type.TabIndex = 131
        Me._cmp_txt_Chk_Plan_Type.Visible = False
        '
        '_cmp_txt_Chk_Ins_Code
        '
        Me._cmp_txt_Chk_Ins_Code.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Ins_Code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Ins_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Ins_Code.Location = New System.Drawing.Point(494, 518)
        Me._cmp_txt_Chk_Ins_Code.Name = "_cmp_txt_Chk_Ins_Code"
        Me._cmp_txt_Chk_Ins_Code.Size = New System.Drawing.Size(114, 20)
        Me._cmp_txt_Chk_Ins_Code.TabIndex = 112
        Me._cmp_txt_Chk_Ins_Code.Visible = False
        '
        '_cmp_txt_Chk_Loading_Type
        '
        Me._cmp_txt_Chk_Loading_Type.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Loading_Type.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Loading_Type.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Loading_Type.Location = New System.Drawing.Point(494, 495)
        Me._cmp_txt_Chk_Loading_Type.Name = "_cmp_txt_Chk_Loading_Type"
        Me._cmp_txt_Chk_Loading_Type.Size = New System.Drawing.Size(114, 20)
        Me._cmp_txt_Chk_Loading_Type.TabIndex = 111
        Me._cmp_txt_Chk_Loading_Type.Visible = False
        '
        '_cmp_txt_Chk_NB_Reg_No
        '
        Me._cmp_txt_Chk_NB_Reg_No.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_NB_Reg_No.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_NB_Reg_No.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me._cmp_txt_Chk_NB_Reg_No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_NB_Reg_No.Location = New System.Drawing.Point(127, 37)
        Me._cmp_txt_Chk_NB_Reg_No.Name = "_cmp_txt_Chk_NB_Reg_No"
        Me._cmp_txt_Chk_NB_Reg_No.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_NB_Reg_No.TabIndex = 102
        '
        '_cmp_txt_Chk_NB_Code
        '
        Me._cmp_txt_Chk_NB_Code.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_NB_Code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_NB_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_NB_Code.Location = New System.Drawing.Point(152, 495)
        Me._cmp_txt_Chk_NB_Code.Name = "_cmp_txt_Chk_NB_Code"
        Me._cmp_txt_Chk_NB_Code.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Chk_NB_Code.TabIndex = 110
        Me._cmp_txt_Chk_NB_Code.Visible = False
        '
        '_cmp_txt_Chk_Product_Desc
        '
        Me._cmp_txt_Chk_Product_Desc.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Product_Desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Product_Desc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Product_Desc.Location = New System.Drawing.Point(127, 147)
        Me._cmp_txt_Chk_Product_Desc.Name = "_cmp_txt_Chk_Product_Desc"
        Me._cmp_txt_Chk_Product_Desc.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_Product_Desc.TabIndex = 109
        '
        '_cmp_txt_Chk_Title
        '
        Me._cmp_txt_Chk_Title.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Title.Location = New System.Drawing.Point(127, 125)
        Me._cmp_txt_Chk_Title.Name = "_cmp_txt_Chk_Title"
        Me._cmp_txt_Chk_Title.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_Title.TabIndex = 119
        '
        '_cmp_txt_Chk_Branch_Code
        '
        Me._cmp_txt_Chk_Branch_Code.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Branch_Code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Branch_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Branch_Code.Location = New System.Drawing.Point(152, 518)
        Me._cmp_txt_Chk_Branch_Code.Name = "_cmp_txt_Chk_Branch_Code"
        Me._cmp_txt_Chk_Branch_Code.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Chk_Branch_Code.TabIndex = 113
        Me._cmp_txt_Chk_Branch_Code.Visible = False
        '
        '_cmp_txt_Chk_Supp_Health
        '
        Me._cmp_txt_Chk_Supp_Health.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Supp_Health.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Supp_Health.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Supp_Health.Location = New System.Drawing.Point(458, 125)
        Me._cmp_txt_Chk_Supp_Health.Name = "_cmp_txt_Chk_Supp_Health"
        Me._cmp_txt_Chk_Supp_Health.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_Supp_Health.TabIndex = 108
        '
        '_cmp_txt_Chk_Suspense
        '
        Me._cmp_txt_Chk_Suspense.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Suspense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Suspense.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Suspense.Location = New System.Drawing.Point(458, 81)
        Me._cmp_txt_Chk_Suspense.Name = "_cmp_txt_Chk_Suspense"
        Me._cmp_txt_Chk_Suspense.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_Suspense.TabIndex = 106
        '
        '_cmp_txt_Chk_Awaiting_DOC
        '
        Me._cmp_txt_Chk_Awaiting_DOC.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Awaiting_DOC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Awaiting_DOC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Awaiting_DOC.Location = New System.Drawing.Point(127, 11)
        Me._cmp_txt_Chk_Awaiting_DOC.Name = "_cmp_txt_Chk_Awaiting_DOC"
        Me._cmp_txt_Chk_Awaiting_DOC.Size = New System.Drawing.Size(329, 20)
        Me._cmp_txt_Chk_Awaiting_DOC.TabIndex = 120
        '
        '_cmp_txt_Chk_Remarks
        '
        Me._cmp_txt_Chk_Remarks.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Remarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Remarks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Remarks.Location = New System.Drawing.Point(127, 103)
        Me._cmp_txt_Chk_Remarks.Name = "_cmp_txt_Chk_Remarks"
        Me._cmp_txt_Chk_Remarks.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_Remarks.TabIndex = 118
        '
        '_cmp_txt_Chk_Last_Name
        '
        Me._cmp_txt_Chk_Last_Name.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_Last_Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_Last_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_Last_Name.Location = New System.Drawing.Point(127, 235)
        Me._cmp_txt_Chk_Last_Name.Name = "_cmp_txt_Chk_Last_Name"
        Me._cmp_txt_Chk_Last_Name.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_Last_Name.TabIndex = 116
        '
        '_cmp_txt_Chk_First_Name
        '
        Me._cmp_txt_Chk_First_Name.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_First_Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_First_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_First_Name.Location = New System.Drawing.Point(127, 213)
        Me._cmp_txt_Chk_First_Name.Name = "_cmp_txt_Chk_First_Name"
        Me._cmp_txt_Chk_First_Name.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_First_Name.TabIndex = 114
        '
        '_cmp_txt_Chk_CXL_Reason
        '
        Me._cmp_txt_Chk_CXL_Reason.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Chk_CXL_Reason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Chk_CXL_Reason.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Chk_CXL_Reason.Location = New System.Drawing.Point(458, 191)
        Me._cmp_txt_Chk_CXL_Reason.Name = "_cmp_txt_Chk_CXL_Reason"
        Me._cmp_txt_Chk_CXL_Reason.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Chk_CXL_Reason.TabIndex = 128
        '
        '_cmp_lbl_Supp_Health
        '
        Me._cmp_lbl_Supp_Health.AutoSize = True
        Me._cmp_lbl_Supp_Health.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Supp_Health.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Supp_Health.Location = New System.Drawing.Point(7, 330)
        Me._cmp_lbl_Supp_Health.Name = "_cmp_lbl_Supp_Health"
        Me._cmp_lbl_Supp_Health.Size = New System.Drawing.Size(90, 13)
        Me._cmp_lbl_Supp_Health.SkipBackColorOverride = False
        Me._cmp_lbl_Supp_Health.SkipFontOverride = False
        Me._cmp_lbl_Supp_Health.SkipForeColorOverride = False
        Me._cmp_lbl_Supp_Health.TabIndex = 84
        Me._cmp_lbl_Supp_Health.Text = "Supp Health"
        '
        '_cmp_txt_Nomination_Remark
        '
        Me._cmp_txt_Nomination_Remark.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Nomination_Remark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Nomination_Remark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Nomination_Remark.Location = New System.Drawing.Point(127, 329)
        Me._cmp_txt_Nomination_Remark.Name = "_cmp_txt_Nomination_Remark"
        Me._cmp_txt_Nomination_Remark.Size = New System.Drawing.Size(481, 20)
        Me._cmp_txt_Nomination_Remark.TabIndex = 132
        '
        '_cmp_txt_Trust_Remark
        '
        Me._cmp_txt_Trust_Remark.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Trust_Remark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Trust_Remark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Trust_Remark.Location = New System.Drawing.Point(127, 349)
        Me._cmp_txt_Trust_Remark.Name = "_cmp_txt_Trust_Remark"
        Me._cmp_txt_Trust_Remark.Size = New System.Drawing.Size(481, 20)
        Me._cmp_txt_Trust_Remark.TabIndex = 132
        '
        '_cmp_txt_Total_Premium
        '
        Me._cmp_txt_Total_Premium.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Total_Premium.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Total_Premium.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Total_Premium.Location = New System.Drawing.Point(152, 579)
        Me._cmp_txt_Total_Premium.Name = "_cmp_txt_Total_Premium"
        Me._cmp_txt_Total_Premium.Size = New System.Drawing.Size(76, 20)
        Me._cmp_txt_Total_Premium.TabIndex = 139
        Me._cmp_txt_Total_Premium.Visible = False
        '
        '_cmp_txt_Insured_Amount
        '
        Me._cmp_txt_Insured_Amount.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Insured_Amount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Insured_Amount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Insured_Amount.Location = New System.Drawing.Point(320, 624)
        Me._cmp_txt_Insured_Amount.Name = "_cmp_txt_Insured_Amount"
        Me._cmp_txt_Insured_Amount.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Insured_Amount.TabIndex = 135
        Me._cmp_txt_Insured_Amount.Visible = False
        '
        '_cmp_txt_NB_DOC_Name
        '
        Me._cmp_txt_NB_DOC_Name.BackColor = System.Drawing.Color.White
        Me._cmp_txt_NB_DOC_Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_NB_DOC_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_NB_DOC_Name.Location = New System.Drawing.Point(127, 81)
        Me._cmp_txt_NB_DOC_Name.Name = "_cmp_txt_NB_DOC_Name"
        Me._cmp_txt_NB_DOC_Name.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_NB_DOC_Name.TabIndex = 141
        '
        '_cmp_txt_Server_Name
        '
        Me._cmp_txt_Server_Name.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Server_Name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Server_Name.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Server_Name.Location = New System.Drawing.Point(152, 602)
        Me._cmp_txt_Server_Name.Name = "_cmp_txt_Server_Name"
        Me._cmp_txt_Server_Name.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Server_Name.TabIndex = 136
        Me._cmp_txt_Server_Name.Visible = False
        '
        '_cmp_chk_Illness_History
        '
        Me._cmp_chk_Illness_History.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Illness_History.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Illness_History.Location = New System.Drawing.Point(338, 552)
        Me._cmp_chk_Illness_History.Name = "_cmp_chk_Illness_History"
        Me._cmp_chk_Illness_History.Size = New System.Drawing.Size(134, 20)
        Me._cmp_chk_Illness_History.SkipBackColorOverride = False
        Me._cmp_chk_Illness_History.SkipFontOverride = False
        Me._cmp_chk_Illness_History.SkipForeColorOverride = False
        Me._cmp_chk_Illness_History.TabIndex = 137
        Me._cmp_chk_Illness_History.Text = "Financially Active"
        Me._cmp_chk_Illness_History.UseVisualStyleBackColor = False
        Me._cmp_chk_Illness_History.Visible = False
        '
        '_cmp_chk_NB_Occp_Remark
        '
        Me._cmp_chk_NB_Occp_Remark.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_NB_Occp_Remark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_NB_Occp_Remark.Location = New System.Drawing.Point(338, 217)
        Me._cmp_chk_NB_Occp_Remark.Name = "_cmp_chk_NB_Occp_Remark"
        Me._cmp_chk_NB_Occp_Remark.Size = New System.Drawing.Size(134, 16)
        Me._cmp_chk_NB_Occp_Remark.SkipBackColorOverride = False
        Me._cmp_chk_NB_Occp_Remark.SkipFontOverride = False
        Me._cmp_chk_NB_Occp_Remark.SkipForeColorOverride = False
        Me._cmp_chk_NB_Occp_Remark.TabIndex = 142
        Me._cmp_chk_NB_Occp_Remark.Text = "Reissue Cont Flag"
        Me._cmp_chk_NB_Occp_Remark.UseVisualStyleBackColor = False
        '
        '_cmp_chk_NB_Outstation_Processing
        '
        Me._cmp_chk_NB_Outstation_Processing.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_NB_Outstation_Processing.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_NB_Outstation_Processing.Location = New System.Drawing.Point(338, 236)
        Me._cmp_chk_NB_Outstation_Processing.Name = "_cmp_chk_NB_Outstation_Processing"
        Me._cmp_chk_NB_Outstation_Processing.Size = New System.Drawing.Size(134, 17)
        Me._cmp_chk_NB_Outstation_Processing.SkipBackColorOverride = False
        Me._cmp_chk_NB_Outstation_Processing.SkipFontOverride = False
        Me._cmp_chk_NB_Outstation_Processing.SkipForeColorOverride = False
        Me._cmp_chk_NB_Outstation_Processing.TabIndex = 143
        Me._cmp_chk_NB_Outstation_Processing.Text = "One Page Request"
        Me._cmp_chk_NB_Outstation_Processing.UseVisualStyleBackColor = False
        '
        '_cmp_chk_Enquiry
        '
        Me._cmp_chk_Enquiry.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Enquiry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Enquiry.Location = New System.Drawing.Point(480, 235)
        Me._cmp_chk_Enquiry.Name = "_cmp_chk_Enquiry"
        Me._cmp_chk_Enquiry.Size = New System.Drawing.Size(128, 17)
        Me._cmp_chk_Enquiry.SkipBackColorOverride = False
        Me._cmp_chk_Enquiry.SkipFontOverride = False
        Me._cmp_chk_Enquiry.SkipForeColorOverride = False
        Me._cmp_chk_Enquiry.TabIndex = 144
        Me._cmp_chk_Enquiry.Text = "NB PREM CREDIT"
        Me._cmp_chk_Enquiry.UseVisualStyleBackColor = False
        '
        '_cmp_chk_Likely
        '
        Me._cmp_chk_Likely.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Likely.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Likely.Location = New System.Drawing.Point(480, 217)
        Me._cmp_chk_Likely.Name = "_cmp_chk_Likely"
        Me._cmp_chk_Likely.Size = New System.Drawing.Size(128, 17)
        Me._cmp_chk_Likely.SkipBackColorOverride = False
        Me._cmp_chk_Likely.SkipFontOverride = False
        Me._cmp_chk_Likely.SkipForeColorOverride = False
        Me._cmp_chk_Likely.TabIndex = 145
        Me._cmp_chk_Likely.Text = "NB BONUS"
        Me._cmp_chk_Likely.UseVisualStyleBackColor = False
        '
        '_cmp_chk_Overridding
        '
        Me._cmp_chk_Overridding.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Overridding.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Overridding.Location = New System.Drawing.Point(475, 7)
        Me._cmp_chk_Overridding.Name = "_cmp_chk_Overridding"
        Me._cmp_chk_Overridding.Size = New System.Drawing.Size(133, 17)
        Me._cmp_chk_Overridding.SkipBackColorOverride = False
        Me._cmp_chk_Overridding.SkipFontOverride = False
        Me._cmp_chk_Overridding.SkipForeColorOverride = False
        Me._cmp_chk_Overridding.TabIndex = 146
        Me._cmp_chk_Overridding.Text = "Overally Satisfied"
        Me._cmp_chk_Overridding.UseVisualStyleBackColor = False
        '
        '_cmp_chk_Property_Address
        '
        Me._cmp_chk_Property_Address.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Property_Address.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Property_Address.Location = New System.Drawing.Point(480, 371)
        Me._cmp_chk_Property_Address.Name = "_cmp_chk_Property_Address"
        Me._cmp_chk_Property_Address.Size = New System.Drawing.Size(128, 17)
        Me._cmp_chk_Property_Address.SkipBackColorOverride = False
        Me._cmp_chk_Property_Address.SkipFontOverride = False
        Me._cmp_chk_Property_Address.SkipForeColorOverride = False
        Me._cmp_chk_Property_Address.TabIndex = 147
        Me._cmp_chk_Property_Address.Text = "SOLD BY IFA"
        Me._cmp_chk_Property_Address.UseVisualStyleBackColor = False
        '
        '_cmp_chk_Nomination
        '
        Me._cmp_chk_Nomination.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Nomination.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Nomination.Location = New System.Drawing.Point(480, 387)
        Me._cmp_chk_Nomination.Name = "_cmp_chk_Nomination"
        Me._cmp_chk_Nomination.Size = New System.Drawing.Size(128, 17)
        Me._cmp_chk_Nomination.SkipBackColorOverride = False
        Me._cmp_chk_Nomination.SkipFontOverride = False
        Me._cmp_chk_Nomination.SkipForeColorOverride = False
        Me._cmp_chk_Nomination.TabIndex = 148
        Me._cmp_chk_Nomination.Text = "NB FEES CREDIT"
        Me._cmp_chk_Nomination.UseVisualStyleBackColor = False
        '
        '_cmp_chk_Third_Party_Check
        '
        Me._cmp_chk_Third_Party_Check.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Third_Party_Check.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Third_Party_Check.Location = New System.Drawing.Point(338, 404)
        Me._cmp_chk_Third_Party_Check.Name = "_cmp_chk_Third_Party_Check"
        Me._cmp_chk_Third_Party_Check.Size = New System.Drawing.Size(134, 16)
        Me._cmp_chk_Third_Party_Check.SkipBackColorOverride = False
        Me._cmp_chk_Third_Party_Check.SkipFontOverride = False
        Me._cmp_chk_Third_Party_Check.SkipForeColorOverride = False
        Me._cmp_chk_Third_Party_Check.TabIndex = 149
        Me._cmp_chk_Third_Party_Check.Text = "Sold by Telecaller"
        Me._cmp_chk_Third_Party_Check.UseVisualStyleBackColor = False
        '
        '_cmp_chk_Trust
        '
        Me._cmp_chk_Trust.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Trust.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Trust.Location = New System.Drawing.Point(480, 404)
        Me._cmp_chk_Trust.Name = "_cmp_chk_Trust"
        Me._cmp_chk_Trust.Size = New System.Drawing.Size(128, 16)
        Me._cmp_chk_Trust.SkipBackColorOverride = False
        Me._cmp_chk_Trust.SkipFontOverride = False
        Me._cmp_chk_Trust.SkipForeColorOverride = False
        Me._cmp_chk_Trust.TabIndex = 150
        Me._cmp_chk_Trust.Text = "NB Decision Date"
        Me._cmp_chk_Trust.UseVisualStyleBackColor = False
        '
        '_cmp_chk_Payor
        '
        Me._cmp_chk_Payor.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Payor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Payor.Location = New System.Drawing.Point(338, 371)
        Me._cmp_chk_Payor.Name = "_cmp_chk_Payor"
        Me._cmp_chk_Payor.Size = New System.Drawing.Size(134, 16)
        Me._cmp_chk_Payor.SkipBackColorOverride = False
        Me._cmp_chk_Payor.SkipFontOverride = False
        Me._cmp_chk_Payor.SkipForeColorOverride = False
        Me._cmp_chk_Payor.TabIndex = 151
        Me._cmp_chk_Payor.Text = "Declined"
        Me._cmp_chk_Payor.UseVisualStyleBackColor = False
        '
        '_cmp_chk_Trust_Successor
        '
        Me._cmp_chk_Trust_Successor.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Trust_Successor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Trust_Successor.Location = New System.Drawing.Point(338, 387)
        Me._cmp_chk_Trust_Successor.Name = "_cmp_chk_Trust_Successor"
        Me._cmp_chk_Trust_Successor.Size = New System.Drawing.Size(134, 17)
        Me._cmp_chk_Trust_Successor.SkipBackColorOverride = False
        Me._cmp_chk_Trust_Successor.SkipFontOverride = False
        Me._cmp_chk_Trust_Successor.SkipForeColorOverride = False
        Me._cmp_chk_Trust_Successor.TabIndex = 152
        Me._cmp_chk_Trust_Successor.Text = "Offload"
        Me._cmp_chk_Trust_Successor.UseVisualStyleBackColor = False
        '
        '_cmp_chk_Nomination_Mailing_Address
        '
        Me._cmp_chk_Nomination_Mailing_Address.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._cmp_chk_Nomination_Mailing_Address.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_chk_Nomination_Mailing_Address.Location = New System.Drawing.Point(10, 555)
        Me._cmp_chk_Nomination_Mailing_Address.Name = "_cmp_chk_Nomination_Mailing_Address"
        Me._cmp_chk_Nomination_Mailing_Address.Size = New System.Drawing.Size(131, 17)
        Me._cmp_chk_Nomination_Mailing_Address.SkipBackColorOverride = False
        Me._cmp_chk_Nomination_Mailing_Address.SkipFontOverride = False
        Me._cmp_chk_Nomination_Mailing_Address.SkipForeColorOverride = False
        Me._cmp_chk_Nomination_Mailing_Address.TabIndex = 153
        Me._cmp_chk_Nomination_Mailing_Address.Text = "Nomination Add Change"
        Me._cmp_chk_Nomination_Mailing_Address.UseVisualStyleBackColor = False
        Me._cmp_chk_Nomination_Mailing_Address.Visible = False
        '
        '_cmp_txt_Title
        '
        Me._cmp_txt_Title.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Title.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Title.Location = New System.Drawing.Point(120, 644)
        Me._cmp_txt_Title.Name = "_cmp_txt_Title"
        Me._cmp_txt_Title.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Title.TabIndex = 154
        Me._cmp_txt_Title.Visible = False
        '
        '_cmp_txt_Ind
        '
        Me._cmp_txt_Ind.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Ind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Ind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Ind.Location = New System.Drawing.Point(127, 169)
        Me._cmp_txt_Ind.Name = "_cmp_txt_Ind"
        Me._cmp_txt_Ind.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Ind.TabIndex = 156
        '
        '_cmp_txt_Ind_Pass_No
        '
        Me._cmp_txt_Ind_Pass_No.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Ind_Pass_No.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Ind_Pass_No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Ind_Pass_No.Location = New System.Drawing.Point(127, 191)
        Me._cmp_txt_Ind_Pass_No.Name = "_cmp_txt_Ind_Pass_No"
        Me._cmp_txt_Ind_Pass_No.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Ind_Pass_No.TabIndex = 157
        '
        '_cmp_txt_Home_Tel_No
        '
        Me._cmp_txt_Home_Tel_No.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Home_Tel_No.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Home_Tel_No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Home_Tel_No.Location = New System.Drawing.Point(127, 257)
        Me._cmp_txt_Home_Tel_No.Name = "_cmp_txt_Home_Tel_No"
        Me._cmp_txt_Home_Tel_No.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Home_Tel_No.TabIndex = 158
        '
        '_cmp_txt_SI_Amt_EDNV_Interest_Paid
        '
        Me._cmp_txt_SI_Amt_EDNV_Interest_Paid.BackColor = System.Drawing.Color.White
        Me._cmp_txt_SI_Amt_EDNV_Interest_Paid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_SI_Amt_EDNV_Interest_Paid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_SI_Amt_EDNV_Interest_Paid.Location = New System.Drawing.Point(152, 428)
        Me._cmp_txt_SI_Amt_EDNV_Interest_Paid.Name = "_cmp_txt_SI_Amt_EDNV_Interest_Paid"
        Me._cmp_txt_SI_Amt_EDNV_Interest_Paid.Size = New System.Drawing.Size(114, 20)
        Me._cmp_txt_SI_Amt_EDNV_Interest_Paid.TabIndex = 160
        '
        '_cmp_txt_Rider_Tearm
        '
        Me._cmp_txt_Rider_Tearm.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Rider_Tearm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Rider_Tearm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Rider_Tearm.Location = New System.Drawing.Point(152, 473)
        Me._cmp_txt_Rider_Tearm.Name = "_cmp_txt_Rider_Tearm"
        Me._cmp_txt_Rider_Tearm.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Rider_Tearm.TabIndex = 161
        '
        '_cmp_txt_Rider_Code
        '
        Me._cmp_txt_Rider_Code.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Rider_Code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Rider_Code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Rider_Code.Location = New System.Drawing.Point(152, 450)
        Me._cmp_txt_Rider_Code.Name = "_cmp_txt_Rider_Code"
        Me._cmp_txt_Rider_Code.Size = New System.Drawing.Size(125, 20)
        Me._cmp_txt_Rider_Code.TabIndex = 162
        '
        '_cmp_txt_Basic_Debit_Calc
        '
        Me._cmp_txt_Basic_Debit_Calc.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Basic_Debit_Calc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Basic_Debit_Calc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Basic_Debit_Calc.Location = New System.Drawing.Point(494, 450)
        Me._cmp_txt_Basic_Debit_Calc.Name = "_cmp_txt_Basic_Debit_Calc"
        Me._cmp_txt_Basic_Debit_Calc.Size = New System.Drawing.Size(114, 20)
        Me._cmp_txt_Basic_Debit_Calc.TabIndex = 163
        '
        '_cmp_txt_CXL_DT
        '
        Me._cmp_txt_CXL_DT.BackColor = System.Drawing.Color.White
        Me._cmp_txt_CXL_DT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_CXL_DT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_CXL_DT.Location = New System.Drawing.Point(494, 473)
        Me._cmp_txt_CXL_DT.Name = "_cmp_txt_CXL_DT"
        Me._cmp_txt_CXL_DT.Size = New System.Drawing.Size(114, 20)
        Me._cmp_txt_CXL_DT.TabIndex = 164
        '
        '_cmp_txt_Loadings_Comments
        '
        Me._cmp_txt_Loadings_Comments.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Loadings_Comments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Loadings_Comments.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Loadings_Comments.Location = New System.Drawing.Point(494, 428)
        Me._cmp_txt_Loadings_Comments.Name = "_cmp_txt_Loadings_Comments"
        Me._cmp_txt_Loadings_Comments.Size = New System.Drawing.Size(114, 20)
        Me._cmp_txt_Loadings_Comments.TabIndex = 165
        '
        '_cmp_txt_Office_Tel_No
        '
        Me._cmp_txt_Office_Tel_No.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Office_Tel_No.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Office_Tel_No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Office_Tel_No.Location = New System.Drawing.Point(127, 279)
        Me._cmp_txt_Office_Tel_No.Name = "_cmp_txt_Office_Tel_No"
        Me._cmp_txt_Office_Tel_No.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Office_Tel_No.TabIndex = 166
        '
        '_cmp_lbl_Date_Ret_Occp_Remark
        '
        Me._cmp_lbl_Date_Ret_Occp_Remark.AutoSize = True
        Me._cmp_lbl_Date_Ret_Occp_Remark.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Date_Ret_Occp_Remark.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Date_Ret_Occp_Remark.Location = New System.Drawing.Point(339, 106)
        Me._cmp_lbl_Date_Ret_Occp_Remark.Name = "_cmp_lbl_Date_Ret_Occp_Remark"
        Me._cmp_lbl_Date_Ret_Occp_Remark.Size = New System.Drawing.Size(61, 13)
        Me._cmp_lbl_Date_Ret_Occp_Remark.SkipBackColorOverride = False
        Me._cmp_lbl_Date_Ret_Occp_Remark.SkipFontOverride = False
        Me._cmp_lbl_Date_Ret_Occp_Remark.SkipForeColorOverride = False
        Me._cmp_lbl_Date_Ret_Occp_Remark.TabIndex = 167
        Me._cmp_lbl_Date_Ret_Occp_Remark.Text = "Remark"
        '
        '_cmp_txt_Reason_Type
        '
        Me._cmp_txt_Reason_Type.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Reason_Type.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Reason_Type.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Reason_Type.Location = New System.Drawing.Point(458, 103)
        Me._cmp_txt_Reason_Type.Name = "_cmp_txt_Reason_Type"
        Me._cmp_txt_Reason_Type.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Reason_Type.TabIndex = 168
        '
        '_cmp_txt_Reference_Details
        '
        Me._cmp_txt_Reference_Details.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Reference_Details.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Reference_Details.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Reference_Details.Location = New System.Drawing.Point(458, 59)
        Me._cmp_txt_Reference_Details.Name = "_cmp_txt_Reference_Details"
        Me._cmp_txt_Reference_Details.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Reference_Details.TabIndex = 169
        '
        '_cmp_txt_Car_Reg_No
        '
        Me._cmp_txt_Car_Reg_No.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Car_Reg_No.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Car_Reg_No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Car_Reg_No.Location = New System.Drawing.Point(127, 301)
        Me._cmp_txt_Car_Reg_No.Name = "_cmp_txt_Car_Reg_No"
        Me._cmp_txt_Car_Reg_No.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Car_Reg_No.TabIndex = 159
        '
        '_cmp_lbl_Car_Reg_No
        '
        Me._cmp_lbl_Car_Reg_No.AutoSize = True
        Me._cmp_lbl_Car_Reg_No.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._cmp_lbl_Car_Reg_No.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_lbl_Car_Reg_No.Location = New System.Drawing.Point(9, 375)
        Me._cmp_lbl_Car_Reg_No.Name = "_cmp_lbl_Car_Reg_No"
        Me._cmp_lbl_Car_Reg_No.Size = New System.Drawing.Size(97, 13)
        Me._cmp_lbl_Car_Reg_No.SkipBackColorOverride = False
        Me._cmp_lbl_Car_Reg_No.SkipFontOverride = False
        Me._cmp_lbl_Car_Reg_No.SkipForeColorOverride = False
        Me._cmp_lbl_Car_Reg_No.TabIndex = 170
        Me._cmp_lbl_Car_Reg_No.Text = "Last Chg Date"
        '
        '_cmp_txt_Car_Model
        '
        Me._cmp_txt_Car_Model.BackColor = System.Drawing.Color.White
        Me._cmp_txt_Car_Model.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cmp_txt_Car_Model.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._cmp_txt_Car_Model.Location = New System.Drawing.Point(128, 373)
        Me._cmp_txt_Car_Model.Name = "_cmp_txt_Car_Model"
        Me._cmp_txt_Car_Model.Size = New System.Drawing.Size(150, 20)
        Me._cmp_txt_Car_Model.TabIndex = 171
        '
        'frmContractBSEEGR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(643, 276)
        Me.Controls.Add(Me._TabPage1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MyText = "frmContractBSEEGR"
        Me.Name = "frmContractBSEEGR"
        Me.Text = "frmContractBSEEGR"
        Me.Controls.SetChildIndex(Me._TabPage1, 0)
        Me._TabPage1.ResumeLayout(False)
        Me._tpg_cmp_tcl_ContractMaintenance.ResumeLayout(False)
        Me._tpg_cmp_tpg_ContractMaintenance.ResumeLayout(False)
        Me._tpg_cmp_tpg_ContractMaintenance.PerformLayout()
        Me._cmp_gpb_de_Cancellation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents _TabPage1 As GUI.cmpPanel
    Friend WithEvents _tpg_cmp_tcl_ContractMaintenance As GUI.cmpTabControl
    Friend WithEvents _tpg_cmp_tpg_ContractMaintenance As GUI.cmpTabPage
    Friend WithEvents _cmp_txt_Ref_Contract As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Ref_Agent_Code As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_EDNV As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_QTRLY As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_MTHLY As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Sales_Cvr As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Sales_DG As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_DPP As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_LPP As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_QTRLY_Date As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_MTHLY_Date As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Sales_Cvr_Date As GUI.cmpTextbox
    Friend WithEvents _cmp_lbl_Ref_Contract As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Ref_Agent_Code As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_EDNV As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_QTRLY As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_MTHLY As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Sales_Cvr As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Sales_DG As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_DPP As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_LPP As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Lock_In_Period As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Sales_Cvr_Date As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Status As GUI.cmpLabel
    Friend WithEvents _cmp_chk_Active As GUI.cmpCheckbox
    Friend WithEvents _cmp_lbl_Termination As GUI.cmpLabel
    Friend WithEvents _cmp_txt_Term_Remarks As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Term_EffDate As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Term_ReqDate As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Date_Ret As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Term_DtSldBal As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Term_AmtSldBal As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Term_DtSldCus As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Term_AmtSldCus As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Term_Reason As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Term_Code As GUI.cmpTextbox
    Friend WithEvents _cmp_btn_Cancel As GUI.cmpButton
    Friend WithEvents _cmp_btn_Add As GUI.cmpButton
    Friend WithEvents _cmp_btn_Del As GUI.cmpButton
    Friend WithEvents _cmp_btn_Lookup As GUI.cmpButton
    Friend WithEvents _cmp_dtp_Cxl_Date As System.Windows.Forms.DateTimePicker
    Friend WithEvents _cmp_lbl_Term_EffDate As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Term_ReqDate As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Cancellation_Date As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Date_Due As GUI.cmpLabel
    Friend WithEvents _cmp_btn_View_RBCI As GUI.cmpButton
    Friend WithEvents _cmp_btn_View_RBCSI As GUI.cmpButton
    Friend WithEvents _cmp_lbl_Expiry As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Scan_Date As GUI.cmpLabel
    Friend WithEvents _cmp_gpb_de_Cancellation As GUI.cmpGroupBox
    Friend WithEvents _cmp_chk_de_EDNV As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_de_QTRLY As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_de_MTHLY As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_de_Sales_Code As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_de_Sales_Loading As GUI.cmpCheckbox
    Friend WithEvents _cmp_lbl_NB_DOC_Name As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Loading As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Branch_Code As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Sales_Loading As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_RBCI As GUI.cmpLabel
    Friend WithEvents _cmp_dtp_de_MTHLY As System.Windows.Forms.DateTimePicker
    Friend WithEvents _cmp_dtp_de_EDNV As System.Windows.Forms.DateTimePicker
    Friend WithEvents _cmp_lbl_Total_Premium As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_EDNV_Code As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Salutation As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Server_Name As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Insured_Amount As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Illness_Block As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_COOLING_OFF As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_SI_Amount As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Rider_Term As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Rider_Code As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Basic As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Mode As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Pay_Term As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_MP As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Inception As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Payor As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Plan_DPP As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_NB_Nominee_Reg_No As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Nomination_Remark As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_NB_Reg_No As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_NB_Code As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Product_Desc As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Title As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_NB_Tel_No As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Alt_Basic_Age_RB As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Alt_Loading_RB As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_CXL_Reason As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_NB_Agent_Name As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Cancellation_Reason As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_EDNV_Interest_Paid As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_QTRLY_INT As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_EDNV_Benefit_Paid As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_QTRLY_Benefit_Paid As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Alt_Basic_Prem_RB As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Alt_Basic_Term_RB As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Surrender As GUI.cmpLabel
    Friend WithEvents _cmp_lbl_Incoming_Letter As GUI.cmpLabel
    Friend WithEvents _cmp_btn_Dual_Life As GUI.cmpButton
    Friend WithEvents _cmp_chk_Life_2_Name As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_Life_2_NRIC As GUI.cmpCheckbox
    Friend WithEvents _cmp_txt_Chk_SI_Ins_Code As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Pen_Age As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_NB_Plan_Code As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Rate_Table As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Plan_Type As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Ins_Code As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Loading_Type As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_NB_Reg_No As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_NB_Code As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Product_Desc As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Title As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Branch_Code As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Supp_Health As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Suspense As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Awaiting_DOC As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Remarks As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_Last_Name As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_First_Name As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Chk_CXL_Reason As GUI.cmpTextbox
    Friend WithEvents _cmp_lbl_Supp_Health As GUI.cmpLabel
    Friend WithEvents _cmp_txt_Nomination_Remark As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Trust_Remark As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Total_Premium As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Insured_Amount As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_NB_DOC_Name As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Server_Name As GUI.cmpTextbox
    Friend WithEvents _cmp_chk_Illness_History As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_NB_Occp_Remark As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_NB_Outstation_Processing As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_Enquiry As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_Likely As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_Overridding As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_Property_Address As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_Nomination As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_Third_Party_Check As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_Trust As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_Payor As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_Trust_Successor As GUI.cmpCheckbox
    Friend WithEvents _cmp_chk_Nomination_Mailing_Address As GUI.cmpCheckbox
    Friend WithEvents _cmp_txt_Title As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Ind As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Ind_Pass_No As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Home_Tel_No As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_SI_Amt_EDNV_Interest_Paid As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Rider_Tearm As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Rider_Code As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Basic_Debit_Calc As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_CXL_DT As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Loadings_Comments As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Office_Tel_No As GUI.cmpTextbox
    Friend WithEvents _cmp_lbl_Date_Ret_Occp_Remark As GUI.cmpLabel
    Friend WithEvents _cmp_txt_Reason_Type As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Reference_Details As GUI.cmpTextbox
    Friend WithEvents _cmp_txt_Car_Reg_No As GUI.cmpTextbox
    Friend WithEvents _cmp_lbl_Car_Reg_No As GUI.cmpLabel
    Friend WithEvents _cmp_txt_Car_Model As GUI.cmpTextbox
End Class

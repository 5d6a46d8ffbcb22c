Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's resources that the forms read. Their .resx files are not in the source, so each
    ''' text is a placeholder made from its own name, the same on every call, and each picture is a
    ''' blank bitmap. Only the resources that the program uses are here.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Friend ReadOnly Property ADD_ANNOUNCEMENT() As String
            Get
                Return "ADD_ANNOUNCEMENT"
            End Get
        End Property

        Friend ReadOnly Property ALL() As String
            Get
                Return "ALL"
            End Get
        End Property

        Friend ReadOnly Property ALL_IN_CAPS() As String
            Get
                Return "ALL_IN_CAPS"
            End Get
        End Property

        Friend ReadOnly Property BUD_REFREFRESH_FALSH() As String
            Get
                Return "BUD_REFREFRESH_FALSH"
            End Get
        End Property

        Friend ReadOnly Property CONFIRM_EDIT_STATUS() As String
            Get
                Return "CONFIRM_EDIT_STATUS"
            End Get
        End Property

        Friend ReadOnly Property DataDownsucc() As String
            Get
                Return "DataDownsucc"
            End Get
        End Property

        Friend ReadOnly Property EMPTY() As String
            Get
                Return "EMPTY"
            End Get
        End Property

        Friend ReadOnly Property endTime() As String
            Get
                Return "endTime"
            End Get
        End Property

        Friend ReadOnly Property ERR_IN_FETCHING_DATA() As String
            Get
                Return "ERR_IN_FETCHING_DATA"
            End Get
        End Property

        Friend ReadOnly Property FETCHING_FAILED() As String
            Get
                Return "FETCHING_FAILED"
            End Get
        End Property

        Friend ReadOnly Property GetTradeLogDateTimeFormat() As String
            Get
                Return "GetTradeLogDateTimeFormat"
            End Get
        End Property

        Friend ReadOnly Property GetUserPayoutTransaction() As String
            Get
                Return "GetUserPayoutTransaction"
            End Get
        End Property

        Friend ReadOnly Property GRID_ANALYSISTYPE_TARGET() As String
            Get
                Return "GRID_ANALYSISTYPE_TARGET"
            End Get
        End Property

        Friend ReadOnly Property ImagesResourceFrmFastOrderEntryPanel() As String
            Get
                Return "ImagesResourceFrmFastOrderEntryPanel"
            End Get
        End Property

        Friend ReadOnly Property Information_LBL() As String
            Get
                Return "Information_LBL"
            End Get
        End Property

        Friend ReadOnly Property LBL_PAY_ID() As String
            Get
                Return "LBL_PAY_ID"
            End Get
        End Property

        Friend ReadOnly Property LBL_PLACE_ID() As String
            Get
                Return "LBL_PLACE_ID"
            End Get
        End Property

        Friend ReadOnly Property LBL_TAKEOVER_ID() As String
            Get
                Return "LBL_TAKEOVER_ID"
            End Get
        End Property

        Friend ReadOnly Property MISSING_COLONS_CORPORATE_ANALYSIS() As String
            Get
                Return "MISSING_COLONS_CORPORATE_ANALYSIS"
            End Get
        End Property

        Friend ReadOnly Property MM_CORP_ACTION_LBL() As String
            Get
                Return "MM_CORP_ACTION_LBL"
            End Get
        End Property

        Friend ReadOnly Property NAK() As String
            Get
                Return "NAK"
            End Get
        End Property

        Friend ReadOnly Property NET_PENDING_QTY() As String
            Get
                Return "NET_PENDING_QTY"
            End Get
        End Property

        Friend ReadOnly Property NET_TOTAL_QTY() As String
            Get
                Return "NET_TOTAL_QTY"
            End Get
        End Property

        Friend ReadOnly Property NET_TOTAL_VALUE() As String
            Get
                Return "NET_TOTAL_VALUE"
            End Get
        End Property

        Friend ReadOnly Property NO_DATA_SELECTED_TO_MODIFY() As String
            Get
                Return "NO_DATA_SELECTED_TO_MODIFY"
            End Get
        End Property

        Friend ReadOnly Property NSE_MARKET() As String
            Get
                Return "NSE_MARKET"
            End Get
        End Property

        Friend ReadOnly Property OTHERS_IN_CAPS() As String
            Get
                Return "OTHERS_IN_CAPS"
            End Get
        End Property

        Friend ReadOnly Property Problemoccured() As String
            Get
                Return "Problemoccured"
            End Get
        End Property

        Friend ReadOnly Property REFRESH_ORDERS_DATA_ERR_EXCEPTION() As String
            Get
                Return "REFRESH_ORDERS_DATA_ERR_EXCEPTION"
            End Get
        End Property

        Friend ReadOnly Property RES_MKT_WATCH_SCRIP_ALREADY_EXISTS() As String
            Get
                Return "RES_MKT_WATCH_SCRIP_ALREADY_EXISTS"
            End Get
        End Property

        Friend ReadOnly Property RES_MKT_WATCH_TRY_OTHER_DIFFERENT_SCRIP() As String
            Get
                Return "RES_MKT_WATCH_TRY_OTHER_DIFFERENT_SCRIP"
            End Get
        End Property

        Friend ReadOnly Property RES_MKTWATCH_CANNOT_ADD_SCRIPT() As String
            Get
                Return "RES_MKTWATCH_CANNOT_ADD_SCRIPT"
            End Get
        End Property

        Friend ReadOnly Property RESEND_ERROREXCEPTION() As String
            Get
                Return "RESEND_ERROREXCEPTION"
            End Get
        End Property

        Friend ReadOnly Property Resource__Price_Extension() As String
            Get
                Return "Resource__Price_Extension"
            End Get
        End Property

        Friend ReadOnly Property ResourceBackOffice() As String
            Get
                Return "ResourceBackOffice"
            End Get
        End Property

        Friend ReadOnly Property ResourceCancelButton() As String
            Get
                Return "ResourceCancelButton"
            End Get
        End Property

        Friend ReadOnly Property ResourceCancelOrder() As String
            Get
                Return "ResourceCancelOrder"
            End Get
        End Property

        Friend ReadOnly Property ResourceCheckAON() As String
            Get
                Return "ResourceCheckAON"
            End Get
        End Property

        Friend ReadOnly Property ResourceCheckVAT() As String
            Get
                Return "ResourceCheckVAT"
            End Get
        End Property

        Friend ReadOnly Property ResourceChkAON() As String
            Get
                Return "ResourceChkAON"
            End Get
        End Property

        Friend ReadOnly Property ResourceCmbDisc() As String
            Get
                Return "ResourceCmbDisc"
            End Get
        End Property

        Friend ReadOnly Property ResourceCmbLimit() As String
            Get
                Return "ResourceCmbLimit"
            End Get
        End Property

        Friend ReadOnly Property ResourceCmpPanel2() As String
            Get
                Return "ResourceCmpPanel2"
            End Get
        End Property

        Friend ReadOnly Property ResourceCurrentFont() As String
            Get
                Return "ResourceCurrentFont"
            End Get
        End Property

        Friend ReadOnly Property ResourceDisclosedVolume() As String
            Get
                Return "ResourceDisclosedVolume"
            End Get
        End Property

        Friend ReadOnly Property ResourceDisQty() As String
            Get
                Return "ResourceDisQty"
            End Get
        End Property

        Friend ReadOnly Property ResourceDisVolume() As String
            Get
                Return "ResourceDisVolume"
            End Get
        End Property

        Friend ReadOnly Property ResourceDisVolume2() As String
            Get
                Return "ResourceDisVolume2"
            End Get
        End Property

        Friend ReadOnly Property ResourceDtpValidity() As String
            Get
                Return "ResourceDtpValidity"
            End Get
        End Property

        Friend ReadOnly Property ResourceFilter3() As String
            Get
                Return "ResourceFilter3"
            End Get
        End Property

        Friend ReadOnly Property ResourceFilter4() As String
            Get
                Return "ResourceFilter4"
            End Get
        End Property

        Friend ReadOnly Property ResourceLabel1() As String
            Get
                Return "ResourceLabel1"
            End Get
        End Property

        Friend ReadOnly Property ResourceLblBackOffice() As String
            Get
                Return "ResourceLblBackOffice"
            End Get
        End Property

        Friend ReadOnly Property ResourceLblDisVolume() As String
            Get
                Return "ResourceLblDisVolume"
            End Get
        End Property

        Friend ReadOnly Property ResourceLblLimit() As String
            Get
                Return "ResourceLblLimit"
            End Get
        End Property

        Friend ReadOnly Property ResourceLblPortfolio() As String
            Get
                Return "ResourceLblPortfolio"
            End Get
        End Property

        Friend ReadOnly Property ResourceLblQty() As String
            Get
                Return "ResourceLblQty"
            End Get
        End Property

        Friend ReadOnly Property ResourceLblQuantity() As String
            Get
                Return "ResourceLblQuantity"
            End Get
        End Property

        Friend ReadOnly Property ResourceLblValidity() As String
            Get
                Return "ResourceLblValidity"
            End Get
        End Property

        Friend ReadOnly Property ResourceLimit() As String
            Get
                Return "ResourceLimit"
            End Get
        End Property

        Friend ReadOnly Property ResourceLimit1() As String
            Get
                Return "ResourceLimit1"
            End Get
        End Property

        Friend ReadOnly Property ResourcePnlDisc() As String
            Get
                Return "ResourcePnlDisc"
            End Get
        End Property

        Friend ReadOnly Property ResourcePnlQtyModify() As String
            Get
                Return "ResourcePnlQtyModify"
            End Get
        End Property

        Friend ReadOnly Property ResourcePriceFont() As String
            Get
                Return "ResourcePriceFont"
            End Get
        End Property

        Friend ReadOnly Property ResourceQty() As String
            Get
                Return "ResourceQty"
            End Get
        End Property

        Friend ReadOnly Property ResourceQty1() As String
            Get
                Return "ResourceQty1"
            End Get
        End Property

        Friend ReadOnly Property ResourceQty2() As String
            Get
                Return "ResourceQty2"
            End Get
        End Property

        Friend ReadOnly Property ResourceQuantity() As String
            Get
                Return "ResourceQuantity"
            End Get
        End Property

        Friend ReadOnly Property ResourceRemainingQty() As String
            Get
                Return "ResourceRemainingQty"
            End Get
        End Property

        Friend ReadOnly Property ResourceSideFilter() As String
            Get
                Return "ResourceSideFilter"
            End Get
        End Property

        Friend ReadOnly Property ResourceTxtVolume() As String
            Get
                Return "ResourceTxtVolume"
            End Get
        End Property

        Friend ReadOnly Property ResourceValidity() As String
            Get
                Return "ResourceValidity"
            End Get
        End Property

        Friend ReadOnly Property ResourceValidity1() As String
            Get
                Return "ResourceValidity1"
            End Get
        End Property

        Friend ReadOnly Property ResourcOrder() As String
            Get
                Return "ResourcOrder"
            End Get
        End Property

        Friend ReadOnly Property ResourcOrderButton() As String
            Get
                Return "ResourcOrderButton"
            End Get
        End Property

        Friend ReadOnly Property startTime() As String
            Get
                Return "startTime"
            End Get
        End Property

        Friend ReadOnly Property strBrokerRef() As String
            Get
                Return "strBrokerRef"
            End Get
        End Property

        Friend ReadOnly Property strClientCode() As String
            Get
                Return "strClientCode"
            End Get
        End Property

        Friend ReadOnly Property strClientName() As String
            Get
                Return "strClientName"
            End Get
        End Property

        Friend ReadOnly Property strCurrencySign() As String
            Get
                Return "strCurrencySign"
            End Get
        End Property

        ''' <summary>The empty text, which the exchange limit's boxes start with (their values are read as numbers).</summary>
        Friend ReadOnly Property strEmpty() As String
            Get
                Return String.Empty
            End Get
        End Property

        Friend ReadOnly Property strexchTradeMailLimit() As String
            Get
                Return "strexchTradeMailLimit"
            End Get
        End Property

        Friend ReadOnly Property strglvalues() As String
            Get
                Return "strglvalues"
            End Get
        End Property

        Friend ReadOnly Property strManageExchTrdMemLimit() As String
            Get
                Return "strManageExchTrdMemLimit"
            End Get
        End Property

        Friend ReadOnly Property strNewLimit() As String
            Get
                Return "strNewLimit"
            End Get
        End Property

        Friend ReadOnly Property strODIExchangeLot() As String
            Get
                Return "strODIExchangeLot"
            End Get
        End Property

        Friend ReadOnly Property strODIExpiaryDate() As String
            Get
                Return "strODIExpiaryDate"
            End Get
        End Property

        Friend ReadOnly Property strODIOpenQy() As String
            Get
                Return "strODIOpenQy"
            End Get
        End Property

        Friend ReadOnly Property strODIOptionType() As String
            Get
                Return "strODIOptionType"
            End Get
        End Property

        Friend ReadOnly Property strODIOrdDate() As String
            Get
                Return "strODIOrdDate"
            End Get
        End Property

        Friend ReadOnly Property strODIOrdDateType() As String
            Get
                Return "strODIOrdDateType"
            End Get
        End Property

        Friend ReadOnly Property strODIOrdNumber() As String
            Get
                Return "strODIOrdNumber"
            End Get
        End Property

        Friend ReadOnly Property strODIOrdType() As String
            Get
                Return "strODIOrdType"
            End Get
        End Property

        Friend ReadOnly Property strODIPrice() As String
            Get
                Return "strODIPrice"
            End Get
        End Property

        Friend ReadOnly Property strODIStrikePrice() As String
            Get
                Return "strODIStrikePrice"
            End Get
        End Property

        Friend ReadOnly Property strODISubOrderType() As String
            Get
                Return "strODISubOrderType"
            End Get
        End Property

        Friend ReadOnly Property strODITradeValue() As String
            Get
                Return "strODITradeValue"
            End Get
        End Property

        Friend ReadOnly Property strODITriggerPrice() As String
            Get
                Return "strODITriggerPrice"
            End Get
        End Property

        Friend ReadOnly Property strOrderRec() As String
            Get
                Return "strOrderRec"
            End Get
        End Property

        Friend ReadOnly Property strOrders() As String
            Get
                Return "strOrders"
            End Get
        End Property

        Friend ReadOnly Property strRemLimit_() As String
            Get
                Return "strRemLimit_"
            End Get
        End Property

        Friend ReadOnly Property strSetNewLimit() As String
            Get
                Return "strSetNewLimit"
            End Get
        End Property

        Friend ReadOnly Property strTahoma() As String
            Get
                Return "strTahoma"
            End Get
        End Property

        Friend ReadOnly Property strTBGropus() As String
            Get
                Return "strTBGropus"
            End Get
        End Property

        Friend ReadOnly Property strTBGropusode() As String
            Get
                Return "strTBGropusode"
            End Get
        End Property

        Friend ReadOnly Property strTBMembers() As String
            Get
                Return "strTBMembers"
            End Get
        End Property

        Friend ReadOnly Property strTotalLimit_() As String
            Get
                Return "strTotalLimit_"
            End Get
        End Property

        Friend ReadOnly Property strTradeIdNumber() As String
            Get
                Return "strTradeIdNumber"
            End Get
        End Property

        Friend ReadOnly Property strUsedLimit_() As String
            Get
                Return "strUsedLimit_"
            End Get
        End Property

        Friend ReadOnly Property strValuesInLacs() As String
            Get
                Return "strValuesInLacs"
            End Get
        End Property

        Friend ReadOnly Property TOTAL_NUMBER_OF_ORDERS_FOR_DISPLAY() As String
            Get
                Return "TOTAL_NUMBER_OF_ORDERS_FOR_DISPLAY"
            End Get
        End Property

        Friend ReadOnly Property TOTAL_NUMBER_OF_RECORDS_FOR_DISPLAY() As String
            Get
                Return "TOTAL_NUMBER_OF_RECORDS_FOR_DISPLAY"
            End Get
        End Property

        Friend ReadOnly Property Trdlogsubstring() As String
            Get
                Return "Trdlogsubstring"
            End Get
        End Property

        Friend ReadOnly Property TxtExtension() As String
            Get
                Return "TxtExtension"
            End Get
        End Property

        Friend ReadOnly Property UserTransactionFolder() As String
            Get
                Return "UserTransactionFolder"
            End Get
        End Property

        Friend ReadOnly Property utxndnlwt() As String
            Get
                Return "utxndnlwt"
            End Get
        End Property

        Friend ReadOnly Property utxngrtstartdate() As String
            Get
                Return "utxngrtstartdate"
            End Get
        End Property

        ''' <summary>
        ''' A blank placeholder: the picture is not in the source.
        ''' </summary>
        Friend ReadOnly Property star_up_page2() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(1, 1)
            End Get
        End Property

    End Module

    Friend NotInheritable Class cmpCard

        Friend Shared ReadOnly Property m_conAddCashOrder() As String
            Get
                Return "m_conAddCashOrder"
            End Get
        End Property

        Friend Shared ReadOnly Property m_conAddDerivativeOrder() As String
            Get
                Return "m_conAddDerivativeOrder"
            End Get
        End Property

        Friend Shared ReadOnly Property m_conBuyControl() As String
            Get
                Return "m_conBuyControl"
            End Get
        End Property

        Friend Shared ReadOnly Property m_conDash() As String
            Get
                Return "m_conDash"
            End Get
        End Property

        Friend Shared ReadOnly Property m_conFont_Verdana() As String
            Get
                Return "m_conFont_Verdana"
            End Get
        End Property

        Friend Shared ReadOnly Property m_conMailFunctionalityKey() As String
            Get
                Return "m_conMailFunctionalityKey"
            End Get
        End Property

        Friend Shared ReadOnly Property m_conMember_BuySellControlBase() As String
            Get
                Return "m_conMember_BuySellControlBase"
            End Get
        End Property

        Friend Shared ReadOnly Property m_conRemoveOrder() As String
            Get
                Return "m_conRemoveOrder"
            End Get
        End Property

        Friend Shared ReadOnly Property m_conSellControl() As String
            Get
                Return "m_conSellControl"
            End Get
        End Property

        Friend Shared ReadOnly Property m_conTemplate() As String
            Get
                Return "m_conTemplate"
            End Get
        End Property

    End Class

    Friend NotInheritable Class Constants

        Friend Shared ReadOnly Property FontName() As String
            Get
                Return "FontName"
            End Get
        End Property

    End Class

    Friend NotInheritable Class FGres

        Friend Shared ReadOnly Property XX10109095113() As String
            Get
                Return "XX10109095113"
            End Get
        End Property

        Friend Shared ReadOnly Property XX10260180412() As String
            Get
                Return "XX10260180412"
            End Get
        End Property

        Friend Shared ReadOnly Property XX12125334311() As String
            Get
                Return "XX12125334311"
            End Get
        End Property

        Friend Shared ReadOnly Property XX12442025650() As String
            Get
                Return "XX12442025650"
            End Get
        End Property

        Friend Shared ReadOnly Property XX13486101459() As String
            Get
                Return "XX13486101459"
            End Get
        End Property

        Friend Shared ReadOnly Property XX13488695291() As String
            Get
                Return "XX13488695291"
            End Get
        End Property

        Friend Shared ReadOnly Property XX13510664577() As String
            Get
                Return "XX13510664577"
            End Get
        End Property

        Friend Shared ReadOnly Property XX13519088579() As String
            Get
                Return "XX13519088579"
            End Get
        End Property

        Friend Shared ReadOnly Property XX13591997692() As String
            Get
                Return "XX13591997692"
            End Get
        End Property

        Friend Shared ReadOnly Property XX15098592300() As String
            Get
                Return "XX15098592300"
            End Get
        End Property

        Friend Shared ReadOnly Property XX15102700691() As String
            Get
                Return "XX15102700691"
            End Get
        End Property

        Friend Shared ReadOnly Property XX15150998990() As String
            Get
                Return "XX15150998990"
            End Get
        End Property

        Friend Shared ReadOnly Property XX15416119066() As String
            Get
                Return "XX15416119066"
            End Get
        End Property

        Friend Shared ReadOnly Property XX15647285734() As String
            Get
                Return "XX15647285734"
            End Get
        End Property

        Friend Shared ReadOnly Property XX16279487548() As String
            Get
                Return "XX16279487548"
            End Get
        End Property

        Friend Shared ReadOnly Property XX16668448062() As String
            Get
                Return "XX16668448062"
            End Get
        End Property

        Friend Shared ReadOnly Property XX17785239805() As String
            Get
                Return "XX17785239805"
            End Get
        End Property

        Friend Shared ReadOnly Property XX17882689192() As String
            Get
                Return "XX17882689192"
            End Get
        End Property

        Friend Shared ReadOnly Property XX18135597549() As String
            Get
                Return "XX18135597549"
            End Get
        End Property

        Friend Shared ReadOnly Property XX18215217926() As String
            Get
                Return "XX18215217926"
            End Get
        End Property

        Friend Shared ReadOnly Property XX18410181711() As String
            Get
                Return "XX18410181711"
            End Get
        End Property

        Friend Shared ReadOnly Property XX18428492746() As String
            Get
                Return "XX18428492746"
            End Get
        End Property

        Friend Shared ReadOnly Property XX18435696178() As String
            Get
                Return "XX18435696178"
            End Get
        End Property

        Friend Shared ReadOnly Property XX18525339867() As String
            Get
                Return "XX18525339867"
            End Get
        End Property

        Friend Shared ReadOnly Property XX18641015985() As String
            Get
                Return "XX18641015985"
            End Get
        End Property

        Friend Shared ReadOnly Property XX19074539410() As String
            Get
                Return "XX19074539410"
            End Get
        End Property

        Friend Shared ReadOnly Property XX19847263051() As String
            Get
                Return "XX19847263051"
            End Get
        End Property

        Friend Shared ReadOnly Property XX20109156305() As String
            Get
                Return "XX20109156305"
            End Get
        End Property

        Friend Shared ReadOnly Property XX20510265078() As String
            Get
                Return "XX20510265078"
            End Get
        End Property

        Friend Shared ReadOnly Property XX21167054356() As String
            Get
                Return "XX21167054356"
            End Get
        End Property

        Friend Shared ReadOnly Property XX21200817219() As String
            Get
                Return "XX21200817219"
            End Get
        End Property

        Friend Shared ReadOnly Property XX21325120923() As String
            Get
                Return "XX21325120923"
            End Get
        End Property

        Friend Shared ReadOnly Property XX21382325207() As String
            Get
                Return "XX21382325207"
            End Get
        End Property

        Friend Shared ReadOnly Property XX21536126828() As String
            Get
                Return "XX21536126828"
            End Get
        End Property

        Friend Shared ReadOnly Property XX21716966862() As String
            Get
                Return "XX21716966862"
            End Get
        End Property

        Friend Shared ReadOnly Property XX22104595826() As String
            Get
                Return "XX22104595826"
            End Get
        End Property

        Friend Shared ReadOnly Property XX22107268322() As String
            Get
                Return "XX22107268322"
            End Get
        End Property

        Friend Shared ReadOnly Property XX22278825861() As String
            Get
                Return "XX22278825861"
            End Get
        End Property

        Friend Shared ReadOnly Property XX22660874476() As String
            Get
                Return "XX22660874476"
            End Get
        End Property

        Friend Shared ReadOnly Property XX22673501189() As String
            Get
                Return "XX22673501189"
            End Get
        End Property

        Friend Shared ReadOnly Property XX22832476109() As String
            Get
                Return "XX22832476109"
            End Get
        End Property

        Friend Shared ReadOnly Property XX23224904873() As String
            Get
                Return "XX23224904873"
            End Get
        End Property

        Friend Shared ReadOnly Property XX23430262394() As String
            Get
                Return "XX23430262394"
            End Get
        End Property

        Friend Shared ReadOnly Property XX24450625356() As String
            Get
                Return "XX24450625356"
            End Get
        End Property

        Friend Shared ReadOnly Property XX24564116876() As String
            Get
                Return "XX24564116876"
            End Get
        End Property

        Friend Shared ReadOnly Property XX25367334813() As String
            Get
                Return "XX25367334813"
            End Get
        End Property

        Friend Shared ReadOnly Property XX25706596005() As String
            Get
                Return "XX25706596005"
            End Get
        End Property

        Friend Shared ReadOnly Property XX25913087646() As String
            Get
                Return "XX25913087646"
            End Get
        End Property

        Friend Shared ReadOnly Property XX25961216534() As String
            Get
                Return "XX25961216534"
            End Get
        End Property

        Friend Shared ReadOnly Property XX26628279086() As String
            Get
                Return "XX26628279086"
            End Get
        End Property

        Friend Shared ReadOnly Property XX26895199600() As String
            Get
                Return "XX26895199600"
            End Get
        End Property

        Friend Shared ReadOnly Property XX27364019585() As String
            Get
                Return "XX27364019585"
            End Get
        End Property

        Friend Shared ReadOnly Property XX27825387224() As String
            Get
                Return "XX27825387224"
            End Get
        End Property

        Friend Shared ReadOnly Property XX28559195469() As String
            Get
                Return "XX28559195469"
            End Get
        End Property

        Friend Shared ReadOnly Property XX29120346829() As String
            Get
                Return "XX29120346829"
            End Get
        End Property

        Friend Shared ReadOnly Property XX30294133133() As String
            Get
                Return "XX30294133133"
            End Get
        End Property

        Friend Shared ReadOnly Property XX30731355294() As String
            Get
                Return "XX30731355294"
            End Get
        End Property

        Friend Shared ReadOnly Property XX31515088194() As String
            Get
                Return "XX31515088194"
            End Get
        End Property

        Friend Shared ReadOnly Property XX31559142895() As String
            Get
                Return "XX31559142895"
            End Get
        End Property

        Friend Shared ReadOnly Property XX31609105221() As String
            Get
                Return "XX31609105221"
            End Get
        End Property

        Friend Shared ReadOnly Property XX31690682923() As String
            Get
                Return "XX31690682923"
            End Get
        End Property

        Friend Shared ReadOnly Property XX32337596476() As String
            Get
                Return "XX32337596476"
            End Get
        End Property

        Friend Shared ReadOnly Property XX32722425999() As String
            Get
                Return "XX32722425999"
            End Get
        End Property

        Friend Shared ReadOnly Property XX33071548916() As String
            Get
                Return "XX33071548916"
            End Get
        End Property

        Friend Shared ReadOnly Property XX33399140738() As String
            Get
                Return "XX33399140738"
            End Get
        End Property

        Friend Shared ReadOnly Property XX34155597983() As String
            Get
                Return "XX34155597983"
            End Get
        End Property

        Friend Shared ReadOnly Property XX34168819076() As String
            Get
                Return "XX34168819076"
            End Get
        End Property

        Friend Shared ReadOnly Property XX35917185287() As String
            Get
                Return "XX35917185287"
            End Get
        End Property

        Friend Shared ReadOnly Property XX36159836155() As String
            Get
                Return "XX36159836155"
            End Get
        End Property

        Friend Shared ReadOnly Property XX36361104456() As String
            Get
                Return "XX36361104456"
            End Get
        End Property

        Friend Shared ReadOnly Property XX36411631939() As String
            Get
                Return "XX36411631939"
            End Get
        End Property

        Friend Shared ReadOnly Property XX36590418273() As String
            Get
                Return "XX36590418273"
            End Get
        End Property

        Friend Shared ReadOnly Property XX36766367608() As String
            Get
                Return "XX36766367608"
            End Get
        End Property

        Friend Shared ReadOnly Property XX37228972181() As String
            Get
                Return "XX37228972181"
            End Get
        End Property

        Friend Shared ReadOnly Property XX37805800429() As String
            Get
                Return "XX37805800429"
            End Get
        End Property

        Friend Shared ReadOnly Property XX38007299473() As String
            Get
                Return "XX38007299473"
            End Get
        End Property

        Friend Shared ReadOnly Property XX38248968879() As String
            Get
                Return "XX38248968879"
            End Get
        End Property

        Friend Shared ReadOnly Property XX38259383161() As String
            Get
                Return "XX38259383161"
            End Get
        End Property

        Friend Shared ReadOnly Property XX39168120221() As String
            Get
                Return "XX39168120221"
            End Get
        End Property

        Friend Shared ReadOnly Property XX39242494837() As String
            Get
                Return "XX39242494837"
            End Get
        End Property

        Friend Shared ReadOnly Property XX39379994390() As String
            Get
                Return "XX39379994390"
            End Get
        End Property

        Friend Shared ReadOnly Property XX39637422918() As String
            Get
                Return "XX39637422918"
            End Get
        End Property

        Friend Shared ReadOnly Property XX40138879706() As String
            Get
                Return "XX40138879706"
            End Get
        End Property

        Friend Shared ReadOnly Property XX40212995583() As String
            Get
                Return "XX40212995583"
            End Get
        End Property

        Friend Shared ReadOnly Property XX40395488053() As String
            Get
                Return "XX40395488053"
            End Get
        End Property

        Friend Shared ReadOnly Property XX40929170641() As String
            Get
                Return "XX40929170641"
            End Get
        End Property

        Friend Shared ReadOnly Property XX41030252902() As String
            Get
                Return "XX41030252902"
            End Get
        End Property

        Friend Shared ReadOnly Property XX41267309854() As String
            Get
                Return "XX41267309854"
            End Get
        End Property

        Friend Shared ReadOnly Property XX41735178014() As String
            Get
                Return "XX41735178014"
            End Get
        End Property

        Friend Shared ReadOnly Property XX41775851926() As String
            Get
                Return "XX41775851926"
            End Get
        End Property

        Friend Shared ReadOnly Property XX42407087131() As String
            Get
                Return "XX42407087131"
            End Get
        End Property

        Friend Shared ReadOnly Property XX42842175153() As String
            Get
                Return "XX42842175153"
            End Get
        End Property

        Friend Shared ReadOnly Property XX43021001187() As String
            Get
                Return "XX43021001187"
            End Get
        End Property

        Friend Shared ReadOnly Property XX44351330032() As String
            Get
                Return "XX44351330032"
            End Get
        End Property

        Friend Shared ReadOnly Property XX44373980971() As String
            Get
                Return "XX44373980971"
            End Get
        End Property

        Friend Shared ReadOnly Property XX44410166183() As String
            Get
                Return "XX44410166183"
            End Get
        End Property

        Friend Shared ReadOnly Property XX44926725848() As String
            Get
                Return "XX44926725848"
            End Get
        End Property

        Friend Shared ReadOnly Property XX45221044168() As String
            Get
                Return "XX45221044168"
            End Get
        End Property

        Friend Shared ReadOnly Property XX45508542477() As String
            Get
                Return "XX45508542477"
            End Get
        End Property

        Friend Shared ReadOnly Property XX45518955397() As String
            Get
                Return "XX45518955397"
            End Get
        End Property

        Friend Shared ReadOnly Property XX45544725202() As String
            Get
                Return "XX45544725202"
            End Get
        End Property

        Friend Shared ReadOnly Property XX45744449251() As String
            Get
                Return "XX45744449251"
            End Get
        End Property

        Friend Shared ReadOnly Property XX45941083740() As String
            Get
                Return "XX45941083740"
            End Get
        End Property

        Friend Shared ReadOnly Property XX46687901281() As String
            Get
                Return "XX46687901281"
            End Get
        End Property

        Friend Shared ReadOnly Property XX47114335817() As String
            Get
                Return "XX47114335817"
            End Get
        End Property

        Friend Shared ReadOnly Property XX47578237616() As String
            Get
                Return "XX47578237616"
            End Get
        End Property

        Friend Shared ReadOnly Property XX47603346329() As String
            Get
                Return "XX47603346329"
            End Get
        End Property

        Friend Shared ReadOnly Property XX47654243345() As String
            Get
                Return "XX47654243345"
            End Get
        End Property

        Friend Shared ReadOnly Property XX48150937722() As String
            Get
                Return "XX48150937722"
            End Get
        End Property

        Friend Shared ReadOnly Property XX48541378112() As String
            Get
                Return "XX48541378112"
            End Get
        End Property

        Friend Shared ReadOnly Property XX49248201281() As String
            Get
                Return "XX49248201281"
            End Get
        End Property

        Friend Shared ReadOnly Property XX49399525816() As String
            Get
                Return "XX49399525816"
            End Get
        End Property

        Friend Shared ReadOnly Property XX49893634418() As String
            Get
                Return "XX49893634418"
            End Get
        End Property

        Friend Shared ReadOnly Property XX50436749005() As String
            Get
                Return "XX50436749005"
            End Get
        End Property

        Friend Shared ReadOnly Property XX52810463377() As String
            Get
                Return "XX52810463377"
            End Get
        End Property

        Friend Shared ReadOnly Property XX53010038247() As String
            Get
                Return "XX53010038247"
            End Get
        End Property

        Friend Shared ReadOnly Property XX53992952301() As String
            Get
                Return "XX53992952301"
            End Get
        End Property

        Friend Shared ReadOnly Property XX54284496888() As String
            Get
                Return "XX54284496888"
            End Get
        End Property

        Friend Shared ReadOnly Property XX54347256131() As String
            Get
                Return "XX54347256131"
            End Get
        End Property

        Friend Shared ReadOnly Property XX54427803125() As String
            Get
                Return "XX54427803125"
            End Get
        End Property

        Friend Shared ReadOnly Property XX55008369608() As String
            Get
                Return "XX55008369608"
            End Get
        End Property

        Friend Shared ReadOnly Property XX55684327952() As String
            Get
                Return "XX55684327952"
            End Get
        End Property

        Friend Shared ReadOnly Property XX56248761753() As String
            Get
                Return "XX56248761753"
            End Get
        End Property

        Friend Shared ReadOnly Property XX56283067297() As String
            Get
                Return "XX56283067297"
            End Get
        End Property

        Friend Shared ReadOnly Property XX56302818332() As String
            Get
                Return "XX56302818332"
            End Get
        End Property

        Friend Shared ReadOnly Property XX56494478189() As String
            Get
                Return "XX56494478189"
            End Get
        End Property

        Friend Shared ReadOnly Property XX57155810209() As String
            Get
                Return "XX57155810209"
            End Get
        End Property

    End Class

    Friend NotInheritable Class FontParagraphResource

        Friend Shared ReadOnly Property QtyCanNotBeZero() As String
            Get
                Return "QtyCanNotBeZero"
            End Get
        End Property

        Friend Shared ReadOnly Property StrBackofficeId() As String
            Get
                Return "StrBackofficeId"
            End Get
        End Property

        Friend Shared ReadOnly Property strBasketTradeDetail() As String
            Get
                Return "strBasketTradeDetail"
            End Get
        End Property

        Friend Shared ReadOnly Property StrBlnkSpace() As String
            Get
                Return "StrBlnkSpace"
            End Get
        End Property

        Friend Shared ReadOnly Property strCancelOrder() As String
            Get
                Return "strCancelOrder"
            End Get
        End Property

        Friend Shared ReadOnly Property strclienttype() As String
            Get
                Return "strclienttype"
            End Get
        End Property

        Friend Shared ReadOnly Property strggas() As String
            Get
                Return "strggas"
            End Get
        End Property

        Friend Shared ReadOnly Property StrHBasketClean() As String
            Get
                Return "StrHBasketClean"
            End Get
        End Property

        Friend Shared ReadOnly Property StrHBasketSqOff() As String
            Get
                Return "StrHBasketSqOff"
            End Get
        End Property

        Friend Shared ReadOnly Property strNblank() As String
            Get
                Return "strNblank"
            End Get
        End Property

        Friend Shared ReadOnly Property StrProClientIndicator() As String
            Get
                Return "StrProClientIndicator"
            End Get
        End Property

        Friend Shared ReadOnly Property StrQty() As String
            Get
                Return "StrQty"
            End Get
        End Property

        Friend Shared ReadOnly Property StrUserID() As String
            Get
                Return "StrUserID"
            End Get
        End Property

        Friend Shared ReadOnly Property TradeDetailString() As String
            Get
                Return "TradeDetailString"
            End Get
        End Property

    End Class

    Friend NotInheritable Class FontResource

        Friend Shared ReadOnly Property Microsoft_Sans_Serif() As String
            Get
                Return "Microsoft_Sans_Serif"
            End Get
        End Property

        Friend Shared ReadOnly Property strCustomer() As String
            Get
                Return "strCustomer"
            End Get
        End Property

        Friend Shared ReadOnly Property strError() As String
            Get
                Return "strError"
            End Get
        End Property

        Friend Shared ReadOnly Property strErrorWhileLoadingBasketTradeDetail() As String
            Get
                Return "strErrorWhileLoadingBasketTradeDetail"
            End Get
        End Property

        Friend Shared ReadOnly Property strErrorWhileLoadingFormPortfolio() As String
            Get
                Return "strErrorWhileLoadingFormPortfolio"
            End Get
        End Property

        Friend Shared ReadOnly Property strErrorWhileProcessBasketTradeSq() As String
            Get
                Return "strErrorWhileProcessBasketTradeSq"
            End Get
        End Property

        Friend Shared ReadOnly Property strErrorWhileSettingValueOfOrder() As String
            Get
                Return "strErrorWhileSettingValueOfOrder"
            End Get
        End Property

        Friend Shared ReadOnly Property strFontName() As String
            Get
                Return "strFontName"
            End Get
        End Property

        Friend Shared ReadOnly Property strHBasketCancel() As String
            Get
                Return "strHBasketCancel"
            End Get
        End Property

        Friend Shared ReadOnly Property strNoValidOrderOBasketTrade() As String
            Get
                Return "strNoValidOrderOBasketTrade"
            End Get
        End Property

        Friend Shared ReadOnly Property strOrderSentSuccess() As String
            Get
                Return "strOrderSentSuccess"
            End Get
        End Property

        Friend Shared ReadOnly Property strValidOrder() As String
            Get
                Return "strValidOrder"
            End Get
        End Property

    End Class

    Friend NotInheritable Class FonttableResource

        Friend Shared ReadOnly Property strBuySell() As String
            Get
                Return "strBuySell"
            End Get
        End Property

    End Class

    Friend NotInheritable Class MyMessages

        Friend Shared ReadOnly Property Button_Btn() As String
            Get
                Return "Button_Btn"
            End Get
        End Property

        Friend Shared ReadOnly Property Cm_Seg_UI_Font_Name() As String
            Get
                Return "Cm_Seg_UI_Font_Name"
            End Get
        End Property

        Friend Shared ReadOnly Property Col_Txt() As String
            Get
                Return "Col_Txt"
            End Get
        End Property

        Friend Shared ReadOnly Property Empty_STR() As String
            Get
                Return "Empty_STR"
            End Get
        End Property

        Friend Shared ReadOnly Property ExportFilter() As String
            Get
                Return "ExportFilter"
            End Get
        End Property

        Friend Shared ReadOnly Property ExportToTextFile_Btn() As String
            Get
                Return "ExportToTextFile_Btn"
            End Get
        End Property

        Friend Shared ReadOnly Property ExportToTextFile_TXT() As String
            Get
                Return "ExportToTextFile_TXT"
            End Get
        End Property

        Friend Shared ReadOnly Property ExportToTextFileSuccess_Mess() As String
            Get
                Return "ExportToTextFileSuccess_Mess"
            End Get
        End Property

        Friend Shared ReadOnly Property Get_All_TXT() As String
            Get
                Return "Get_All_TXT"
            End Get
        End Property

        Friend Shared ReadOnly Property ListView() As String
            Get
                Return "ListView"
            End Get
        End Property

        Friend Shared ReadOnly Property MessageCount_STR() As String
            Get
                Return "MessageCount_STR"
            End Get
        End Property

        Friend Shared ReadOnly Property MesssageCount_Lbl() As String
            Get
                Return "MesssageCount_Lbl"
            End Get
        End Property

        Friend Shared ReadOnly Property Newline() As String
            Get
                Return "Newline"
            End Get
        End Property

        Friend Shared ReadOnly Property NumberOfRecords_LBL() As String
            Get
                Return "NumberOfRecords_LBL"
            End Get
        End Property

        Friend Shared ReadOnly Property Pipe_STR() As String
            Get
                Return "Pipe_STR"
            End Get
        End Property

        Friend Shared ReadOnly Property PipeSeparator() As String
            Get
                Return "PipeSeparator"
            End Get
        End Property

        Friend Shared ReadOnly Property RecordNotFound_Mess() As String
            Get
                Return "RecordNotFound_Mess"
            End Get
        End Property

        Friend Shared ReadOnly Property SelectedMessage_Lbl() As String
            Get
                Return "SelectedMessage_Lbl"
            End Get
        End Property

        Friend Shared ReadOnly Property SelectedMessage_Txt() As String
            Get
                Return "SelectedMessage_Txt"
            End Get
        End Property

        Friend Shared ReadOnly Property SelectedMessages_Lbl() As String
            Get
                Return "SelectedMessages_Lbl"
            End Get
        End Property

        Friend Shared ReadOnly Property SelectedMessages_Pnl() As String
            Get
                Return "SelectedMessages_Pnl"
            End Get
        End Property

        Friend Shared ReadOnly Property SocketMessages_Frm() As String
            Get
                Return "SocketMessages_Frm"
            End Get
        End Property

        Friend Shared ReadOnly Property Tabcontrol() As String
            Get
                Return "Tabcontrol"
            End Get
        End Property

        Friend Shared ReadOnly Property TabPage() As String
            Get
                Return "TabPage"
            End Get
        End Property

        Friend Shared ReadOnly Property Tabs_Pnl() As String
            Get
                Return "Tabs_Pnl"
            End Get
        End Property

    End Class

    Friend NotInheritable Class MyV1Resources

        Friend Shared ReadOnly Property Font() As String
            Get
                Return "Font"
            End Get
        End Property

    End Class

    Friend NotInheritable Class OrderEntry

        Friend Shared ReadOnly Property AmendButtonName() As String
            Get
                Return "AmendButtonName"
            End Get
        End Property

        Friend Shared ReadOnly Property AutoCompleteBlankText() As String
            Get
                Return "AutoCompleteBlankText"
            End Get
        End Property

        Friend Shared ReadOnly Property BackOfficeName() As String
            Get
                Return "BackOfficeName"
            End Get
        End Property

        Friend Shared ReadOnly Property btnClearName() As String
            Get
                Return "btnClearName"
            End Get
        End Property

        Friend Shared ReadOnly Property BuySellCashControlName() As String
            Get
                Return "BuySellCashControlName"
            End Get
        End Property

        Friend Shared ReadOnly Property CancelButtonName() As String
            Get
                Return "CancelButtonName"
            End Get
        End Property

        Friend Shared ReadOnly Property CancelText() As String
            Get
                Return "CancelText"
            End Get
        End Property

        Friend Shared ReadOnly Property chkIsSquareOffOrderName() As String
            Get
                Return "chkIsSquareOffOrderName"
            End Get
        End Property

        Friend Shared ReadOnly Property ClearSetBlockDealName() As String
            Get
                Return "ClearSetBlockDealName"
            End Get
        End Property

        Friend Shared ReadOnly Property ClearText() As String
            Get
                Return "ClearText"
            End Get
        End Property

        Friend Shared ReadOnly Property ClientCodeText() As String
            Get
                Return "ClientCodeText"
            End Get
        End Property

        Friend Shared ReadOnly Property ClientNameLabelName() As String
            Get
                Return "ClientNameLabelName"
            End Get
        End Property

        Friend Shared ReadOnly Property ClientNameText() As String
            Get
                Return "ClientNameText"
            End Get
        End Property

        Friend Shared ReadOnly Property ClientNameTextBoxName() As String
            Get
                Return "ClientNameTextBoxName"
            End Get
        End Property

        Friend Shared ReadOnly Property cmbActivityTypeComboName() As String
            Get
                Return "cmbActivityTypeComboName"
            End Get
        End Property

        Friend Shared ReadOnly Property cmbActivityTypeName() As String
            Get
                Return "cmbActivityTypeName"
            End Get
        End Property

        Friend Shared ReadOnly Property cmbNonComboName() As String
            Get
                Return "cmbNonComboName"
            End Get
        End Property

        Friend Shared ReadOnly Property cmbProductName() As String
            Get
                Return "cmbProductName"
            End Get
        End Property

        Friend Shared ReadOnly Property cmbQuantityName() As String
            Get
                Return "cmbQuantityName"
            End Get
        End Property

        Friend Shared ReadOnly Property cmbSegmentName() As String
            Get
                Return "cmbSegmentName"
            End Get
        End Property

        Friend Shared ReadOnly Property cmbTickerComboName() As String
            Get
                Return "cmbTickerComboName"
            End Get
        End Property

        Friend Shared ReadOnly Property cmbTickerName() As String
            Get
                Return "cmbTickerName"
            End Get
        End Property

        Friend Shared ReadOnly Property cmbTypeName() As String
            Get
                Return "cmbTypeName"
            End Get
        End Property

        Friend Shared ReadOnly Property cmpLblTypeName() As String
            Get
                Return "cmpLblTypeName"
            End Get
        End Property

        Friend Shared ReadOnly Property cmpPanelName() As String
            Get
                Return "cmpPanelName"
            End Get
        End Property

        Friend Shared ReadOnly Property ddlClientNameName() As String
            Get
                Return "ddlClientNameName"
            End Get
        End Property

        Friend Shared ReadOnly Property ddlExchangeName() As String
            Get
                Return "ddlExchangeName"
            End Get
        End Property

        Friend Shared ReadOnly Property ddlValidityName() As String
            Get
                Return "ddlValidityName"
            End Get
        End Property

        Friend Shared ReadOnly Property EnterPriceText() As String
            Get
                Return "EnterPriceText"
            End Get
        End Property

        Friend Shared ReadOnly Property InstrumentText() As String
            Get
                Return "InstrumentText"
            End Get
        End Property

        Friend Shared ReadOnly Property KeywordText() As String
            Get
                Return "KeywordText"
            End Get
        End Property

        Friend Shared ReadOnly Property KWLabelName() As String
            Get
                Return "KWLabelName"
            End Get
        End Property

        Friend Shared ReadOnly Property lblMaxPriceName() As String
            Get
                Return "lblMaxPriceName"
            End Get
        End Property

        Friend Shared ReadOnly Property lblMinPriceName() As String
            Get
                Return "lblMinPriceName"
            End Get
        End Property

        Friend Shared ReadOnly Property lblSegmentName() As String
            Get
                Return "lblSegmentName"
            End Get
        End Property

        Friend Shared ReadOnly Property lblTickerComboName() As String
            Get
                Return "lblTickerComboName"
            End Get
        End Property

        Friend Shared ReadOnly Property lblValidityName() As String
            Get
                Return "lblValidityName"
            End Get
        End Property

        Friend Shared ReadOnly Property lblWarningName() As String
            Get
                Return "lblWarningName"
            End Get
        End Property

        Friend Shared ReadOnly Property LotLabelName() As String
            Get
                Return "LotLabelName"
            End Get
        End Property

        Friend Shared ReadOnly Property LotText() As String
            Get
                Return "LotText"
            End Get
        End Property

        Friend Shared ReadOnly Property MaxPriceText() As String
            Get
                Return "MaxPriceText"
            End Get
        End Property

        Friend Shared ReadOnly Property OL_SignalPriceLabelName() As String
            Get
                Return "OL_SignalPriceLabelName"
            End Get
        End Property

        Friend Shared ReadOnly Property OL_SignalPriceTextBoxName() As String
            Get
                Return "OL_SignalPriceTextBoxName"
            End Get
        End Property

        Friend Shared ReadOnly Property PriceLabelText() As String
            Get
                Return "PriceLabelText"
            End Get
        End Property

        Friend Shared ReadOnly Property PriceTextBoxName() As String
            Get
                Return "PriceTextBoxName"
            End Get
        End Property

        Friend Shared ReadOnly Property ProductLabelName() As String
            Get
                Return "ProductLabelName"
            End Get
        End Property

        Friend Shared ReadOnly Property ProductText() As String
            Get
                Return "ProductText"
            End Get
        End Property

        Friend Shared ReadOnly Property RmkLabelName() As String
            Get
                Return "RmkLabelName"
            End Get
        End Property

        Friend Shared ReadOnly Property SegmentText() As String
            Get
                Return "SegmentText"
            End Get
        End Property

        Friend Shared ReadOnly Property SignalPriceText() As String
            Get
                Return "SignalPriceText"
            End Get
        End Property

        Friend Shared ReadOnly Property SOText() As String
            Get
                Return "SOText"
            End Get
        End Property

        Friend Shared ReadOnly Property StockText() As String
            Get
                Return "StockText"
            End Get
        End Property

        Friend Shared ReadOnly Property StopLossTriggerName() As String
            Get
                Return "StopLossTriggerName"
            End Get
        End Property

        Friend Shared ReadOnly Property TickerText() As String
            Get
                Return "TickerText"
            End Get
        End Property

        Friend Shared ReadOnly Property TickerTextBoxName() As String
            Get
                Return "TickerTextBoxName"
            End Get
        End Property

        Friend Shared ReadOnly Property TkLabelName() As String
            Get
                Return "TkLabelName"
            End Get
        End Property

        Friend Shared ReadOnly Property TkText() As String
            Get
                Return "TkText"
            End Get
        End Property

        Friend Shared ReadOnly Property TradeIDLabelName() As String
            Get
                Return "TradeIDLabelName"
            End Get
        End Property

        Friend Shared ReadOnly Property TriggerLabelName() As String
            Get
                Return "TriggerLabelName"
            End Get
        End Property

        Friend Shared ReadOnly Property TypeLabelName() As String
            Get
                Return "TypeLabelName"
            End Get
        End Property

        Friend Shared ReadOnly Property TypeLabelText() As String
            Get
                Return "TypeLabelText"
            End Get
        End Property

        Friend Shared ReadOnly Property ValidityLabel() As String
            Get
                Return "ValidityLabel"
            End Get
        End Property

    End Class

    Friend NotInheritable Class Resource

        Friend Shared ReadOnly Property ctlUserConfigurationDetails() As String
            Get
                Return "ctlUserConfigurationDetails"
            End Get
        End Property

        Friend Shared ReadOnly Property DefaultFontName() As String
            Get
                Return "DefaultFontName"
            End Get
        End Property

        Friend Shared ReadOnly Property frmUserConfigurationDetails() As String
            Get
                Return "frmUserConfigurationDetails"
            End Get
        End Property

    End Class

    Friend NotInheritable Class Resource_Limits

        Friend Shared ReadOnly Property msgEmptyLimit() As String
            Get
                Return "msgEmptyLimit"
            End Get
        End Property

        Friend Shared ReadOnly Property msgEmptyMemCode() As String
            Get
                Return "msgEmptyMemCode"
            End Get
        End Property

        Friend Shared ReadOnly Property btnCMGroupLimit() As String
            Get
                Return "btnCMGroupLimit"
            End Get
        End Property

        Friend Shared ReadOnly Property btnRefresh() As String
            Get
                Return "btnRefresh"
            End Get
        End Property

        Friend Shared ReadOnly Property btnSet() As String
            Get
                Return "btnSet"
            End Get
        End Property

        Friend Shared ReadOnly Property btnView() As String
            Get
                Return "btnView"
            End Get
        End Property

        Friend Shared ReadOnly Property CmpLabel1() As String
            Get
                Return "CmpLabel1"
            End Get
        End Property

        Friend Shared ReadOnly Property ctlClearingList() As String
            Get
                Return "ctlClearingList"
            End Get
        End Property

        Friend Shared ReadOnly Property ctlColletral() As String
            Get
                Return "ctlColletral"
            End Get
        End Property

        Friend Shared ReadOnly Property ctlTradingMemList() As String
            Get
                Return "ctlTradingMemList"
            End Get
        End Property

        Friend Shared ReadOnly Property Emp_Blank() As String
            Get
                Return "Emp_Blank"
            End Get
        End Property

        Friend Shared ReadOnly Property Font() As String
            Get
                Return "Font"
            End Get
        End Property

        Friend Shared ReadOnly Property frmExchangeLimit() As String
            Get
                Return "frmExchangeLimit"
            End Get
        End Property

        Friend Shared ReadOnly Property grpClearingMember() As String
            Get
                Return "grpClearingMember"
            End Get
        End Property

        Friend Shared ReadOnly Property grpColletral() As String
            Get
                Return "grpColletral"
            End Get
        End Property

        Friend Shared ReadOnly Property grpExchangeLimit() As String
            Get
                Return "grpExchangeLimit"
            End Get
        End Property

        Friend Shared ReadOnly Property grpTradingMember() As String
            Get
                Return "grpTradingMember"
            End Get
        End Property

        Friend Shared ReadOnly Property lblClearingMem() As String
            Get
                Return "lblClearingMem"
            End Get
        End Property

        Friend Shared ReadOnly Property lblClearingMemberGroup() As String
            Get
                Return "lblClearingMemberGroup"
            End Get
        End Property

        Friend Shared ReadOnly Property lblColletral() As String
            Get
                Return "lblColletral"
            End Get
        End Property

        Friend Shared ReadOnly Property lblLimit() As String
            Get
                Return "lblLimit"
            End Get
        End Property

        Friend Shared ReadOnly Property lblLimitVal() As String
            Get
                Return "lblLimitVal"
            End Get
        End Property

        Friend Shared ReadOnly Property lblMem() As String
            Get
                Return "lblMem"
            End Get
        End Property

        Friend Shared ReadOnly Property lblMemID() As String
            Get
                Return "lblMemID"
            End Get
        End Property

        Friend Shared ReadOnly Property lblTradingMem() As String
            Get
                Return "lblTradingMem"
            End Get
        End Property

        Friend Shared ReadOnly Property lblTradingMemberCode() As String
            Get
                Return "lblTradingMemberCode"
            End Get
        End Property

        Friend Shared ReadOnly Property lblTrdMemCode() As String
            Get
                Return "lblTrdMemCode"
            End Get
        End Property

        Friend Shared ReadOnly Property pnlCMGroup() As String
            Get
                Return "pnlCMGroup"
            End Get
        End Property

        Friend Shared ReadOnly Property pnlList() As String
            Get
                Return "pnlList"
            End Get
        End Property

        Friend Shared ReadOnly Property pnlMain() As String
            Get
                Return "pnlMain"
            End Get
        End Property

        Friend Shared ReadOnly Property pnlTop() As String
            Get
                Return "pnlTop"
            End Get
        End Property

        Friend Shared ReadOnly Property pnlTradingMemberCode() As String
            Get
                Return "pnlTradingMemberCode"
            End Get
        End Property

        Friend Shared ReadOnly Property Tab_ExchangeLimit() As String
            Get
                Return "Tab_ExchangeLimit"
            End Get
        End Property

        Friend Shared ReadOnly Property txtClearingMemberELM() As String
            Get
                Return "txtClearingMemberELM"
            End Get
        End Property

        Friend Shared ReadOnly Property txtLimit() As String
            Get
                Return "txtLimit"
            End Get
        End Property

        Friend Shared ReadOnly Property txtMemCode() As String
            Get
                Return "txtMemCode"
            End Get
        End Property

        Friend Shared ReadOnly Property txtTrdMemCd() As String
            Get
                Return "txtTrdMemCd"
            End Get
        End Property

    End Class

    Friend NotInheritable Class temp

        Friend Shared ReadOnly Property baocun() As String
            Get
                Return "baocun"
            End Get
        End Property

        Friend Shared ReadOnly Property cansong() As String
            Get
                Return "cansong"
            End Get
        End Property

        Friend Shared ReadOnly Property dafa() As String
            Get
                Return "dafa"
            End Get
        End Property

        Friend Shared ReadOnly Property dahuoshn() As String
            Get
                Return "dahuoshn"
            End Get
        End Property

        Friend Shared ReadOnly Property diliu() As String
            Get
                Return "diliu"
            End Get
        End Property

        Friend Shared ReadOnly Property gsgdtx() As String
            Get
                Return "gsgdtx"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnfajing() As String
            Get
                Return "huagnfajing"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnfaxing() As String
            Get
                Return "huagnfaxing"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnfazr() As String
            Get
                Return "huagnfazr"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnhua() As String
            Get
                Return "huagnhua"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnhuafp() As String
            Get
                Return "huagnhuafp"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnhuahn() As String
            Get
                Return "huagnhuahn"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnhuast() As String
            Get
                Return "huagnhuast"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnhuauc() As String
            Get
                Return "huagnhuauc"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnzhua() As String
            Get
                Return "huagnzhua"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnzhuami() As String
            Get
                Return "huagnzhuami"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnzhuamj() As String
            Get
                Return "huagnzhuamj"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnzhuaml() As String
            Get
                Return "huagnzhuaml"
            End Get
        End Property

        Friend Shared ReadOnly Property huagnzhuand() As String
            Get
                Return "huagnzhuand"
            End Get
        End Property

        Friend Shared ReadOnly Property jidaotu() As String
            Get
                Return "jidaotu"
            End Get
        End Property

        Friend Shared ReadOnly Property jie() As String
            Get
                Return "jie"
            End Get
        End Property

        Friend Shared ReadOnly Property jingji() As String
            Get
                Return "jingji"
            End Get
        End Property

        Friend Shared ReadOnly Property jingzhong() As String
            Get
                Return "jingzhong"
            End Get
        End Property

        Friend Shared ReadOnly Property jinygfu() As String
            Get
                Return "jinygfu"
            End Get
        End Property

        Friend Shared ReadOnly Property lianduizl() As String
            Get
                Return "lianduizl"
            End Get
        End Property

        Friend Shared ReadOnly Property liebiaois() As String
            Get
                Return "liebiaois"
            End Get
        End Property

        Friend Shared ReadOnly Property liebiaoqi() As String
            Get
                Return "liebiaoqi"
            End Get
        End Property

        Friend Shared ReadOnly Property qingshujun() As String
            Get
                Return "qingshujun"
            End Get
        End Property

        Friend Shared ReadOnly Property ruogzhia() As String
            Get
                Return "ruogzhia"
            End Get
        End Property

        Friend Shared ReadOnly Property shiyongfa() As String
            Get
                Return "shiyongfa"
            End Get
        End Property

        Friend Shared ReadOnly Property skFont() As String
            Get
                Return "skFont"
            End Get
        End Property

        Friend Shared ReadOnly Property tuijinjd() As String
            Get
                Return "tuijinjd"
            End Get
        End Property

        Friend Shared ReadOnly Property xiala() As String
            Get
                Return "xiala"
            End Get
        End Property

        Friend Shared ReadOnly Property yanmo() As String
            Get
                Return "yanmo"
            End Get
        End Property

        Friend Shared ReadOnly Property zhaunilma() As String
            Get
                Return "zhaunilma"
            End Get
        End Property

        Friend Shared ReadOnly Property zhuangtaisc() As String
            Get
                Return "zhuangtaisc"
            End Get
        End Property

        Friend Shared ReadOnly Property zhuangtaiweng() As String
            Get
                Return "zhuangtaiweng"
            End Get
        End Property

        Friend Shared ReadOnly Property zhuangtaiwu() As String
            Get
                Return "zhuangtaiwu"
            End Get
        End Property

        Friend Shared ReadOnly Property zhuangtaiyong() As String
            Get
                Return "zhuangtaiyong"
            End Get
        End Property

        Friend Shared ReadOnly Property zhuanllf() As String
            Get
                Return "zhuanllf"
            End Get
        End Property

        Friend Shared ReadOnly Property zhuanlm() As String
            Get
                Return "zhuanlm"
            End Get
        End Property

        Friend Shared ReadOnly Property zhuanlz() As String
            Get
                Return "zhuanlz"
            End Get
        End Property

        Friend Shared ReadOnly Property zhulianfz() As String
            Get
                Return "zhulianfz"
            End Get
        End Property

    End Class

End Namespace

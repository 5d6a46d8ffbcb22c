' This form records a transfer of an institutional position for one instrument, with the buy or
' sell direction fixed when the form is constructed. Load fills the exchange, market and
' client-type lists and sets the outgoing field names. The transfer button resolves the chosen
' contract through g_ContractCache, fills a value array that pairs index for index with the names,
' and checks it. It then passes both arrays to GetStringMessage and reads the returned record for
' success or an error text. Changing the exchange reloads the markets, and changing the market
' re-points the contract selector.
Imports Constants.FunctionsReader
Imports Constants.FunctionsWriter
Imports CommonDialog
Imports Infrastructure.Logger
Imports Utilities
Imports RecordSplitter
Imports Constants
Imports Utilities.UtilitiesHelper

Public Class frmTransferInstitutionalPosition
    ''' <summary>
    ''' Parallel arrays indexed by eFields, so the name at index i goes with the value at index i.
    ''' Names are set once on Load, and values are rewritten on every transfer attempt.
    ''' </summary>
    Private mstrFieldNames(15) As String
    Private mstrFieldValues(15) As String
    ''' <summary>
    ''' Drives the form colour and button caption, and is sent as the BuySell value.
    ''' </summary>
    Private mintBuySellIndicator As Integer

    ''' <summary>
    ''' The enum order fixes the array positions. A new field needs an entry here, in SetFieldNames
    ''' and in ValidateScreenData, and must still fit within the 16 array slots.
    ''' </summary>
    Private Enum eFields
        ID
        Destination
        Market
        Symbol
        InstrumentType
        ExpiryDate
        StrikePrice
        OptionType
        Quantity
        Price
        BuySell
        BackOfficeId
        InstitutionalClient
    End Enum

    Public Sub New(ByVal pintBuySellIndicator As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mintBuySellIndicator = pintBuySellIndicator

    End Sub

    Private Sub frmTransferInstitutionalPosition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()
        AddHandler txtPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' Limits the back-office lookup to institutional clients.
        ctlBackOfficID.LoginDetails = g_LoginDetails
        ctlBackOfficID.SearchInstitutionalClientsOnly = True
        g_UtilityEMS.FillExchangeCombo(cboExchange, False)
        g_UtilityEMS.FillMarketCombo(cboMarket, False)
        cboClientType.Items.Add(General.INSTITUTION)
        cboClientType.Items.Add(General.OTHERS)
        cboClientType.SelectedIndex = 0
        ' Defaults are price 0 and volume 1. CheckValues accepts a price of 0 because it only
        ' rejects a blank price.
        txtPrice.Text = 0
        txtVolume.Text = 1
        ctlContractSelector.SelectFirstInstrumentName()

        ' When this changes the exchange selection, cboExchange_SelectedIndexChanged reloads the
        ' markets and the contract selector.
        If g_BlnExchanges = True Then
            cboExchange.Text = General.EX_USE
        End If

        ' Must run before any transfer, since GetStringMessage receives these names alongside the
        ' values.
        SetFieldNames()

        ' Any value other than BUY_VALUE is treated as the sell side.
        If mintBuySellIndicator = General.BUY_VALUE Then
            BackColor = Color.Navy
            btnTransferPosition.Text = "³»Ã¼°á Àü°¡"
        Else
            BackColor = Color.Red
            btnTransferPosition.Text = "»õÅ·Àü°¡"
        End If

        ForeColor = Color.White
        btnTransferPosition.ForeColor = Color.Black
        btnClose.ForeColor = Color.Black
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Order matters: ValidateScreenData fills mstrFieldValues, which CheckValues then reads.
    ''' Exceptions are logged and shown to the user.
    ''' </summary>
    Private Sub btnTransferPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferPosition.Click
        Dim lobjRecordHelper As RecordHelper
        Dim lstrValues As String
        Dim lstrErrorMsg As String = Nothing

        Try
            If ValidateScreenData() Then
                If CheckValues(lstrErrorMsg) Then
                    ' The reply is parsed by RecordHelper. Field (0,0) of the first record is
                    ' compared with SUCCESS_FLAG, and field (0,1) is shown as the failure text.
                    lstrValues = GetStringMessage(General.TRANSFER_INSTITUTION_POSITION, mstrFieldNames, mstrFieldValues, False, Nothing, False, "")
                    lobjRecordHelper = New RecordHelper(lstrValues)
                    If lobjRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
                        MyMessage.Show("³»Ã¼°á Á¤º¸ Àü¼Û ¼º°ø.", g_LTPRT_Title, Text, CustomDialogIcons.Information)
                        ' The form closes only on success, so after a rejection the user can
                        ' correct the entries and retry.
                        Me.Close()
                    Else
                        MyMessage.Show(lobjRecordHelper.getField(0, 1), g_LTPRT_Title, Text, CustomDialogIcons.StopSign)
                    End If
                Else
                    MyMessage.Show(lstrErrorMsg, g_LTPRT_Title, Text, CustomDialogIcons.Information)
                End If
            End If
        Catch ex As Exception
            ' Catches failures from any step, including numeric conversion in CheckValues and
            ' errors in the message call.
            WriteLog("PlaceInstitituon.btnPlaceOrder_Click " & ex.Message)
            MyMessage.Show(ex.Message, g_LTPRT_Title, Text, CustomDialogIcons.StopSign)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub SetFieldNames()
        ' All names come from OrderBean except the back-office id, which comes from UserBean.
        mstrFieldNames(eFields.ID) = OrderBean.f_Token
        mstrFieldNames(eFields.Destination) = OrderBean.f_Destination
        mstrFieldNames(eFields.Market) = OrderBean.f_Market
        mstrFieldNames(eFields.Symbol) = OrderBean.f_Symbol
        mstrFieldNames(eFields.InstrumentType) = OrderBean.f_InstrumentType
        mstrFieldNames(eFields.ExpiryDate) = OrderBean.f_ExpiryDate
        mstrFieldNames(eFields.StrikePrice) = OrderBean.f_StrikePrice
        mstrFieldNames(eFields.OptionType) = OrderBean.f_OptionType
        mstrFieldNames(eFields.Quantity) = OrderBean.f_Volume
        mstrFieldNames(eFields.Price) = OrderBean.f_Price
        mstrFieldNames(eFields.BuySell) = OrderBean.f_BuySellIndicator
        mstrFieldNames(eFields.BackOfficeId) = UserBean.f_BackOfficeId
        mstrFieldNames(eFields.InstitutionalClient) = OrderBean.f_IntuitionalClient
    End Sub

    Private Function ValidateScreenData() As Boolean
        Dim lblnReturnValue As Boolean = True

        Try
            ' Ids are looked up from the combo text.
            Dim lintExchangeId As Integer = g_UtilityEMS.GetExchangeId(cboExchange.Text)
            Dim lintMarketId As Integer = g_UtilityEMS.GetMarketId(cboMarket.Text)

            ' The expiry is first converted with GetLongExpiryDateForScript. A Nothing result
            ' means no cached contract matches the selection.
            Dim lobjInstrument As ContractBase = g_ContractCache.GetScript(lintExchangeId, lintMarketId, ctlContractSelector.Symbol, _
                                ctlContractSelector.InstrumentName, g_ContractCache.GetLongExpiryDateForScript(lintExchangeId, ctlContractSelector.ExpiryDate, CStr(lintMarketId)), _
                                ctlContractSelector.DisplayStrikePrice, ctlContractSelector.OptionType)

            If Not lobjInstrument Is Nothing Then
                ' Values are stored as strings, so numeric ids such as the exchange id become
                ' text.
                mstrFieldValues(eFields.ID) = lobjInstrument.Token
                mstrFieldValues(eFields.Destination) = lintExchangeId
                mstrFieldValues(eFields.Market) = lintMarketId
                mstrFieldValues(eFields.Symbol) = lobjInstrument.Symbol
                mstrFieldValues(eFields.InstrumentType) = lobjInstrument.InstrumentName
                mstrFieldValues(eFields.ExpiryDate) = lobjInstrument.ExpiryDate
                mstrFieldValues(eFields.StrikePrice) = lobjInstrument.StrikePrice
                mstrFieldValues(eFields.OptionType) = lobjInstrument.OptionType
                ' Quantity and price are copied as raw text and checked afterwards by CheckValues.
                mstrFieldValues(eFields.Quantity) = txtVolume.Text
                mstrFieldValues(eFields.Price) = txtPrice.Text
                mstrFieldValues(eFields.BuySell) = mintBuySellIndicator
                mstrFieldValues(eFields.BackOfficeId) = ctlBackOfficID.SubUserBackOfficeId
                mstrFieldValues(eFields.InstitutionalClient) = cboClientType.Text
            Else
                ' Here the user is told. An exception, by contrast, is only logged, and the click
                ' handler then shows nothing.
                MyMessage.Show("Invalid Instrment", g_LTPRT_Title, Me.Text, CustomDialogIcons.Information)
                lblnReturnValue = False
            End If
        Catch ex As Exception
            WriteLog("frmTransferInstitutionalPosition.ValidateScreenData " & ex.Message)
            lblnReturnValue = False
        End Try

        Return lblnReturnValue
    End Function

    Private Function CheckValues(ByRef pstrErrorMessage As String) As Boolean
        Dim lblnReturnValue As Boolean = True
        ' OrElse stops blank text from reaching the numeric comparison. For example, "  " gives
        ' the message, "0" or "00" convert to 0 and are rejected, and "5" passes. Text that cannot
        ' convert throws, and the click handler catches it.
        If mstrFieldValues(eFields.Quantity).Trim.Length = 0 OrElse mstrFieldValues(eFields.Quantity) = 0 Then
            pstrErrorMessage = "Quantity field shouldn't have a zero value."
            lblnReturnValue = False
        ElseIf mstrFieldValues(eFields.Price).Trim.Length = 0 Then
            pstrErrorMessage = "Price field is blank."
            lblnReturnValue = False
        ElseIf mstrFieldValues(eFields.BackOfficeId).Trim.Length = 0 Then
            pstrErrorMessage = "BackOffice field is blank."
            lblnReturnValue = False
        End If

        Return lblnReturnValue
    End Function

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' After the market list is refilled, selecting index 0 fires
        ' cboMarket_SelectedIndexChanged, which re-points the contract selector.
        g_UtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
        cboMarket.SelectedIndex = 0
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim lintExchangeId As Integer
        Dim lintMarketId As Integer

        ' Here the ids are taken from the combo controls, whereas ValidateScreenData uses their
        ' text.
        lintExchangeId = g_UtilityEMS.GetExchangeId(cboExchange)
        lintMarketId = g_UtilityEMS.GetMarketId(cboMarket)
        ctlContractSelector.SetExchangeMarket(CStr(lintExchangeId), CStr(lintMarketId), "")
        ' Resets the instrument so it belongs to the newly chosen exchange and market.
        ctlContractSelector.SelectFirstInstrumentName()
    End Sub

End Class

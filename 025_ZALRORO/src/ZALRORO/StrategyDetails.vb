' Holds one quote strategy's settings and live round and quantity counters, and copies them to and
' from a row of a Windows Forms ListView. PopulateListView inserts a row at the top whose cells
' follow QuoteStrategyColumns order. PopulateObject reads the first checked row back by the same
' indexes, so the enum and the SubItems.Add sequence must change together. Cells that may hold
' names rather than codes, for pro/client and frequency, are turned into codes by the shared
' helpers. Strategy_Key and Token_Key build separator-joined lookup keys from the user, exchange,
' market segment and token fields.
Imports ZALRORO.Constants.LookupTable


Imports INV = Connection.INV


Imports Infrastructure

Namespace ZALRORO
Public Class StrategyDetails
#Region "Fields"

    ''' <summary>
    ''' Row identifier read from the Id column; it is separate from mlngStrategyId, which fills the
    ''' item's own text.
    ''' </summary>
    Private mlngId As Long
    Private mlngStrategyId As Long
    ''' <summary>
    ''' String fields start as Constants._CONST_EMPTY_STRING, so the string properties do not return
    ''' Nothing before any setter or PopulateObject runs.
    ''' </summary>
    Private mstrStrategyName As String = Constants._CONST_EMPTY_STRING
    Private mstrBOUserId As String = Constants._CONST_EMPTY_STRING
    Private mlngUserId As Long
    ''' <summary>
    ''' Stored as a Short code; GetProClientIndicator gives 2 for a True flag and 1 for False.
    ''' </summary>
    Private mshtProClientIndicator As Short
    Private mstrExchangeString As String = Constants._CONST_EMPTY_STRING
    Private mshtExchangeId As Short
    Private mstrMarketString As String = Constants._CONST_EMPTY_STRING
    Private mshtMarketSegmentId As Short
    Private mlngToken As Long
    Private mstrSymbol As String = Constants._CONST_EMPTY_STRING
    Private mstrSeries As String = Constants._CONST_EMPTY_STRING
    Private mstrInstrument As String = Constants._CONST_EMPTY_STRING
    Private mstrExpiryDate As String = Constants._CONST_EMPTY_STRING
    Private mstrStrikePrice As String = Constants._CONST_EMPTY_STRING
    Private mstrOptionType As String = Constants._CONST_EMPTY_STRING
    Private mlngQVty As Long
    Private mdblBuyPriceLimit As Double
    Private mdblPriceDiff As Double
    Private mdblSellPriceLimit As Double
    Private mshtFrequency As Short
    Private mlngNoOfRounds As Long
    Private mdblDurationInMin As Double
    Private mstrStatus As String = Constants._CONST_EMPTY_STRING
    ''' <summary>
    ''' Live counters of executed and pending rounds and quantities. PopulateObject overwrites each
    ''' one only when its cell is non-blank, so a blank cell keeps the earlier value, which is zero
    ''' on a fresh object.
    ''' </summary>
    Private mintLV_Executed_Buy_Rounds As Integer
    Private mintLV_Executed_Sell_Rounds As Integer
    Private mintLV_Pending_Buy_Rounds As Integer
    Private mintLV_Pending_Sell_Rounds As Integer
    Private mintLV_Executed_Buy_Qty As Integer
    Private mintLV_Executed_Sell_Qty As Integer
    Private mintLV_Pending_Buy_Qty As Integer
    Private mintLV_Pending_Sell_Qty As Integer
    Private mblnIsAutoUpdate As Boolean
    ''' <summary>
    ''' Shared and public, so there is one value for the whole process; assigning it through the
    ''' class or any instance changes it for every StrategyDetails and subclass.
    ''' </summary>
    Public Shared MultiplyingFactor As Integer = 10000
#End Region

#Region "Properties"


    ''' <summary>
    ''' Joins user id, exchange id, market segment id and token with INV.FIELDSEPARATOR; for example
    ''' user 7, exchange 1, segment 2, token 500 give 7, 1, 2 and 500 joined by three separators.
    ''' The strategy id is not part of it, so two strategies for one user on one instrument get the
    ''' same key.
    ''' </summary>
    Public ReadOnly Property Strategy_Key() As String
        Get
            Return mlngUserId & INV.FIELDSEPARATOR _
                    & mshtExchangeId & INV.FIELDSEPARATOR _
                    & mshtMarketSegmentId & INV.FIELDSEPARATOR _
                    & mlngToken
        End Get
    End Property

    ''' <summary>
    ''' Same as Strategy_Key without the user id, so strategies of every user on one exchange,
    ''' segment and token share this key.
    ''' </summary>
    Public ReadOnly Property Token_Key() As String
        Get
            Return mshtExchangeId & INV.FIELDSEPARATOR _
                  & mshtMarketSegmentId & INV.FIELDSEPARATOR _
                  & mlngToken
        End Get
    End Property


    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property
    Public Property Strategy_Id() As Long
        Get
            Return mlngStrategyId
        End Get
        Set(ByVal Value As Long)
            mlngStrategyId = Value
        End Set
    End Property

    Public Property Strategy_Name() As String
        Get
            Return mstrStrategyName
        End Get
        Set(ByVal Value As String)
            mstrStrategyName = Value
        End Set
    End Property

	''' <summary>
	''' Exposes the back-office user id string, which PopulateObject takes from the BackOfficeId
	''' column.
	''' </summary>
	Public Property User_For_Strategy() As String
		Get
			Return mstrBOUserId
		End Get
		Set(ByVal Value As String)
			mstrBOUserId = Value
		End Set
	End Property

    Public Property UserId() As Long
        Get
            Return mlngUserId
        End Get
        Set(ByVal Value As Long)
            mlngUserId = Value
        End Set
    End Property

	Public Property Pro_Cli() As Short
		Get
			Return mshtProClientIndicator
		End Get
		Set(ByVal Value As Short)
			mshtProClientIndicator = Value
		End Set
	End Property

    Public Property ExchangeString() As String
        Get
            Return mstrExchangeString
        End Get
        Set(ByVal Value As String)
            mstrExchangeString = Value
        End Set
    End Property

    Public Property ExchangeId() As Short
        Get
            Return mshtExchangeId
        End Get
        Set(ByVal Value As Short)
            mshtExchangeId = Value
        End Set
    End Property

    Public Property MarketString() As String
        Get
            Return mstrMarketString
        End Get
        Set(ByVal Value As String)
            mstrMarketString = Value
        End Set
    End Property

    ''' <summary>
    ''' Typed as String over a Short field: the getter turns the number into text, and the setter
    ''' runs CShort, so non-numeric text or a value outside the Short range throws instead of being
    ''' stored.
    ''' </summary>
    Public Property MarketId() As String
        Get
            Return mshtMarketSegmentId
        End Get
        Set(ByVal Value As String)
            mshtMarketSegmentId = CShort(Value)
        End Set
    End Property

    Public Property Token() As Long
        Get
            Return mlngToken
        End Get
        Set(ByVal Value As Long)
            mlngToken = Value
        End Set
    End Property


    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            mstrSymbol = Value
        End Set
    End Property


    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal Value As String)
            mstrSeries = Value
        End Set
    End Property


    Public Property Instrument() As String
        Get
            Return mstrInstrument
        End Get
        Set(ByVal Value As String)
            mstrInstrument = Value
        End Set
    End Property

    Public Property Expiry_Dt() As String
        Get
            Return mstrExpiryDate
        End Get
        Set(ByVal Value As String)
            mstrExpiryDate = Value
        End Set
    End Property

    Public Property Strike_prc() As String
        Get
            Return mstrStrikePrice
        End Get
        Set(ByVal Value As String)
            mstrStrikePrice = Value
        End Set
    End Property

    Public Property Option_type() As String
        Get
            Return mstrOptionType
        End Get
        Set(ByVal Value As String)
            mstrOptionType = Value
        End Set
    End Property

    Public Property Qty() As Long
        Get
            Return mlngQVty
        End Get
        Set(ByVal Value As Long)
            mlngQVty = Value
        End Set
    End Property

   

    Public Property Buy_Price_lmt() As Double
        Get
            Return mdblBuyPriceLimit
        End Get
        Set(ByVal Value As Double)
            mdblBuyPriceLimit = Value
        End Set
    End Property

    Public Property Price_diff() As Double
        Get
            Return mdblPriceDiff
        End Get
        Set(ByVal Value As Double)
            mdblPriceDiff = Value
        End Set
    End Property

    Public Property Sell_Price_lmt() As Double
        Get
            Return mdblSellPriceLimit
        End Get
        Set(ByVal Value As Double)
            mdblSellPriceLimit = Value
        End Set
    End Property
	Public Property Frequency() As Short
		Get
			Return mshtFrequency
		End Get
		Set(ByVal Value As Short)
			mshtFrequency = Value
		End Set
	End Property

	Public Property No_of_Rounds() As Long
		Get
			Return mlngNoOfRounds
		End Get
		Set(ByVal Value As Long)
			mlngNoOfRounds = Value
		End Set
	End Property

    Public Property Duration_In_Min() As Double
        Get
            Return mdblDurationInMin
        End Get
        Set(ByVal Value As Double)
            mdblDurationInMin = Value
        End Set
    End Property
    Public Property Status() As String
        Get
            Return mstrStatus
        End Get
        Set(ByVal Value As String)
            mstrStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' Backs the IsAutoUpdate column, which PopulateListView writes as _CONST_ENABLED_ or
    ''' _CONST_DISABLED_ text rather than True or False.
    ''' </summary>
    Public Property IsAutoUpdateQuote() As Boolean
        Get
            Return mblnIsAutoUpdate
        End Get
        Set(ByVal Value As Boolean)
            mblnIsAutoUpdate = Value
        End Set
    End Property

    Public Property Lv_Executed_Buy_Rounds() As Integer
        Get
            Return mintLV_Executed_Buy_Rounds
        End Get
        Set(ByVal Value As Integer)
            mintLV_Executed_Buy_Rounds = Value
        End Set
    End Property

    Public Property Lv_Executed_Sell_Rounds() As Integer
        Get
            Return mintLV_Executed_Sell_Rounds
        End Get
        Set(ByVal Value As Integer)
            mintLV_Executed_Sell_Rounds = Value
        End Set
    End Property

    Public Property Lv_Pending_Buy_Rounds() As Integer
        Get
            Return mintLV_Pending_Buy_Rounds
        End Get
        Set(ByVal Value As Integer)
            mintLV_Pending_Buy_Rounds = Value
        End Set
    End Property

    Public Property Lv_Pending_Sell_Rounds() As Integer
        Get
            Return mintLV_Pending_Sell_Rounds
        End Get
        Set(ByVal Value As Integer)
            mintLV_Pending_Sell_Rounds = Value
        End Set
    End Property

	Public Property Lv_Executed_Buy_Qty() As Integer
		Get
			Return mintLV_Executed_Buy_Qty
		End Get
		Set(ByVal Value As Integer)
			mintLV_Executed_Buy_Qty = Value
		End Set
	End Property

    Public Property Lv_Executed_Sell_Qty() As Integer
        Get
            Return mintLV_Executed_Sell_Qty
        End Get
        Set(ByVal Value As Integer)
            mintLV_Executed_Sell_Qty = Value
        End Set
    End Property

    Public Property Lv_Pending_Buy_Qty() As Integer
        Get
            Return mintLV_Pending_Buy_Qty
        End Get
        Set(ByVal Value As Integer)
            mintLV_Pending_Buy_Qty = Value
        End Set
    End Property

    Public Property Lv_Pending_Sell_Qty() As Integer
        Get
            Return mintLV_Pending_Sell_Qty
        End Get
        Set(ByVal Value As Integer)
            mintLV_Pending_Sell_Qty = Value
        End Set
    End Property

#End Region

#Region "Enum"
    ''' <summary>
    ''' Cell positions in a strategy row: SchemeId is 0, the item's own text, and the rest count up
    ''' to IsAutoUpdate at 33. PopulateObject indexes SubItems by these values and PopulateListView
    ''' adds cells in this same order, so inserting or reordering a member without changing both
    ''' methods shifts every later cell.
    ''' </summary>
    Public Enum QuoteStrategyColumns
        SchemeId
        StrategyName
        Status
        BackOfficeId
        UserId
        ProClient
        ExhangeString
        ExhangeId
        MarketString
        MarketId
        Token
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        Qty
        BuyPrice
        PriceDiff
        SellPrice
        Frequency
        NoOfRounds
        Duration
        Executed_Buy_Rounds
        Executed_Sell_Rounds
        Pending_Buy_Rounds
        Pending_Sell_Rounds
        Executed_Buy_Qty
        Executed_Sell_Qty
        Pending_Buy_Qty
        Pending_Sell_Qty
        Id
        IsAutoUpdate
    End Enum
#End Region

#Region "Methods"

    ''' <summary>
    ''' Fills this object from the first checked row only; other checked rows are ignored. Any
    ''' failure, such as no checked row, a missing cell or unconvertible text, is caught and logged.
    ''' Fields assigned before the failure keep their new values and the rest keep their old ones.
    ''' </summary>
    Public Sub PopulateObject(ByRef pobjctlInheritedListView As System.Windows.Forms.ListView)
        Try
            ' The item's own text, column 0, holds the strategy id; CLng throws on non-numeric
            ' text, which ends the method before any field changes.
            mlngStrategyId = CLng(pobjctlInheritedListView.CheckedItems(0).Text)
            mstrStatus = pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Status).Text
            mstrStrategyName = pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.StrategyName).Text
            mstrBOUserId = pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.BackOfficeId).Text
            mlngUserId = CLng(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.UserId).Text)
            ' Numeric text is taken as the code itself. Otherwise the text must parse as a
            ' Boolean, such as True or False, and GetProClientIndicator maps it to 2 or 1; any
            ' other text throws.
            mshtProClientIndicator = If(IsNumeric(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.ProClient).Text), CShort(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.ProClient).Text), GetProClientIndicator(CBool(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.ProClient).Text)))
            mstrExchangeString = pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.ExhangeString).Text
            ' The CInt result is narrowed into a Short field, so an id outside the Short range
            ' raises an overflow here.
            mshtExchangeId = CInt(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.ExhangeId).Text)
            mstrMarketString = pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.MarketString).Text
            mshtMarketSegmentId = CInt(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.MarketId).Text)
            mlngToken = CLng(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Token).Text)
            mstrSymbol = pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Symbol).Text
            mstrSeries = pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Series).Text
            mstrInstrument = pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.InstrumentName).Text
            mstrExpiryDate = pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.ExpiryDate).Text
            mstrStrikePrice = pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.StrikePrice).Text
            mstrOptionType = pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.OptionType).Text
            mlngQVty = CLng(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Qty).Text)
            mdblBuyPriceLimit = CDbl(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.BuyPrice).Text)
            mdblPriceDiff = CDbl(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.PriceDiff).Text)
            mdblSellPriceLimit = CDbl(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.SellPrice).Text)
            ' A blank frequency leaves the previous value. Numeric text, as PopulateListView
            ' writes it, is used directly; a name is looked up by GetFrequecyId, and an unknown
            ' name gives _CONST_ZERO.
            If pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Frequency).Text.Trim.Length > 0 Then mshtFrequency = If(IsNumeric(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Frequency).Text), CShort(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Frequency).Text), GetFrequecyId(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Frequency).Text))
			' Rounds and duration are optional: a blank or whitespace cell skips the assignment
			' rather than failing in CLng or CDbl.
			If pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.NoOfRounds).Text.Trim.Length > 0 Then mlngNoOfRounds = CLng(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.NoOfRounds).Text)
            If pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Duration).Text.Trim.Length > 0 Then mdblDurationInMin = CDbl(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Duration).Text)
            ' Each counter cell is trimmed before CInt and blank cells are skipped, so a row with
            ' no live figures yet still loads.
            If pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Executed_Buy_Rounds).Text.Trim.Length > 0 Then mintLV_Executed_Buy_Rounds = CInt(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Executed_Buy_Rounds).Text.Trim)
            If pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Executed_Sell_Rounds).Text.Trim.Length > 0 Then mintLV_Executed_Sell_Rounds = CInt(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Executed_Sell_Rounds).Text.Trim)
            If pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Pending_Buy_Rounds).Text.Trim.Length > 0 Then mintLV_Pending_Buy_Rounds = CInt(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Pending_Buy_Rounds).Text.Trim)
            If pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Pending_Sell_Rounds).Text.Trim.Length > 0 Then mintLV_Pending_Sell_Rounds = CInt(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Pending_Sell_Rounds).Text.Trim)
            If pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Executed_Buy_Qty).Text.Trim.Length > 0 Then mintLV_Executed_Buy_Qty = CInt(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Executed_Buy_Qty).Text.Trim)
            If pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Executed_Sell_Qty).Text.Trim.Length > 0 Then mintLV_Executed_Sell_Qty = CInt(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Executed_Sell_Qty).Text.Trim)
            If pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Pending_Buy_Qty).Text.Trim.Length > 0 Then mintLV_Pending_Buy_Qty = CInt(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Pending_Buy_Qty).Text.Trim)
            If pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Pending_Sell_Qty).Text.Trim.Length > 0 Then mintLV_Pending_Sell_Qty = CInt(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Pending_Sell_Qty).Text.Trim)
            ' Id is required: a blank cell makes CLng throw, which is logged and leaves Id and
            ' IsAutoUpdate unchanged.
            mlngId = CLng(pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.Id).Text.Trim)
            ' The cell is trimmed and upper-cased before being compared with _CONST_ENABLED_; any
            ' other text, including _CONST_DISABLED_, turns auto-update off.
            If pobjctlInheritedListView.CheckedItems(0).SubItems(QuoteStrategyColumns.IsAutoUpdate).Text.Trim.ToUpper = _CONST_ENABLED_ = True Then
                mblnIsAutoUpdate = True
            Else
                mblnIsAutoUpdate = False
            End If

        Catch ex As Exception
            ' Errors are logged and not rethrown, so the caller gets no signal that the object is
            ' only partly filled.
            Logger.WriteLog(_CONST_FillListView_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a new row at the top of the list from this object's fields, one cell per
    ''' QuoteStrategyColumns member in enum order. It does not look for or replace an existing row
    ''' for the same strategy. Numbers become text with current-culture formatting, which CLng and
    ''' CDbl in PopulateObject read back the same way.
    ''' </summary>
    Public Sub PopulateListView(ByRef pobjctlInheritedListView As System.Windows.Forms.ListView)
        Try
            Dim lobjctlListViewItem As System.Windows.Forms.ListViewItem
            ' Index 0 puts the row first, and the Long strategy id is converted to the item text,
            ' which is column SchemeId.
            lobjctlListViewItem = pobjctlInheritedListView.Items.Insert(0, mlngStrategyId)
            lobjctlListViewItem.SubItems.Add(mstrStrategyName)
            lobjctlListViewItem.SubItems.Add(mstrStatus)
            lobjctlListViewItem.SubItems.Add(mstrBOUserId)
            lobjctlListViewItem.SubItems.Add(mlngUserId)
            ' The numeric code, not a name, is written here, so PopulateObject reads it back
            ' through its numeric branch.
            lobjctlListViewItem.SubItems.Add(mshtProClientIndicator)
            lobjctlListViewItem.SubItems.Add(mstrExchangeString)
            lobjctlListViewItem.SubItems.Add(mshtExchangeId)
            lobjctlListViewItem.SubItems.Add(mstrMarketString)
            lobjctlListViewItem.SubItems.Add(mshtMarketSegmentId)
            lobjctlListViewItem.SubItems.Add(mlngToken)
            lobjctlListViewItem.SubItems.Add(mstrSymbol)
            lobjctlListViewItem.SubItems.Add(mstrSeries)
            lobjctlListViewItem.SubItems.Add(mstrInstrument)
            lobjctlListViewItem.SubItems.Add(mstrExpiryDate)
            lobjctlListViewItem.SubItems.Add(mstrStrikePrice)
            lobjctlListViewItem.SubItems.Add(mstrOptionType)
            lobjctlListViewItem.SubItems.Add(mlngQVty)
            lobjctlListViewItem.SubItems.Add(mdblBuyPriceLimit)
            lobjctlListViewItem.SubItems.Add(mdblPriceDiff)
            lobjctlListViewItem.SubItems.Add(mdblSellPriceLimit)
            ' Frequency is likewise written as its numeric id, not its name.
            lobjctlListViewItem.SubItems.Add(mshtFrequency)
            lobjctlListViewItem.SubItems.Add(mlngNoOfRounds)
            lobjctlListViewItem.SubItems.Add(mdblDurationInMin)
            lobjctlListViewItem.SubItems.Add(mintLV_Executed_Buy_Rounds)
            lobjctlListViewItem.SubItems.Add(mintLV_Executed_Sell_Rounds)
            lobjctlListViewItem.SubItems.Add(mintLV_Pending_Buy_Rounds)
            lobjctlListViewItem.SubItems.Add(mintLV_Pending_Sell_Rounds)
            lobjctlListViewItem.SubItems.Add(mintLV_Executed_Buy_Qty)
            lobjctlListViewItem.SubItems.Add(mintLV_Executed_Sell_Qty)
            lobjctlListViewItem.SubItems.Add(mintLV_Pending_Buy_Qty)
            lobjctlListViewItem.SubItems.Add(mintLV_Pending_Sell_Qty)
            ' Id follows the counters at position 32, matching QuoteStrategyColumns.Id.
            lobjctlListViewItem.SubItems.Add(mlngId)
            ' Written as text, not as a Boolean, because PopulateObject only recognises
            ' _CONST_ENABLED_ when reading this cell back.
            If mblnIsAutoUpdate = True Then
                lobjctlListViewItem.SubItems.Add(_CONST_ENABLED_)
            Else
                lobjctlListViewItem.SubItems.Add(_CONST_DISABLED_)
            End If

        Catch ex As Exception
            ' If an Add fails after the Insert, the partly filled row stays in the list and only
            ' the log records the error.
            Logger.WriteLog(_CONST_FillListView_Error & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Maps a Boolean pro/client flag to its Short code: True gives 2 and False gives 1.
    ''' </summary>
    Public Shared Function GetProClientIndicator(ByVal pblnIsChecked As Boolean) As Short
        If pblnIsChecked = True Then
            Return 2
        Else
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Turns a frequency name into its id, trimming and upper-casing the input before each
    ''' comparison, so text that differs from a known name only in case or outer spaces still
    ''' matches. Unmatched text, including an empty string, returns _CONST_ZERO.
    ''' </summary>
    Public Shared Function GetFrequecyId(ByVal pstrFrequencyText As String) As Short
        If pstrFrequencyText.Trim.ToUpper = _CONST_STRATEGY_FREQUENCY_ONETIME_.ToUpper Then
            Return _CONST_FREQUENCY_ONETIME_
        ElseIf pstrFrequencyText.Trim.ToUpper = _CONST_STRATEGY_FREQUENCY_RECURRING_.Trim.ToUpper Then
            Return _CONST_FREQUENCY_RECURRING_
        ElseIf pstrFrequencyText.Trim.ToUpper = _CONST_STRATEGY_FREQUENCY_COUNTER.Trim.ToUpper Then
            Return _CONST_FREQUENCY_COUNTER
        Else
            Return _CONST_ZERO
        End If
    End Function

    ''' <summary>
    ''' Maps three status names to their replacement strings by exact, case-sensitive comparison
    ''' with no trimming. Any other status, including an empty string, is returned unchanged, so the
    ''' result is either a mapped value or the original text.
    ''' </summary>
    Public Shared Function GetStatusID(ByVal pstrStatusIndicator As String) As String
        If pstrStatusIndicator = _CONST_STATUS_PENDING_ Then
            Return _CONST_ZERO_POINT_TWO
        ElseIf pstrStatusIndicator = _CONST_STATUS_NTB_ Then
            Return _CONST_TWO_POINT_F_
        ElseIf pstrStatusIndicator = _CONST_STATUS_ERROR_ Then
            Return _CONST_SIX_POINT_FOUR_
        Else
            'Handle Status other than Pending, NTB and Error
            Return pstrStatusIndicator
        End If
    End Function

#End Region

End Class
End Namespace
